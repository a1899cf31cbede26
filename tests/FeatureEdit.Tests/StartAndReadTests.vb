Imports FeatureEdit

''' <summary>
''' The start of FeatureEdit on the stand-in host: reading a part program into the three grids and
''' the rules that reading rests on.
''' </summary>
<TestFixture>
Public Class StartAndReadTests
    Inherits ProgramTest

    ''' <summary>
    ''' Finds the row by its name column through ProgramTest.Row and returns the raw cell value; an
    ''' unknown name fails the test inside First.
    ''' </summary>
    Private Shared Function Cell(ByVal dgv As DataGridView, ByVal sName As String, ByVal sColumn As String) As Object
        Return Row(dgv, sName).Cells(sColumn).Value
    End Function

    <Test>
    Public Sub TheExampleIsReadIntoTheThreeGrids()
        Dim f As FrmMain = Start(TestHost.Example())
        CollectionAssert.IsEmpty(boxes.Messages)
        ' The tabs are compared by Name, not by their translated Text, so this holds in any
        ' language.
        CollectionAssert.AreEqual({"AutoContactFeatures", "AutoLaserFeatures", "Dimensions"}, f.FeatureTypeTab.TabPages.Cast(Of TabPage).Select(Function(p) p.Name))
        CollectionAssert.AreEqual({"PNT1", "PNT2", "CIR1", "CIR2", "CYL1"}, f.dgvContactFeatures.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("FeatureName").Value))
        CollectionAssert.AreEqual({"LPNT1", "LCIR1", "LSLT1"}, f.dgvLaserFeatures.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("FeatureName").Value))
        Assert.AreEqual("0.5", Cell(f.dgvContactFeatures, "PNT2", "F_THICKNESS"))
        Assert.AreEqual("Actl", Cell(f.dgvContactFeatures, "PNT2", "THICKNESS_TYPE"))
        Assert.AreEqual("Before", Cell(f.dgvContactFeatures, "CIR2", "MOVE_TYPE"))
        Assert.AreEqual("SetNomsAx", Cell(f.dgvContactFeatures, "PNT2", "FIND_NOMS_TYPE"))
        Assert.AreEqual(True, Cell(f.dgvContactFeatures, "CIR1", "UsePin"))
        Assert.AreEqual("A1", Cell(f.dgvLaserFeatures, "LCIR1", "COPName"))
        Assert.AreEqual("Min/Max", Cell(f.dgvLaserFeatures, "LCIR1", "BF_MATH_TYPE"))
        Assert.AreEqual(4, f.dgvDimensions.Rows.Count)
        Assert.AreEqual("12.0000", f.dgvDimensions.Rows(2).Cells("Nominal").Value)
        Assert.AreEqual("-0.0200", f.dgvDimensions.Rows(2).Cells("LowerTol").Value)
        Assert.AreEqual("CIR1", f.dgvDimensions.Rows(0).Cells("FeatureIDForMultiAxisDimensions").Value)
        Assert.AreEqual("DIST1", f.dgvDimensions.Rows(3).Cells("DimensionName").Value)
        For Each dgv As DataGridView In {f.dgvContactFeatures, f.dgvLaserFeatures, f.dgvDimensions}
            ' Filling the grids must leave WasModified False in every row of all three grids; only
            ' a later change, as in CellsRefuseValuesOutsideTheirRange, sets it.
            Assert.IsFalse(dgv.Rows.Cast(Of DataGridViewRow).Any(Function(r) CBool(r.Cells("WasModified").Value)), dgv.Name & ": a row just read is unchanged")
        Next
    End Sub

    <Test>
    Public Sub KFieldValuesComeFromTheTraceFieldAboveTheDimensionThenTheDefaultsThenZero()
        ' The four dimension rows are LOC1's X, Y and D axes, then DIST1. For K2005, X takes 4
        ' from TR3 right above LOC1, Y takes 2 (the second entry of TR1's list 1,2), D lies past
        ' that list and gets 0, and DIST1 gets 1 (the list's first entry). K2006 has only TR2's
        ' list 1, so X and DIST1 get 1 and Y and D get 0.
        Dim f As FrmMain = Start(String.Join(vbLf,
            "TYPE=TRACE_FIELD ID=TR1 F257=K2005/0 F258=1,2",
            "TYPE=TRACE_FIELD ID=TR2 F257=K2006/0 F258=1",
            "TYPE=AUTO_CIRCLE ID=CIR1 F77=0",
            "TYPE=TRACE_FIELD ID=TR3 F257=K2005 F258=4",
            "TYPE=DIMENSION_START_LOCATION ID=LOC1 FEAT1=CIR1",
            "TYPE=DIMENSION_X_LOCATION NOMINAL=1 PLUS=0.1 MINUS=0.1 AXIS=X",
            "TYPE=DIMENSION_Y_LOCATION NOMINAL=2 PLUS=0.1 MINUS=0.1 AXIS=Y",
            "TYPE=DIMENSION_D_LOCATION NOMINAL=3 PLUS=0.1 MINUS=0.1 AXIS=D",
            "TYPE=DIMENSION_END_LOCATION",
            "TYPE=DIMENSION_2D_DISTANCE ID=DIST1 FEAT1=CIR1 NOMINAL=5 PLUS=0.2 MINUS=0.2 AXIS=M"))
        CollectionAssert.IsEmpty(boxes.Messages)
        Dim rows = f.dgvDimensions.Rows.Cast(Of DataGridViewRow)
        CollectionAssert.AreEqual({"4", "2", "0", "1"}, rows.Select(Function(r) r.Cells("KField2005").Value))
        CollectionAssert.AreEqual({"1", "0", "0", "1"}, rows.Select(Function(r) r.Cells("KField2006").Value))
        ' A K-field column shows only when the program has a trace field of that number; none
        ' names K2434, so its column stays hidden.
        Assert.IsTrue(f.dgvDimensions.Columns("KField2006").Visible)
        Assert.IsFalse(f.dgvDimensions.Columns("KField2434").Visible)
        Assert.IsTrue(f.dgvDimensions.Columns("WasKFieldModified").Visible)
    End Sub

    <Test>
    Public Sub AnAxisPastTheDefaultListOfK2434GetsZero()
        ' TR1's list 1,1 covers only X and Y, so the D axis of the same location group falls back
        ' to 0, without any message box.
        Dim f As FrmMain = Start(String.Join(vbLf,
            "TYPE=TRACE_FIELD ID=TR1 F257=K2434/0 F258=1,1",
            "TYPE=AUTO_CIRCLE ID=CIR1 F77=0",
            "TYPE=DIMENSION_START_LOCATION ID=LOC1 FEAT1=CIR1",
            "TYPE=DIMENSION_X_LOCATION NOMINAL=1 PLUS=0.1 MINUS=0.1 AXIS=X",
            "TYPE=DIMENSION_Y_LOCATION NOMINAL=2 PLUS=0.1 MINUS=0.1 AXIS=Y",
            "TYPE=DIMENSION_D_LOCATION NOMINAL=3 PLUS=0.1 MINUS=0.1 AXIS=D",
            "TYPE=DIMENSION_END_LOCATION"))
        CollectionAssert.IsEmpty(boxes.Messages)
        CollectionAssert.AreEqual({"1", "1", "0"}, f.dgvDimensions.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("KField2434").Value))
    End Sub

    <Test>
    Public Sub EachGridHidesTheOtherKindsColumnsAndColumnsWithoutAValue()
        Dim f As FrmMain = Start(TestHost.Example())
        ' MOVE_TYPE belongs to contact features and SUMMARY_MIN to laser features, so each grid
        ' hides the other's column; the laser grid hides F_DEPTH only because no laser row has a
        ' value.
        Assert.IsTrue(f.dgvContactFeatures.Columns("MOVE_TYPE").Visible)
        Assert.IsFalse(f.dgvContactFeatures.Columns("COPName").Visible)
        Assert.IsFalse(f.dgvContactFeatures.Columns("SUMMARY_MIN").Visible)
        Assert.IsTrue(f.dgvLaserFeatures.Columns("SUMMARY_MIN").Visible)
        Assert.IsFalse(f.dgvLaserFeatures.Columns("MOVE_TYPE").Visible)
        Assert.IsFalse(f.dgvLaserFeatures.Columns("F_DEPTH").Visible, "no laser feature has a depth")
    End Sub

    <Test>
    Public Sub CellsRefuseValuesOutsideTheirRange()
        Dim f As FrmMain = Start(TestHost.Example())
        ' Builds the validating event arguments through their non-public constructor (column
        ' index, row 0, typed text), calls the form's private handler as the grid would, and
        ' reports whether it set Cancel.
        Dim refused = Function(dgv As DataGridView, sColumn As String, sValue As String) As Boolean
                          Dim args = NewArgs(Of DataGridViewCellValidatingEventArgs)(dgv.Columns(sColumn).Index, 0, sValue)
                          CallPrivate(f, "dgvPPFeatures_CellValidating", dgv, args)
                          Return args.Cancel
                      End Function
        Assert.IsTrue(refused(f.dgvContactFeatures, "F_THICKNESS", "abc"))
        Assert.IsFalse(refused(f.dgvContactFeatures, "F_THICKNESS", "2,5"))
        ' An out-of-range thickness is not refused: the handler keeps it and only sets the row's
        ' ErrorText naming the range [-10,10], as the next assertion checks.
        Assert.IsFalse(refused(f.dgvContactFeatures, "F_THICKNESS", "20"))
        StringAssert.Contains("[-10,10]", f.dgvContactFeatures.Rows(0).Cells("F_THICKNESS").ErrorText)
        ' PERM_HITS is refused both below zero and far above its range.
        Assert.IsTrue(refused(f.dgvContactFeatures, "PERM_HITS", "-1"))
        Assert.IsTrue(refused(f.dgvContactFeatures, "PERM_HITS", "40000"))
        Assert.IsFalse(refused(f.dgvLaserFeatures, "LASER_CLIP_UP_DIST", "100"))
        ' LASER_CLIP_UP_DIST takes whole numbers up to 100: 101 is over the limit, and 12.5 is not
        ' a whole number.
        Assert.IsTrue(refused(f.dgvLaserFeatures, "LASER_CLIP_UP_DIST", "101"))
        Assert.IsTrue(refused(f.dgvLaserFeatures, "LASER_CLIP_UP_DIST", "12.5"))
        Assert.IsTrue(refused(f.dgvLaserFeatures, "SUMMARY_MAX", "10001"))
        Assert.IsTrue(refused(f.dgvDimensions, "UpperTol", "x"))
        Assert.IsFalse(refused(f.dgvDimensions, "LowerTol", "-0,1"))
        Assert.IsFalse(refused(f.dgvDimensions, "UpperTol", ""))
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Switched to German, where the comma is the decimal separator; the Finally restores the
        ' culture because ProgramTest's teardown does not.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Assert.IsFalse(refused(f.dgvContactFeatures, "F_THICKNESS", "2,5"))
            ' Passing validation also clears the ErrorText left by the earlier 20.
            Assert.AreEqual("", f.dgvContactFeatures.Rows(0).Cells("F_THICKNESS").ErrorText, "2,5 is 2.5 where the comma is the decimal separator")
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        ' Setting the value in code, without the validator, still marks the row as modified and
        ' raises no message box.
        f.dgvContactFeatures.Rows(1).Cells("F_THICKNESS").Value = ""
        CollectionAssert.IsEmpty(boxes.Messages)
        Assert.IsTrue(CBool(f.dgvContactFeatures.Rows(1).Cells("WasModified").Value), "an emptied thickness is a change")
    End Sub

    <Test>
    Public Sub RefreshReadsTheChangedFileAgain()
        Dim f As FrmMain = Start(TestHost.Example())
        ' The host's file is changed behind the form: PNT2's value shown as F_THICKNESS becomes
        ' 0.75, and the cylinder line is turned into a '#' line, so CYL1 no longer reads as a
        ' feature.
        File.WriteAllText(host.PartProgramFile, host.Text().Replace("ID=PNT2 ARM=MASTER F77=0.5", "ID=PNT2 ARM=MASTER F77=0.75").Replace("TYPE=AUTO_CYLINDER", "#"))
        f.ToolStripButtonRefresh.PerformClick()
        Assert.AreEqual("0.75", Cell(f.dgvContactFeatures, "PNT2", "F_THICKNESS"))
        ' Four rows, not five: refresh rebuilds the grid from the file and does not add to it.
        Assert.AreEqual(4, f.dgvContactFeatures.Rows.Count)
        CollectionAssert.IsEmpty(boxes.Messages)
    End Sub

    <Test>
    Public Sub TheToolbarButtonsSwitchAndAreKeptInTheSettings()
        Dim f As FrmMain = Start(TestHost.Example())
        Assert.IsFalse(f.ToolStripButtonDockToPCDEditWindow.Checked)
        Assert.AreEqual(25, f.Top, "not docked: below the host window's top, not at the edit window")
        f.ToolStripButtonVisible.PerformClick()
        Assert.IsFalse(Global.My.MySettings.Default.bVisibleImport)
        ' Reload drops the in-memory values, so the click must already have saved the setting.
        Global.My.MySettings.Default.Reload()
        Assert.IsFalse(Global.My.MySettings.Default.bVisibleImport, "saved at once")
        f.ToolStripButtonDockToPCDEditWindow.Checked = True
        ' Docking starts Timer1, whose tick copies the edit window's Left and Height to the form.
        Assert.IsTrue(f.Timer1.Enabled)
        pp.EditWindow.Left = 300
        pp.EditWindow.Height = 500
        CallPrivate(f, "Timer1_Tick", f.Timer1, EventArgs.Empty)
        Assert.AreEqual(300, f.Left)
        Assert.AreEqual(500, f.Height)
        f.Dispose()
        Global.My.MySettings.Default.Reload()
        Assert.IsTrue(Global.My.MySettings.Default.bDialogDocked)
        ' Assigned to the inherited form field so that StopProgram disposes this second instance
        ' too.
        form = Global.My.MyProject.Forms.FrmMain
        Dim iHeightAtLoad As Integer
        ' The height is read when Load fires, so the assertion sees the size the form took while
        ' starting.
        AddHandler form.Load, Sub() iHeightAtLoad = form.Height
        form.Show()
        Assert.AreEqual(700, iHeightAtLoad, "docked again at the start: as high as the edit window")
    End Sub

    <Test>
    Public Sub ALanguageMenuItemRelabelsTheWindow()
        Dim f As FrmMain = Start(TestHost.Example())
        f.ToolStripMenuItem_De.PerformClick()
        Assert.AreEqual("Kontakt", f.FeatureTypeTab.TabPages("AutoContactFeatures").Text)
        Assert.AreEqual("de", Global.My.MySettings.Default.sSelectedLanguage)
        Assert.AreEqual("Nennw", f.dgvLaserFeatures.Rows(0).Cells("THICKNESS_TYPE").Value, "the drop-down texts are translated too")
        f.ToolStripMenuItem_Cn.PerformClick()
        Assert.AreEqual("切换这个特征为LASER特征", f.smiUseToggleToLaserForThisFeatures.Text)
        f.ToolStripMenuItem_En.PerformClick()
        Assert.AreEqual("Contact", f.FeatureTypeTab.TabPages("AutoContactFeatures").Text)
        CollectionAssert.IsEmpty(boxes.Messages)
    End Sub

    <Test>
    Public Sub AutoScaleReachesScaleToFitForTheSelectedFeature()
        Dim f As FrmMain = Start(TestHost.Example())
        ' The call shows up as a "ScaleToFit CIR1" line on Console.Out, which is captured here;
        ' the Finally restores it even if the click throws.
        Dim output As New StringWriter
        Dim stdout As TextWriter = Console.Out
        Console.SetOut(output)
        Try
            f.dgvContactFeatures.ClearSelection()
            f.dgvContactFeatures.Rows(2).Selected = True
            f.ToolStripButton_AutoScaleSelectedFeature.PerformClick()
        Finally
            Console.SetOut(stdout)
        End Try
        StringAssert.Contains("ScaleToFit CIR1", output.ToString())
    End Sub

    <Test>
    Public Sub TheSearchButtonOpensItsDialog()
        Dim f As FrmMain = Start(TestHost.Example())
        f.ToolStripButtonSuchen.PerformClick()
        ' Single fails the test if the button opened no DialogElementSuchen or more than one.
        Dim dialog As Form = Application.OpenForms.Cast(Of Form).Single(Function(o) TypeOf o Is DialogElementSuchen)
        ' The main form stays disabled while the dialog is open, and closing the dialog enables it
        ' again.
        Assert.IsFalse(f.Enabled)
        dialog.Close()
        Assert.IsTrue(f.Enabled)
    End Sub

    <Test>
    Public Sub RefreshWhileACellIsEditedKeepsTheWindowAndItsGrids()
        Dim f As FrmMain = Start(TestHost.Example())
        ' Making PNT2's F_DEPTH the current cell puts the grid into edit mode, and the next
        ' assertion confirms this before the refresh.
        f.dgvContactFeatures.CurrentCell = Row(f.dgvContactFeatures, "PNT2").Cells("F_DEPTH")
        Assert.IsTrue(f.dgvContactFeatures.IsCurrentCellInEditMode)
        f.ToolStripButtonRefresh.PerformClick()
        ' DoEvents runs whatever the refresh left queued, so a rebuild that closed or emptied the
        ' form would show before the checks.
        Application.DoEvents()
        Assert.IsTrue(f.Visible)
        Assert.AreEqual(3, f.FeatureTypeTab.TabPages.Count)
        Assert.AreEqual(5, f.dgvContactFeatures.Rows.Count)
        CollectionAssert.IsEmpty(boxes.Messages)
    End Sub

    <Test>
    Public Sub BackInPortraitTheToolbarIsOneRowOnTopOfTheTabs()
        Dim f As FrmMain = Start(TestHost.Example())
        f.Size = New Drawing.Size(900, 500)
        Application.DoEvents()
        Assert.AreEqual(TabAlignment.Left, f.FeatureTypeTab.Alignment)
        f.Size = New Drawing.Size(400, 700)
        Application.DoEvents()
        Assert.AreEqual(TabAlignment.Top, f.FeatureTypeTab.Alignment)
        ' Both rectangles are taken in the form's client coordinates so that their tops and
        ' bottoms can be compared.
        Dim toolbar As Drawing.Rectangle = f.RectangleToClient(f.ToolStripMain.RectangleToScreen(f.ToolStripMain.ClientRectangle))
        Dim tabs As Drawing.Rectangle = f.RectangleToClient(f.FeatureTypeTab.RectangleToScreen(f.FeatureTypeTab.ClientRectangle))
        ' Less than two button heights means the toolbar holds one row only.
        Assert.Less(toolbar.Height, 2 * f.ToolStripButtonRefresh.GetPreferredSize(Drawing.Size.Empty).Height)
        Assert.GreaterOrEqual(tabs.Top, toolbar.Bottom)
        Assert.Greater(tabs.Height, 500)
    End Sub
End Class
