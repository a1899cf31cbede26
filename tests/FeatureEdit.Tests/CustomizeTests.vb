Imports System.Drawing
Imports System.Reflection
Imports FeatureEdit

''' <summary>
''' Search, view, K-field and colour customization from the context menus of FrmMain, run on the
''' program's default FrmMain instance as the dialogs use it, and the rules these rest on.
''' </summary>
<TestFixture>
Public Class CustomizeTests
    Inherits ProgramTest

    ''' <summary>
    ''' The tests write three files: the saved grid view (index 0), the K-field customization kept
    ''' beside the program (index 1), and a copy for the save, load and serialization tests (index
    ''' 2). Each test starts and ends with none of them.
    ''' </summary>
    Private ReadOnly savedFiles() As String = {Path.Combine(Application.StartupPath, "DGVDimensionSettings.xml"), Path.Combine(Application.StartupPath, "KFieldCustomization.xml"), Path.Combine(Path.GetTempPath(), "KFieldCustomizationCopy.xml")}

    <SetUp>
    Public Sub StartOnTheExample()
        ' File.Delete ignores a file that does not exist. Deleting before Start makes the program
        ' begin with its default view and K-field lists, not with what an earlier test saved.
        For Each f As String In savedFiles : File.Delete(f) : Next
        Start(TestHost.Example())
    End Sub

    <TearDown>
    Public Sub CloseTheDialogs()
        ' ToList copies the forms first, because disposing one removes it from OpenForms while
        ' that collection would still be enumerated. A dialog left open by a failed test could
        ' otherwise make the Single in OpenDialog fail in the next test.
        For Each open As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o IsNot form).ToList() : open.Dispose() : Next
        For Each f As String In savedFiles : File.Delete(f) : Next
    End Sub

    Private Shared Function OpenDialog(Of T As Form)() As T
        ' Pending window messages are handled before looking, so a form that the click just showed
        ' is listed. Single fails the test when no dialog, or more than one, of that type is open.
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of T)().Single()
    End Function

    ''' <summary>
    ''' Runs a step once a modal dialog of the given type is open, as a user answering it.
    ''' </summary>
    Private Shared Sub WhenOpen(ByVal sTypeName As String, ByVal answer As Action(Of Form))
        ' A Windows Forms timer ticks on the UI thread, and also inside the message loop that a
        ' modal ShowDialog runs, so the answer runs while the click that opened the dialog is
        ' still blocked; call this before that click. Matching by type name also finds forms whose
        ' type cannot be named here, such as Mono's DialogForm.
        Dim poll As New Timer With {.Interval = 50}
        AddHandler poll.Tick, Sub()
                                  Dim dlg As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.GetType().Name = sTypeName)
                                  If dlg Is Nothing Then Return
                                  ' Disposing stops the timer, so each call answers one dialog
                                  ' once, even when the answer itself pumps messages.
                                  poll.Dispose()
                                  answer(dlg)
                              End Sub
        poll.Start()
    End Sub

    ''' <summary>
    ''' Types a file name into the open or save file dialog and presses its Open or Save button.
    ''' Mono's file dialog opens in the desktop folder and stops with a message where the machine
    ''' has none, as a user's machine has.
    ''' </summary>
    Private Shared Sub AnswerFileDialog(ByVal sFile As String)
        ' CreateDirectory does nothing when the folder already exists.
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        WhenOpen("DialogForm", Sub(box)
                                   ' The dialog form keeps its FileDialog in a private field named
                                   ' owner, and the name box and the button are private fields of
                                   ' Mono's FileDialog. GetField gives Nothing where no field of
                                   ' that name exists, and the next call then throws.
                                   Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
                                   Dim dlg As Object = box.GetType().GetField("owner", flags).GetValue(box)
                                   CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dlg), ComboBox).Text = sFile
                                   CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dlg), Button).PerformClick()
                               End Sub)
    End Sub

    ''' <summary>
    ''' Only the visible columns, left to right as the user sees them, so the result can be compared
    ''' with the dialog's list.
    ''' </summary>
    Private Shared Function ShownOrder(ByVal dgv As DataGridView) As String()
        Return dgv.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.Name).ToArray()
    End Function

    ''' <summary>
    ''' Every column, hidden ones too, in collection order with its display index and visibility.
    ''' Two grids give equal arrays only when each column matches in both.
    ''' </summary>
    Private Shared Function ViewState(ByVal dgv As DataGridView) As String()
        Return dgv.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Name & "=" & c.DisplayIndex & "/" & c.Visible).ToArray()
    End Function

    ''' <summary>
    ''' One "name:code=text/used" string per item of each field, in list order. Two lists compare
    ''' equal only when codes, texts, flags and order all match.
    ''' </summary>
    Private Shared Function KFieldState(ByVal list As SupportedKFields) As String()
        Return list.SelectMany(Function(k) k.KFeldItems.Select(Function(i) k.KFeldname & ":" & i.KFeldValue & "=" & i.KFeldDisplayValue & "/" & i.IsKFeldValueUsed)).ToArray()
    End Function

    ''' <summary>
    ''' The K2005 cell of the first axis of LOC1 (K2005 code 4) and the texts it offers.
    ''' </summary>
    Private Shared Function K2005OfLoc1X(ByVal f As FrmMain) As String()
        ' This takes the first row whose axis letter is X; the cast fails the test if that cell is
        ' not a combo box. The result pairs the shown text with the offered texts, e.g. {"Four",
        ' "0,1,2,Four"} after the K-field dialog test.
        Dim cell As DataGridViewComboBoxCell = CType(f.dgvDimensions.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("AxisLetter").Value) = "X").Cells("KField2005"), DataGridViewComboBoxCell)
        Return {CStr(cell.Value), String.Join(",", cell.Items.Cast(Of String))}
    End Function

    <Test>
    Public Sub SearchForSelectsTheMatchingRowsOfTheClickedColumn()
        Dim f As FrmMain = form
        ' A row index of -1 is the header row, as in DataGridView events. The column clicked
        ' decides which column the search dialog works on.
        RightClick(f.dgvDimensions, "DimensionName", -1).Close()
        f.smiSearchFor.PerformClick()
        Dim dlg As DialogElementSuchen = OpenDialog(Of DialogElementSuchen)()
        ' The main form stays disabled while the search dialog is open and is enabled again after
        ' OK.
        Assert.IsFalse(f.Enabled)
        StringAssert.EndsWith("DimensionName", dlg.Text)
        ' Among the example's rows, the pattern D* selects only DIST1, and no message box appears.
        dlg.txtSuchenNach.Text = "D*"
        dlg.OK_Button.PerformClick()
        CollectionAssert.AreEqual({"DIST1"}, f.dgvDimensions.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Selected).Select(Function(r) r.Cells("DimensionName").Value))
        Assert.IsTrue(f.Enabled)
        CollectionAssert.IsEmpty(boxes.Messages)
    End Sub

    ''' <summary>
    ''' Order moves are checked after Reset: the dialog sets DisplayIndex one column at a time, and
    ''' Mono's grid only re-sorts by the values set (equal values by column index) where .NET shifts
    ''' the other columns, so from the grid's first order a move shows under .NET only.
    ''' </summary>
    <Test>
    Public Sub TheViewDialogHidesAndMovesColumnsAndTheSavedViewSurvivesARestart()
        Dim f As FrmMain = form
        f.smiCustomizeCurrentView.PerformClick()
        Dim dlg As AnsichtAnpassen = OpenDialog(Of AnsichtAnpassen)()
        Assert.IsFalse(f.Enabled)
        ' Clearing first leaves this column as the only selection, so Remove acts on it alone.
        dlg.ListBox2.ClearSelected()
        dlg.ListBox2.SelectedItem = f.dgvDimensions.Columns("Nominal")
        dlg.btn_Remove.PerformClick()
        Assert.IsFalse(f.dgvDimensions.Columns("Nominal").Visible)
        dlg.ListBox2.ClearSelected()
        dlg.ListBox2.SelectedItem = f.dgvDimensions.Columns("KField2006")
        dlg.btn_Remove.PerformClick()
        dlg.btn_OK.PerformClick()
        Assert.IsTrue(f.Enabled)
        ' OK writes the view file at once. The state taken next must come back unchanged after
        ' Restart, with Nominal and KField2006 still hidden.
        Assert.IsTrue(File.Exists(savedFiles(0)))
        Dim view() As String = ViewState(f.dgvDimensions)

        f = Restart()
        CollectionAssert.AreEqual(view, ViewState(f.dgvDimensions))
        ' The same dialog opens from the tab page's menu. Reset shows Nominal again and gives the
        ' order from which a move can be checked under Mono too.
        f.smiCustomizeCurrentViewTabPage.PerformClick()
        dlg = OpenDialog(Of AnsichtAnpassen)()
        dlg.btn_ResetAllColumns.PerformClick()
        Assert.IsTrue(f.dgvDimensions.Columns("Nominal").Visible)
        dlg.ListBox2.ClearSelected()
        dlg.ListBox2.SelectedItem = f.dgvDimensions.Columns("DimensionTypeID")
        Dim iBefore As Integer = Array.IndexOf(ShownOrder(f.dgvDimensions), "DimensionTypeID")
        dlg.btn_MoveUp.PerformClick()
        ' MoveUp moves the selected column one place left among the visible ones, e.g. from
        ' position 5 to 4. The dialog's list must then show the same order as the grid.
        Assert.AreEqual(iBefore - 1, Array.IndexOf(ShownOrder(f.dgvDimensions), "DimensionTypeID"))
        CollectionAssert.AreEqual(dlg.ListBox2.Items.Cast(Of DataGridViewColumn).Select(Function(c) c.Name), ShownOrder(f.dgvDimensions))
        dlg.btn_Cancel.PerformClick()
        CollectionAssert.IsEmpty(boxes.Messages)
    End Sub

    <Test>
    Public Sub TheKFieldDialogChangesTheTextsAndValuesOfferedAndTheyStayAfterARestart()
        Dim f As FrmMain = form
        f.smiCustomizeKFields.PerformClick()
        Dim dlg As KFelderAnpassen = OpenDialog(Of KFelderAnpassen)()
        ' Entry 0 of the list is K2005.
        dlg.ListBox1.SelectedIndex = 0
        Assert.AreEqual("K2005", dlg.ListBox1.GetItemText(dlg.ListBox1.SelectedItem))
        ' Setting the bound items changes the list the dialog edits without going through cell
        ' editing. Code row 3 is switched off and row 4 is renamed, so LOC1's X cell, which holds
        ' row 4's code, now shows Four and offers 0, 1, 2 and Four, with row 3 no longer offered.
        CType(dlg.DGV.Rows(3).DataBoundItem, KFeldItem).IsKFeldValueUsed = False
        CType(dlg.DGV.Rows(4).DataBoundItem, KFeldItem).KFeldDisplayValue = "Four"
        dlg.btn_OK.PerformClick()
        Assert.IsTrue(f.Enabled)
        CollectionAssert.AreEqual({"Four", "0,1,2,Four"}, K2005OfLoc1X(f))
        ' OK also writes the customization file, which Restart reads back.
        Assert.IsTrue(File.Exists(savedFiles(1)))

        f = Restart()
        CollectionAssert.AreEqual({"Four", "0,1,2,Four"}, K2005OfLoc1X(f))
        CollectionAssert.IsEmpty(boxes.Messages)
    End Sub

    <Test>
    Public Sub AKFieldCustomizationWrittenToAFileReadsBackTheSameList()
        Dim f As FrmMain = form
        ' The changes go straight into the program's shared list before saving; the state taken
        ' here is what the file must give back.
        mySupportedKFelder("K2005").KFeldItems(3).IsKFeldValueUsed = False
        mySupportedKFelder("K2006").KFeldItems(1).KFeldDisplayValue = "Yes"
        Dim written() As String = KFieldState(mySupportedKFelder)
        ' The answer is set up before the click, because the click waits in the file dialog until
        ' it is answered.
        AnswerFileDialog(savedFiles(2))
        f.smiSaveCustomizeKFields.PerformClick()

        ' A fresh default list replaces the changed one, so only the load can bring the changes
        ' back.
        mySupportedKFelder = SupportedKFields.GetSupportedKFields()
        AnswerFileDialog(savedFiles(2))
        f.smiLoadCustomizeKFields.PerformClick()
        CollectionAssert.AreEqual(written, KFieldState(mySupportedKFelder))
        ' The loaded texts reach the grid as well: its first row's K2006 cell shows Yes.
        Assert.AreEqual("Yes", f.dgvDimensions.Rows(0).Cells("KField2006").Value)
        CollectionAssert.IsEmpty(boxes.Messages)
    End Sub

    <Test>
    Public Sub TheColourDialogColoursTheRightClickedLaserColumnHeader()
        Dim f As FrmMain = form
        ' The header cell is taken before the click so that its style can be checked afterwards.
        Dim header As DataGridViewColumnHeaderCell = f.dgvLaserFeatures.Columns("F_THICKNESS").HeaderCell
        RightClick(f.dgvLaserFeatures, "F_THICKNESS", -1).Close()
        ' The answer chooses the node whose tooltip is Gold; First fails the test when the dialog
        ' offers no such node.
        WhenOpen("frmColorSelectDialog", Sub(dlg)
                                             Dim tv As TreeView = CType(dlg, frmColorSelectDialog).TV
                                             tv.SelectedNode = tv.Nodes.Cast(Of TreeNode).First(Function(n) n.ToolTipText = "Gold")
                                             CType(dlg, frmColorSelectDialog).Btn_Ok.PerformClick()
                                         End Sub)
        f.smiUseThis_ColorForColumn.PerformClick()
        Assert.AreEqual(Color.Gold, header.Style.BackColor)
        CollectionAssert.IsEmpty(boxes.Messages)
    End Sub

    ''' <summary>
    ''' The saved view is applied in file order, which is right only because the dialog writes the
    ''' columns in ascending display order.
    ''' </summary>
    <Test>
    Public Sub TheSavedViewListsTheColumnsInDisplayOrder()
        Dim f As FrmMain = form
        f.smiCustomizeCurrentView.PerformClick()
        Dim dlg As AnsichtAnpassen = OpenDialog(Of AnsichtAnpassen)()
        ' After Reset all columns are in their first order, and OK saves them.
        dlg.btn_ResetAllColumns.PerformClick()
        dlg.btn_OK.PerformClick()
        Dim saved As oDGVSettings = oDGVSettings.XmlDeserialize(savedFiles(0))
        ' The file has fourteen entries with display indices 0 to 13 in ascending order, named as
        ' the grid's columns are when sorted by display index.
        CollectionAssert.AreEqual(Enumerable.Range(0, 14), saved.Select(Function(c) c.DisplayIndex))
        CollectionAssert.AreEqual(f.dgvDimensions.Columns.Cast(Of DataGridViewColumn).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.Name), saved.Select(Function(c) c.Name))
    End Sub

    ''' <summary>
    ''' Entry i of the file changes entry i of the list only where both have the same name; the codes
    ''' always stay those of the list.
    ''' </summary>
    <Test>
    Public Sub ACustomizationIsAppliedByPositionAndName()
        Dim custom As SupportedKFields = SupportedKFields.GetSupportedKFields()
        ' Reverse(1, 2) swaps entries 1 and 2, so those positions hold other names than in the
        ' default list. The assertions expect the changes to K2434 and K2006 to be dropped, and
        ' the change to K2005, whose position is unchanged, to be kept.
        custom.Reverse(1, 2)
        custom("K2005").KFeldItems(0).KFeldDisplayValue = "Zero"
        custom("K2434").KFeldItems(0).KFeldDisplayValue = "Off"
        custom("K2006").KFeldItems(1).IsKFeldValueUsed = False
        custom.XMLSerialize(savedFiles(2))
        Dim result As SupportedKFields = SupportedKFields.AddKFieldCustomization(savedFiles(2), SupportedKFields.GetSupportedKFields())
        Assert.AreEqual("Zero", result("K2005").KFeldItems(0).KFeldDisplayValue)
        ' Only the text comes from the file; the code stays "0".
        Assert.AreEqual("0", result("K2005").KFeldItems(0).KFeldValue)
        Assert.AreEqual("0", result("K2434").KFeldItems(0).KFeldDisplayValue)
        Assert.IsTrue(result("K2006").KFeldItems(1).IsKFeldValueUsed)
        ' Applying the view settings path, which this test does not write, must leave the default
        ' list as it was.
        CollectionAssert.AreEqual(KFieldState(SupportedKFields.GetSupportedKFields()), KFieldState(SupportedKFields.AddKFieldCustomization(savedFiles(0), SupportedKFields.GetSupportedKFields())))
    End Sub

    <Test>
    Public Sub AKFieldValueInUseCannotBeSwitchedOff()
        Dim f As FrmMain = form
        f.smiCustomizeKFields.PerformClick()
        Dim dlg As KFelderAnpassen = OpenDialog(Of KFelderAnpassen)()
        dlg.ListBox1.SelectedIndex = 0
        ' The private handler is called by reflection with event arguments for the use column,
        ' each row and the proposed value False, as if the user cleared the box.
        Dim iUsed As Integer = dlg.DGV.Columns("IsKFeldValueUsed").Index
        For Each row As Integer In {3, 4}
            Dim e As DataGridViewCellValidatingEventArgs = NewArgs(Of DataGridViewCellValidatingEventArgs)(iUsed, row, False)
            Reach.CallPrivate(dlg, "DGV_CellValidating", dlg.DGV, e)
            ' Only row 4 is refused, because it is the code that LOC1's X axis holds; row 3 is
            ' unused and may be switched off.
            Assert.AreEqual(row = 4, e.Cancel)
        Next
        Assert.AreEqual(1, boxes.Messages.Count)
        StringAssert.StartsWith("You can not disable this K-Field", boxes.Messages(0))
    End Sub
End Class
