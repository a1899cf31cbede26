Imports FeatureEdit

''' <summary>
''' Writing the edits of the grids back to the part program: the write menus of the feature and
''' dimension grids and the F9 button, then the rules the writers rest on.
''' </summary>
<TestFixture>
Public Class WriteTests
    Inherits ProgramTest

    ''' <summary>
    ''' Every test starts on the example; the optional language lets one test run the form with
    ''' German texts.
    ''' </summary>
    Private Overloads Function Start(Optional ByVal sLanguage As String = "en") As FrmMain
        Return Start(TestHost.Example(), sLanguage)
    End Function

    ''' <summary>
    ''' Clicks the menu item and gives the answer to the question whether the feature dialog is open.
    ''' </summary>
    Private Sub Click(ByVal item As ToolStripMenuItem, Optional ByVal bDialogIsOpen As Boolean = False)
        ' The Forms timer ticks on the UI thread while PerformClick runs, so every open question
        ' dialog is answered with Yes or No. Ending the Using block disposes the timer and stops
        ' further ticks.
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   ' ToList copies the open forms first, because answering a
                                   ' dialog changes Application.OpenForms during the loop.
                                   For Each d As DialogIsTheAFDialogOpen In Application.OpenForms.OfType(Of DialogIsTheAFDialogOpen)().ToList()
                                       If bDialogIsOpen Then d.Yes_Button.PerformClick() Else d.No_Button.PerformClick()
                                   Next
                               End Sub
            t.Start()
            item.PerformClick()
        End Using
    End Sub

    ''' <summary>The line of the part program file that contains the text.</summary>
    Private Function Line(ByVal sPart As String) As String
        ' Single throws unless exactly one line matches, so a missing or duplicated command fails
        ' the test.
        Return host.Text().Split(CChar(vbLf)).Single(Function(l) l.Contains(sPart))
    End Function

    Private Function Lines(ByVal sPart As String) As Integer
        Return host.Text().Split(CChar(vbLf)).Count(Function(l) l.Contains(sPart))
    End Function

    ''' <summary>The three commands in front of the first line that contains the text.</summary>
    Private Function LinesBefore(ByVal sPart As String) As String()
        ' Only command lines starting with TYPE= are counted. GetRange throws if the text is not
        ' found (i = -1) or if fewer than three commands come before it.
        Dim all As List(Of String) = host.Text().Split(CChar(vbLf)).Where(Function(l) l.StartsWith("TYPE=")).ToList()
        Dim i As Integer = all.FindIndex(Function(l) l.Contains(sPart))
        Return all.GetRange(i - 3, 3).ToArray()
    End Function

    Private Shared Function Modified(ByVal g As DataGridView, ByVal iRow As Integer) As Boolean
        Return CBool(g.Rows(iRow).Cells("WasModified").Value)
    End Function

#Region " Write jobs "

    <Test>
    Public Sub ThisFeatureWritesTheRowUnderTheMouse()
        Dim f As FrmMain = Start()
        Dim g As DataGridView = f.dgvContactFeatures
        With g.Rows(2)
            .Cells("F_THICKNESS").Value = "1.5"
            .Cells("F_DEPTH").Value = "4"
            .Cells("MOVE_TYPE").Value = "After"
            .Cells("FIND_NOMS_TYPE").Value = "Vector"
            .Cells("UsePin").Value = False
            .Cells("PERM_HITS").Value = "7"
        End With
        g.Rows(0).Cells("F_THICKNESS").Value = "0.9"
        ' The row under the mouse at the right click, row 2 (CIR1), is the one "this feature"
        ' writes.
        RightClick(g, "FeatureName", 2)
        Click(f.smiApplyChangesToThisSingleFeature)
        CollectionAssert.IsEmpty(boxes.Messages)
        ' Toggles are written as their option list followed by @ and a position counted from 1.
        ' For example, "After" is fourth in None|Both|Before|After, so the command holds @4.
        StringAssert.StartsWith("TYPE=AUTO_CIRCLE ID=CIR1 ARM=MASTER F77=1.5 T41=Theo|Actl|None@1 F78=4 F555=4 ", Line("ID=CIR1 "))
        StringAssert.EndsWith("Vector@4"" T45=None|Both|Before|After@4 USEPIN=False F72=7 F73=7 F79=5", Line("ID=CIR1 "))
        Assert.IsFalse(Modified(g, 2))
        ' The 0.9 typed into row 0 is not written: PNT1 keeps F77=0 and its row stays flagged.
        StringAssert.Contains(" F77=0 ", Line("ID=PNT1 "))
        Assert.IsTrue(Modified(g, 0))
    End Sub

    <Test>
    Public Sub AllFeaturesWritesEveryRowOfTheGridTheMenuWasOpenedOn()
        Dim f As FrmMain = Start()
        Dim l As DataGridView = f.dgvLaserFeatures
        l.Rows(0).Cells("LASER_FREQUENCY").Value = "35"
        l.Rows(1).Cells("SCAN_MODE").Value = "Fast"
        l.Rows(1).Cells("BF_MATH_TYPE").Value = "Least Squares"
        f.dgvContactFeatures.Rows(2).Cells("F_THICKNESS").Value = "1.5"
        ' The menu opens on the laser grid, so only laser rows are written. CIR1's 1.5 in the
        ' contact grid stays out of the file.
        RightClick(l, "FeatureName", 0)
        Click(f.smiApplyChangesToAllFeatures)
        CollectionAssert.IsEmpty(boxes.Messages)
        StringAssert.Contains(" F560=35 ", Line("ID=LPNT1 "))
        StringAssert.Contains(" T51=""Least Squares|Min/Max@1"" ", Line("ID=LCIR1 "))
        ' "Fast" is second in Normal|Fast|Fine, so SCAN_MODE is written with @2.
        StringAssert.Contains(" T855=Normal|Fast|Fine@2 ", Line("ID=LCIR1 "))
        Assert.IsFalse(Modified(l, 0) Or Modified(l, 1))
        StringAssert.Contains(" F77=0 ", Line("ID=CIR1 "))
    End Sub

    <Test>
    Public Sub MarkedFeaturesWritesTheSelectedRows()
        Dim f As FrmMain = Start()
        Dim g As DataGridView = f.dgvContactFeatures
        g.Rows(0).Cells("F_THICKNESS").Value = "0.2"
        g.Rows(1).Cells("F_THICKNESS").Value = "0.3"
        g.Rows(4).Cells("F_THICKNESS").Value = "0.4"
        ' Only rows 0 and 4 are marked. Row 1's 0.3 is not written, so PNT2 keeps 0.5 in the file
        ' and stays flagged.
        g.ClearSelection()
        g.Rows(0).Selected = True
        g.Rows(4).Selected = True
        RightClick(g, "FeatureName", 0)
        Click(f.smiApplyChangesToAllMarkedFeatures)
        StringAssert.Contains(" F77=0.2 ", Line("ID=PNT1 "))
        StringAssert.Contains(" F77=0.4 ", Line("ID=CYL1 "))
        StringAssert.Contains(" F77=0.5 ", Line("ID=PNT2 "))
        Assert.IsTrue(Modified(g, 1))
    End Sub

    <Test>
    Public Sub NothingIsWrittenWhileTheFeatureDialogIsOpen()
        Dim f As FrmMain = Start()
        Dim sBefore As String = host.Text()
        f.dgvContactFeatures.Rows(2).Cells("F_THICKNESS").Value = "1.5"
        RightClick(f.dgvContactFeatures, "FeatureName", 2)
        ' Answering Yes leaves the file text unchanged and keeps the row flagged as modified.
        Click(f.smiApplyChangesToThisSingleFeature, True)
        Assert.AreEqual(sBefore, host.Text())
        Assert.IsTrue(Modified(f.dgvContactFeatures, 2))
    End Sub

    <Test>
    Public Sub ThisDimensionWritesItsTolerancesWithTheLowerOneNegatedAndItsKFields()
        Dim f As FrmMain = Start()
        Dim d As DataGridView = f.dgvDimensions
        d.Rows(3).Cells("UpperTol").Value = "0.3"
        d.Rows(3).Cells("LowerTol").Value = "-0.15"
        d.Rows(3).Cells("KField2005").Value = "3"
        RightClick(d, "DimensionName", 3)
        Click(f.smiApplyChangesToThisSingleDimension)
        CollectionAssert.IsEmpty(boxes.Messages)
        ' The typed lower tolerance of -0.15 is written as MINUS=0.15.
        StringAssert.Contains(" PLUS=0.3 MINUS=0.15 ", Line("ID=DIST1 "))
        ' Takes the 13 characters after "F257=" in each of the three commands before DIST1, such
        ' as "K2005 F258=3 ", giving the K field name and its value.
        CollectionAssert.AreEqual({"K2005 F258=3 ", "K2006 F258=0 ", "K2434 F258=0 "}, LinesBefore("ID=DIST1 ").Select(Function(s) s.Substring(s.IndexOf("F257=") + 5, 13)))
        Assert.IsFalse(Modified(d, 3) Or CBool(d.Rows(3).Cells("WasKFieldModified").Value))
    End Sub

    <Test>
    Public Sub AllDimensionsWritesEveryModifiedAxis()
        Dim f As FrmMain = Start()
        Dim d As DataGridView = f.dgvDimensions
        d.Rows(0).Cells("LowerTol").Value = "-0.3"
        d.Rows(1).Cells("UpperTol").Value = "0.25"
        d.Rows(1).Cells("KField2006").Value = "1"
        ' The comma in "0,06" is read as the decimal separator, so the command gets PLUS=0.06.
        d.Rows(2).Cells("UpperTol").Value = "0,06"
        RightClick(d, "DimensionName", 0)
        Click(f.smiApplyChangesToAllDimensions)
        CollectionAssert.IsEmpty(boxes.Messages)
        StringAssert.Contains(" MINUS=0.3 ", Line("AXIS=X"))
        StringAssert.Contains(" PLUS=0.25 ", Line("AXIS=Y"))
        StringAssert.Contains(" PLUS=0.06 ", Line("AXIS=D"), "a comma typed as the decimal separator")
        ' After row 1's KField2006 is set to 1, the TR5 command is expected to hold 1,1,1.
        StringAssert.Contains(" F258=1,1,1 ", Line("ID=TR5 "))
        ' The distance was not edited: no trace command is put in front of it.
        Assert.AreEqual(1, Lines("F257=K2005 "))
    End Sub

    <Test>
    Public Sub MarkedDimensionsWritesTheSelectedAxes()
        Dim f As FrmMain = Start()
        Dim d As DataGridView = f.dgvDimensions
        d.Rows(0).Cells("UpperTol").Value = "0.4"
        d.Rows(3).Cells("UpperTol").Value = "0.5"
        ' Only row 0 is selected. Row 3's 0.5 is not written, so DIST1 keeps PLUS=0.2 and row 3
        ' stays flagged.
        d.ClearSelection()
        d.Rows(0).Selected = True
        RightClick(d, "DimensionName", 0)
        Click(f.smiApplyChangesToAllMarkedDimensions)
        StringAssert.Contains(" PLUS=0.4 ", Line("AXIS=X"))
        StringAssert.Contains(" PLUS=0.2 ", Line("ID=DIST1 "))
        Assert.IsTrue(Modified(d, 3))
    End Sub

    <Test>
    Public Sub TraceCommandsForThisDimensionAreInsertedOnceThenUpdated()
        Dim f As FrmMain = Start()
        Dim d As DataGridView = f.dgvDimensions
        d.Rows(3).Cells("KField2005").Value = "2"
        RightClick(d, "DimensionName", 3)
        Click(f.smiWriteExplicitTraceCommandsForThisDimensionCommand)
        ' The second write, with the new value 4, updates the command in front of DIST1. After
        ' both clicks K2005 appears in exactly two lines of the file.
        d.Rows(3).Cells("KField2005").Value = "4"
        Click(f.smiWriteExplicitTraceCommandsForThisDimensionCommand)
        CollectionAssert.IsEmpty(boxes.Messages)
        StringAssert.Contains("F257=K2005 F258=4 ", LinesBefore("ID=DIST1 ")(0))
        Assert.AreEqual(2, Lines("F257=K2005 "))
    End Sub

    <Test>
    Public Sub TraceCommandsAreWrittenForEachDimension()
        Dim f As FrmMain = Start()
        Dim d As DataGridView = f.dgvDimensions
        ' Setting row 2's KField2434 to 0 makes TR6 read 0,1,0. The third command in front of
        ' DIST1 carries K2434 with 0, and three K2434 lines result.
        d.Rows(2).Cells("KField2434").Value = "0"
        RightClick(d, "DimensionName", 0)
        Click(f.smiWriteExplicitTraceCommandsForEachDimensionCommand)
        CollectionAssert.IsEmpty(boxes.Messages)
        StringAssert.Contains(" F258=0,1,0 ", Line("ID=TR6 "))
        StringAssert.Contains("F257=K2434 F258=0 ", LinesBefore("ID=DIST1 ")(2))
        Assert.AreEqual(3, Lines("F257=K2434"))
    End Sub

    <Test>
    Public Sub TheF9ButtonOpensTheDialogOfTheRowsCommand()
        Dim f As FrmMain = Start()
        Dim g As DataGridView = f.dgvContactFeatures
        Dim output As New StringWriter
        Dim standardOutput As TextWriter = Console.Out
        ' The console is redirected to catch the dialog request, and Finally restores the real
        ' writer even if the call throws.
        Console.SetOut(output)
        Try
            ' A content click on the ShowF9Dialog cell of row 2 (CIR1) is raised directly on the
            ' grid.
            Reach.CallPrivate(g, "OnCellContentClick", New DataGridViewCellEventArgs(g.Columns("ShowF9Dialog").Index, 2))
        Finally
            Console.SetOut(standardOutput)
        End Try
        StringAssert.Contains("PCDLRN: Dialog CIR1", output.ToString())
    End Sub

#End Region

#Region " Rules of the writers "

    <Test>
    Public Sub ReadOnlyCellsAreNotWritten()
        Dim f As FrmMain = Start()
        Dim g As DataGridView = f.dgvContactFeatures
        ' The cell is read-only but is set in code anyway. The writer skips it, so no F560
        ' appears, F560 being where LASER_FREQUENCY is written.
        Assert.IsTrue(g.Rows(2).Cells("LASER_FREQUENCY").ReadOnly)
        g.Rows(2).Cells("LASER_FREQUENCY").Value = "99"
        g.Rows(2).Cells("F_THICKNESS").Value = "1.5"
        RightClick(g, "FeatureName", 2)
        Click(f.smiApplyChangesToThisSingleFeature)
        StringAssert.Contains(" F77=1.5 ", Line("ID=CIR1 "))
        StringAssert.DoesNotContain("F560", Line("ID=CIR1 "))
    End Sub

    <Test>
    Public Sub TogglesAreNumberedByTheirTranslatedText()
        ' In German the grid shows translated toggles, while the file keeps the English option
        ' lists. "Nach" is fourth in its list and is written as After@4; "Istw" is second and is
        ' written as @2.
        Dim f As FrmMain = Start("de")
        Dim g As DataGridView = f.dgvContactFeatures
        Assert.AreEqual("Vor", g.Rows(3).Cells("MOVE_TYPE").Value)
        g.Rows(3).Cells("MOVE_TYPE").Value = "Nach"
        g.Rows(3).Cells("FIND_NOMS_TYPE").Value = "Vektor"
        g.Rows(3).Cells("THICKNESS_TYPE").Value = "Istw"
        RightClick(g, "FeatureName", 3)
        Click(f.smiApplyChangesToThisSingleFeature)
        StringAssert.Contains(" T41=Theo|Actl|None@2 ", Line("ID=CIR2 "))
        StringAssert.Contains("Vector@4"" T45=None|Both|Before|After@4 ", Line("ID=CIR2 "))
    End Sub

    <Test>
    Public Sub ANonNumericToleranceIsRefusedAndNothingIsWritten()
        Dim f As FrmMain = Start()
        Dim d As DataGridView = f.dgvDimensions
        Dim sBefore As String = host.Text()
        ' The Dimensions tab is brought to the front before an edit is begun in its grid.
        f.FeatureTypeTab.SelectedTab = f.FeatureTypeTab.TabPages("Dimensions")
        d.CurrentCell = d.Rows(3).Cells("UpperTol")
        d.BeginEdit(True)
        d.EditingControl.Text = "0,3x"
        ' "0,3x" is not a number, so ending the edit is refused. CancelEdit then restores 0.2000,
        ' and the write below leaves the file text as it was.
        Assert.IsFalse(d.EndEdit())
        d.CancelEdit()
        Assert.AreEqual("0.2000", d.Rows(3).Cells("UpperTol").Value)
        RightClick(d, "DimensionName", 3)
        Click(f.smiApplyChangesToThisSingleDimension)
        Assert.AreEqual(sBefore, host.Text())
    End Sub

#End Region

End Class
