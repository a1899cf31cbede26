Imports FeatureEdit

''' <summary>
''' The cell menus of the grids: the value of the clicked cell for all, the selected or the same
''' type rows, and the toggle of a feature between contact and laser.
''' </summary>
<TestFixture>
Public Class UseThisValueTests
    Inherits ProgramTest

    ''' <summary>
    ''' Every test starts the form on the same example part program. The row orders and values
    ''' asserted below come from that example: five contact rows (PNT1, PNT2, CIR1, CIR2, CYL1),
    ''' three laser rows (LPNT1, LCIR1, LSLT1) and four dimension axes.
    ''' </summary>
    <SetUp>
    Public Sub StartOnTheExample()
        Start(TestHost.Example())
    End Sub

    ''' <summary>
    ''' Reads one column from top to bottom as raw cell values, strings or booleans as stored, so
    ''' CollectionAssert can compare them by position against literal arrays.
    ''' </summary>
    Private Shared Function Column(ByVal dgv As DataGridView, ByVal sColumn As String) As Object()
        Return dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(sColumn).Value).ToArray()
    End Function

    ''' <summary>The mouse enters the cell, its column's menu opens there and the item is clicked.</summary>
    Private Sub Click(ByVal dgv As DataGridView, ByVal iRow As Integer, ByVal sColumn As String, ByVal item As ToolStripMenuItem)
        ' RightClick returns the menu it opened. Asserting that the item belongs to that menu
        ' checks that the column chose the right menu before the item is clicked.
        Dim menu As ContextMenuStrip = RightClick(dgv, sColumn, iRow)
        CollectionAssert.Contains(menu.Items, item)
        item.PerformClick()
        ' The menu is closed and queued window messages are processed, so the grid's handlers have
        ' run before the asserts read the grid.
        menu.Close()
        Application.DoEvents()
    End Sub

    <Test>
    Public Sub ThicknessForAllFeaturesIsWrittenToEveryContactFeature()
        Dim dgv As DataGridView = form.dgvContactFeatures
        Click(dgv, Row(dgv, "PNT2").Index, "F_THICKNESS", form.smiUseThisThicknessForAllFeatures)
        CollectionAssert.AreEqual({"0.5", "0.5", "0.5", "0.5", "0.5"}, Column(dgv, "F_THICKNESS"))
        ' Only rows whose value changed are flagged. PNT2 is the source and already held 0.5, so
        ' its flag stays False.
        CollectionAssert.AreEqual({True, False, True, True, True}, Column(dgv, "WasModified"))
        ' The laser grid keeps its zeros, because "for all features" covers only the grid the menu
        ' was opened on.
        CollectionAssert.AreEqual({"0", "0", "0"}, Column(form.dgvLaserFeatures, "F_THICKNESS"))
        ' Each contact row is written through the form's private writer, so the part program text
        ' can be checked afterwards.
        For i As Integer = 0 To dgv.Rows.Count - 1
            Reach.CallPrivate(form, "WriteASingleFeatureToThePP", dgv, i)
        Next
        CollectionAssert.IsEmpty(boxes.Messages)
        ' Counts AUTO_ command lines that carry F77=0.5. Five means each of the five contact rows
        ' was written with the new thickness.
        Assert.AreEqual(5, host.Text().Split({vbLf}, StringSplitOptions.None).Count(Function(l) l.StartsWith("TYPE=AUTO_") AndAlso l.Contains(" F77=0.5 ")))
    End Sub

    <Test>
    Public Sub UpperToleranceForTheSelectedDimensionAxisIsWrittenToThoseOnly()
        Dim dgv As DataGridView = form.dgvDimensions
        ' Rows 0 and 3 are selected, and the menu opens on row 2, whose 0.0500 is the value
        ' copied.
        dgv.Rows(0).Selected = True
        dgv.Rows(3).Selected = True
        Click(dgv, 2, "UpperTol", form.smiUseThisUppTolForAllSelectedDimensionAxis)
        CollectionAssert.AreEqual({"0.0500", "0.1000", "0.0500", "0.0500"}, Column(dgv, "UpperTol"))
        ' Row 1 was not selected and keeps 0.1000. Row 2 is the source and already held the value,
        ' so it is not flagged.
        CollectionAssert.AreEqual({True, False, False, True}, Column(dgv, "WasModified"))
        CollectionAssert.IsEmpty(boxes.Messages)
        ' Only rows 0 and 3 are written. The Y line still showing PLUS=0.1 confirms that row 1 was
        ' left alone.
        Reach.CallPrivate(form, "WriteASingleDimensionToThePP", 0)
        Reach.CallPrivate(form, "WriteASingleDimensionToThePP", 3)
        StringAssert.Contains("TYPE=DIMENSION_X_LOCATION ARM=MASTER NOMINAL=25 PLUS=0.05 ", host.Text())
        StringAssert.Contains("TYPE=DIMENSION_Y_LOCATION ARM=MASTER NOMINAL=40 PLUS=0.1 ", host.Text())
        StringAssert.Contains("ID=DIST1 ARM=MASTER FEAT1=CIR1 NOMINAL=50 PLUS=0.05 ", host.Text())
    End Sub

    <Test>
    Public Sub SampleHitsForAllFeaturesOfThisTypeAreWrittenToTheSameTypeOnly()
        Dim dgv As DataGridView = form.dgvContactFeatures
        ' CIR1's 4 hits go only to rows of the same type. CIR2 changes and is flagged, while the
        ' points keep 1 and the cylinder keeps 8.
        Click(dgv, Row(dgv, "CIR1").Index, "PERM_HITS", form.smiUseThisSampleHitsForAllFeaturesOfThisType)
        CollectionAssert.AreEqual({"1", "1", "4", "4", "8"}, Column(dgv, "PERM_HITS"))
        CollectionAssert.AreEqual({False, False, False, True, False}, Column(dgv, "WasModified"))
        Reach.CallPrivate(form, "WriteASingleFeatureToThePP", dgv, Row(dgv, "CIR2").Index)
        CollectionAssert.IsEmpty(boxes.Messages)
        ' The one hit count of the grid is expected in both F72 and F73 of the CIR2 command.
        StringAssert.Contains("USEPIN=False F72=4 F73=4 F79=5", host.Text().Split({vbLf}, StringSplitOptions.None).First(Function(l) l.Contains("ID=CIR2 ")))
    End Sub

    <Test>
    Public Sub AReadOnlyCellKeepsItsValue()
        Dim dgv As DataGridView = form.dgvLaserFeatures
        ' LPNT1's overlap of 20 reaches LCIR1, which is flagged. LSLT1's read-only cell stays
        ' empty and unflagged.
        Click(dgv, Row(dgv, "LPNT1").Index, "LASER_STRIPE_OVERLAP", form.smiUseThis_VALUE_ForAllFeatures)
        CollectionAssert.AreEqual({"20", "20", ""}, Column(dgv, "LASER_STRIPE_OVERLAP"))
        CollectionAssert.AreEqual({False, True, False}, Column(dgv, "WasModified"))
    End Sub

    <Test>
    Public Sub AToggledFeatureMovesToTheOtherTabAndBack()
        ' Toggling CIR2 removes it from the contact grid and puts it first in the laser grid. Its
        ' command is rewritten as LASER_CIRCLE.
        Click(form.dgvContactFeatures, Row(form.dgvContactFeatures, "CIR2").Index, "FeatureTypeID", form.smiUseToggleToLaserForThisFeatures)
        CollectionAssert.AreEqual({"PNT1", "PNT2", "CIR1", "CYL1"}, Column(form.dgvContactFeatures, "FeatureName"))
        CollectionAssert.AreEqual({"CIR2", "LPNT1", "LCIR1", "LSLT1"}, Column(form.dgvLaserFeatures, "FeatureName"))
        StringAssert.Contains("TYPE=LASER_CIRCLE ID=CIR2 ", host.Text())

        ' The reverse toggle brings LSLT1 into the contact grid as AUTO_ROUND_SLOT.
        Click(form.dgvLaserFeatures, Row(form.dgvLaserFeatures, "LSLT1").Index, "FeatureTypeID", form.smiUseToggleToContactForThisFeatures)
        CollectionAssert.Contains(Column(form.dgvContactFeatures, "FeatureName"), "LSLT1")
        StringAssert.Contains("TYPE=AUTO_ROUND_SLOT ID=LSLT1 ", host.Text())
        CollectionAssert.IsEmpty(boxes.Messages)
    End Sub

    <Test>
    Public Sub ToggleAllFeaturesOfThisTypeTheSelectedAndAll()
        Dim dgv As DataGridView = form.dgvContactFeatures
        ' "All features of this type" moves both circles. The points and the cylinder stay in the
        ' contact grid.
        Click(dgv, Row(dgv, "CIR1").Index, "FeatureTypeID", form.smiUseToggleToLaserForAllFeaturesOfThisType)
        CollectionAssert.AreEqual({"PNT1", "PNT2", "CYL1"}, Column(dgv, "FeatureName"))
        StringAssert.Contains("TYPE=LASER_CIRCLE ID=CIR1 ", host.Text())
        StringAssert.Contains("TYPE=LASER_CIRCLE ID=CIR2 ", host.Text())
        StringAssert.Contains("TYPE=AUTO_VECTOR_POINT ID=PNT1 ", host.Text())

        ' The selection is cleared first, so only PNT1 and CYL1 are marked when the menu opens on
        ' PNT1.
        dgv.ClearSelection()
        Row(dgv, "PNT1").Selected = True
        Row(dgv, "CYL1").Selected = True
        Click(dgv, Row(dgv, "PNT1").Index, "FeatureTypeID", form.smiUseToggleToLaserForAllMarkedFeatures)
        CollectionAssert.AreEqual({"PNT2"}, Column(dgv, "FeatureName"))
        StringAssert.Contains("TYPE=LASER_VECTOR_POINT ID=PNT1 ", host.Text())
        StringAssert.Contains("TYPE=LASER_CYLINDER ID=CYL1 ", host.Text())

        ' PNT2 is the only row left. After this click the contact grid is empty and the laser grid
        ' holds its 3 rows plus the 5 moved ones, giving 8.
        Click(dgv, 0, "FeatureTypeID", form.smiUseToggleToLaserForAllFeatures)
        Assert.AreEqual(0, dgv.Rows.Count)
        StringAssert.Contains("TYPE=LASER_SURFACE_POINT ID=PNT2 ", host.Text())
        StringAssert.Contains("TYPE=LASER_ROUND_SLOT ID=LSLT1 ", host.Text())
        Assert.AreEqual(8, form.dgvLaserFeatures.Rows.Count)
        CollectionAssert.IsEmpty(boxes.Messages)
    End Sub

    <Test>
    Public Sub TheRightButtonOpensTheMenuOfAHeaderOrCellAndLeavesTheGridAsItWas()
        Dim dgv As DataGridView = form.dgvContactFeatures
        Dim names() As Object = Column(dgv, "FeatureName")
        ' Row -1 is the header. A right click there must neither sort the grid nor reorder its
        ' rows.
        RightClick(dgv, "FeatureName", -1)
        Assert.IsNull(dgv.SortedColumn)
        CollectionAssert.AreEqual(names, Column(dgv, "FeatureName"))

        ' On the laser grid's thickness header, the colour menu opens.
        Dim menu As ContextMenuStrip = RightClick(form.dgvLaserFeatures, "F_THICKNESS", -1)
        Assert.AreSame(form.cmsChangeColor, menu)
        Assert.IsTrue(menu.Visible)
        menu.Close()

        Dim typeCell As DataGridViewCell = Row(dgv, "PNT2").Cells("THICKNESS_TYPE")
        Click(dgv, typeCell.RowIndex, "THICKNESS_TYPE", form.smiUseThisThicknessTypeForAllFeatures)
        ' After the menu action, the current cell is not the clicked type cell.
        Assert.AreNotSame(typeCell, dgv.CurrentCell)
        CollectionAssert.AreEqual({"Actl", "Actl", "Actl", "Actl", "Actl"}, Column(dgv, "THICKNESS_TYPE"))

        Dim pinCell As DataGridViewCell = Row(dgv, "CIR1").Cells("UsePin")
        ' The menu stays open while CIR1's checked UsePin value, read through
        ' EditedFormattedValue, is copied to all five rows.
        menu = RightClick(dgv, "UsePin", pinCell.RowIndex)
        Assert.IsTrue(menu.Visible)
        Assert.AreEqual(True, pinCell.EditedFormattedValue)
        form.smiUseThisUsePinForAllFeatures.PerformClick()
        menu.Close()
        CollectionAssert.AreEqual({True, True, True, True, True}, Column(dgv, "UsePin"))
        CollectionAssert.IsEmpty(boxes.Messages)
    End Sub

    <Test>
    Public Sub InTheDimensionGridTheRightButtonOpensOnlyTheMenuOfTheCellOrHeader()
        Dim dgv As DataGridView = form.dgvDimensions
        ' The KField value is kept so the test can prove that none of the right clicks below
        ' changes it.
        Dim kField As Object = dgv.Rows(1).Cells("KField2005").Value
        ' Three right clicks are made: a name cell, the KField header (row -1) and a KField cell,
        ' each with the menu it must open.
        For Each click As Tuple(Of String, Integer, ContextMenuStrip) In {Tuple.Create("DimensionName", 0, form.cmsDimensionNameCells), Tuple.Create("KField2005", -1, form.cmsKFieldHeaderCells), Tuple.Create("KField2005", 1, form.cmsKFieldCells)}
            Dim menu As ContextMenuStrip = RightClick(dgv, click.Item1, click.Item2)
            Assert.AreSame(click.Item3, menu)
            Assert.IsTrue(menu.Visible, click.Item1)
            ' The tab page's own menu must not open along with the cell or header menu.
            Assert.IsFalse(form.cmsDimensionsTabpage.Visible, click.Item1)
            menu.Close()
        Next
        Assert.AreEqual(kField, dgv.Rows(1).Cells("KField2005").Value)
        ' The right click on the KField cell must not leave that cell in edit mode.
        Assert.IsFalse(dgv.IsCurrentCellInEditMode AndAlso dgv.CurrentCell.ColumnIndex = dgv.Columns("KField2005").Index)
    End Sub
End Class
