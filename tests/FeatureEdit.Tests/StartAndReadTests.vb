Imports FeatureEdit

''' <summary>
''' The start of FeatureEdit on the stand-in host: reading a part program into the three grids and
''' the rules that reading rests on.
''' </summary>
<TestFixture>
Public Class StartAndReadTests

    Private host As TestHost
    Private boxes As MessageBoxWatcher
    Private form As FrmMain

    Private Function Start(ByVal sProgram As String) As FrmMain
        Global.My.MySettings.Default.Reset()
        host = New TestHost(sProgram)
        boxes = New MessageBoxWatcher
        form = New FrmMain
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    <TearDown>
    Public Sub StopHost()
        form?.Dispose()
        boxes?.Dispose()
        host?.Dispose()
    End Sub

    Private Shared Function Cell(ByVal dgv As DataGridView, ByVal sName As String, ByVal sColumn As String) As Object
        Dim nameColumn As String = If(dgv.Name = "dgvDimensions", "DimensionName", "FeatureName")
        Return dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(nameColumn).Value) = sName).Cells(sColumn).Value
    End Function

    <Test>
    Public Sub TheExampleIsReadIntoTheThreeGrids()
        Dim f As FrmMain = Start(TestHost.Example())
        CollectionAssert.IsEmpty(boxes.Messages)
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
    End Sub
End Class
