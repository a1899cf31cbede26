' A dialog for choosing which columns of FrmMain.dgvDimensions are shown and in what order, and
' for storing that layout as XML. On load it disables FrmMain. It then fills ListBox2 with the
' visible grid columns and ListBox1 with the hidden ones, both ordered by the
' oDisplayIndexSortierung comparer. The add, remove and move buttons change Visible and
' DisplayIndex on the grid columns directly, so the grid follows the lists as the user works. OK
' reads every grid column back and serializes the layout to a file, while Cancel only closes.
' FrmMain is enabled again in OnClosing and in the Finally blocks of OK and Cancel.
Imports System.IO

Namespace FeatureEdit
Public Class AnsichtAnpassen
    'Referenz auf die Spaltenkollektion
    Dim SortedCols() As DataGridViewColumn = Nothing

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Try
            MyBase.OnLoad(e)

            'Frmheader
            Me.Icon = My.Resources.AnsichtAnpassenIcon
            ' Locks the main form while the dialog is open, and every closing path unlocks it
            ' again.
            FrmMain.Enabled = False

            'Listbox Anzeige festlegen
            Me.ListBox1.DisplayMember = "Name"
            Me.ListBox2.DisplayMember = "Name"

            'From Übersetzen
            LocalizeTheAnsichtAnpassenDialog()

            'Die Spaltensortierung füllen
            FillListBoxWithSortedColumns()

            'Die Basiseinstellungen für die Bedientasten setzen 
            With Me.ListBox2
                ' Preselecting the first item raises ListBox2_SelectedIndexChanged, so the move
                ' buttons start in the right state. An empty list is left with no selection.
                If .Items.Count <> 0 Then
                    .SelectedItem = .Items(0)
                End If
            End With

            With Me.ListBox1
                If .Items.Count <> 0 Then
                    .SelectedItem = .Items(0)
                End If
            End With

        Catch ex As Exception
            ' Every handler here reports errors through GenericExeptionMessage with its own name
            ' and does not rethrow.
            GenericExeptionMessage(ex, "OnLoad")

        End Try
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            MyBase.OnClosing(e)
            ' Re-enabling here also covers closing through the window frame, which bypasses the OK
            ' and Cancel handlers.
            FrmMain.Enabled = True

        Catch ex As Exception
            GenericExeptionMessage(ex, "OnClosing")

        End Try
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        Try
            'Mehrfachauswahl
            If ListBox2.SelectedItems.Count > 1 Then
                ' The move buttons act on one item only, so any multi-selection disables both.
                btn_MoveDown.Enabled = False
                btn_MoveUp.Enabled = False
                Exit Sub
            End If

            'Einfachauswahl, erstes Element oder letztes
            If ListBox2.SelectedItems.Count = 1 And ListBox2.SelectedIndex = 0 Then
                ' With five items, index 0 disables Up and index 4 disables Down, and a middle
                ' index enables both.
                btn_MoveUp.Enabled = False
            Else
                btn_MoveUp.Enabled = True
            End If

            If ListBox2.SelectedItems.Count = 1 And ListBox2.SelectedIndex = ListBox2.Items.Count - 1 Then
                btn_MoveDown.Enabled = False
            Else
                btn_MoveDown.Enabled = True
            End If

        Catch ex As Exception
            GenericExeptionMessage(ex, "ListBox2_SelectedIndexChanged")

        End Try
    End Sub

    Private Sub LocalizeTheAnsichtAnpassenDialog()
        Try
            'Die MSI sichern die benötigten Ressourcen
            Dim sLang As String = My.Settings.sSelectedLanguage

            'Feldansicht anpassen
            Me.Text = res.Read_ResX(sLang, "AnsichtAnpassen.Text")
            ' The colons and arrows are added here rather than taken from the resources. Remove
            ' gets a leading arrow and Add a trailing one.
            lbl_AvailabeFields.Text = res.Read_ResX(sLang, "lbl_AvailabeFields.Text") & ":"
            lbl_ShowThisFieldsInThisOrder.Text = res.Read_ResX(sLang, "lbl_ShowThisFieldsInThisOrder.Text") & ":"
            btn_Remove.Text = "<- " & res.Read_ResX(sLang, "btn_Remove.Text")
            bnt_Add.Text = res.Read_ResX(sLang, "bnt_Add.Text") & " ->"
            btn_MoveUp.Text = res.Read_ResX(sLang, "btn_MoveUp.Text")
            btn_MoveDown.Text = res.Read_ResX(sLang, "btn_MoveDown.Text")
            btn_ResetAllColumns.Text = res.Read_ResX(sLang, "btn_ResetAllColumns.Text")
            btn_Cancel.Text = res.Read_ResX(sLang, "btn_Cancel.Text")
            btn_OK.Text = res.Read_ResX(sLang, "btn_OK.Text")

        Catch ex As Exception
            GenericExeptionMessage(ex, "LocalizeTheAnsichtAnpassenDialog")

        End Try
    End Sub

    Private Sub FillListBoxWithSortedColumns()
        Try
            Dim i As Integer = 0

            For Each col As DataGridViewColumn In FrmMain.dgvDimensions.Columns
                ' The array grows by one element per grid column. With no columns it stays
                ' Nothing, Array.Sort throws ArgumentNullException, and the Catch reports it.
                Array.Resize(SortedCols, i + 1)
                SortedCols(i) = col
                i += 1
            Next
            Array.Sort(SortedCols, New oDisplayIndexSortierung)

            For Each col As DataGridViewColumn In SortedCols
                If Not FrmMain.dgvDimensions.Columns(col.Name) Is Nothing Then
                    ' Each KField column is left out of both lists when its myKFields default is
                    ' Nothing. WasKFieldModified is left out only when all three defaults are
                    ' Nothing. Left-out columns are still written by OK, because OK reads the grid
                    ' rather than the lists.
                    If myKFields.sDefaultKField2005 Is Nothing And col.Name = "KField2005" Then Continue For
                    If myKFields.sDefaultKField2006 Is Nothing And col.Name = "KField2006" Then Continue For
                    If myKFields.sDefaultKField2434 Is Nothing And col.Name = "KField2434" Then Continue For
                    If myKFields.sDefaultKField2005 Is Nothing And myKFields.sDefaultKField2006 Is Nothing And myKFields.sDefaultKField2434 Is Nothing And col.Name = "WasKFieldModified" Then Continue For

                    ' Visible columns go to ListBox2, the shown fields in order, and hidden ones
                    ' go to ListBox1, the available fields.
                    If col.Visible = True Then
                        Me.ListBox2.Items.Add(col)
                    Else
                        Me.ListBox1.Items.Add(col)
                    End If
                End If
            Next

        Catch ex As Exception
            GenericExeptionMessage(ex, "FillListBoxWithSortedColumns")

        End Try
    End Sub

    ''' <summary>
    ''' Closes without writing the settings file. Visible and DisplayIndex changes already made on
    ''' the grid by the other buttons stay in effect.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Cancel.Click
        Try
            'Dialog ausblenden und keine Einstellungen in die Registry speichern
            'Raus hier
            Me.Close()

        Catch ex As Exception
            GenericExeptionMessage(ex, "Btn_Cancel_Click")

        Finally
            'Das geht IMMER, auch im Fehlerfall!
            FrmMain.Enabled = True
        End Try
    End Sub

    Private Sub bnt_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_OK.Click
        Try
            'Die aktuelle Ansicht in ein oDGVSettings Objekt laden
            Dim i As Integer = 0

            'Referenz auf die Spaltenkollektion
            For Each col As DataGridViewColumn In FrmMain.dgvDimensions.Columns
                Array.Resize(SortedCols, i + 1)
                SortedCols(i) = col
                i += 1
            Next
            Array.Sort(SortedCols, New oDisplayIndexSortierung)

            'Das Datagridview einlesen
            Dim mySortedDGV As New oDGVSettings

            ' Every grid column, hidden ones included, becomes one oOneColumn holding its Name,
            ' Visible flag and DisplayIndex.
            For Each Col As DataGridViewColumn In SortedCols
                Dim myitem As New oOneColumn()

                myitem.Name = Col.Name
                myitem.Visible = Col.Visible
                myitem.DisplayIndex = Col.DisplayIndex

                mySortedDGV.Add(myitem)
            Next

            'Hier jetzt die "CompanyName" und das Installverzeichnis auslesen
            Dim sCompanyName As String = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\SOLLETIX\Utilities\AutoFeatureEdit\Install", "InstallDir", Nothing))
            Dim sAppFolder As String = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\SOLLETIX\Utilities\AutoFeatureEdit\Install", "SettingsDir", Nothing))
            Dim sMySettingsPath As String = sCompanyName & "\" & sAppFolder
            Dim dir As New DirectoryInfo(sMySettingsPath)
            If sAppFolder Is Nothing OrElse Not dir.Exists Then
                sMySettingsPath = System.Windows.Forms.Application.StartupPath
            End If

            'Das Datagridview einlesen
            Dim sFileName = sMySettingsPath & "\" & My.Settings.sDGVDimensionSettings
            'Es kommt noch die Bedingung hinzu das ein evt. "LocalAppData" Pfad bereinigt wird
            sFileName = sFileName.Substring(0, 1) & sFileName.Substring(1).Replace("\\", "\")

            ' The line above collapses doubled backslashes after the first character and keeps
            ' that first character. So "C:\\Data\\x.xml" becomes "C:\Data\x.xml", and a leading
            ' "\\" network prefix survives.
            Dim file As New FileInfo(sFileName)
            If Not file Is Nothing Then
                'Die aktuellen Spalteneinstellung speichern 
                mySortedDGV.XMLSerialize(file.FullName)
            End If

            'Und Tschüß
            Me.Close()

        Catch ex As Exception
            GenericExeptionMessage(ex, "bnt_OK_Click")

        Finally
            'Das geht IMMER, auch im Fehlerfall!
            FrmMain.Enabled = True
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Remove.Click
        Try
            'Entfernt die Items aus der ListBox2 und setzt die Properties entsprechend für das DataSet 
            Me.ListBox1.BeginUpdate()
            ' BeginUpdate and EndUpdate on both lists suppress repainting while several items
            ' move.
            Me.ListBox2.BeginUpdate()

            ' Each pass moves the first selected item, and removing it also drops it from
            ' SelectedItems, so the loop ends when none is selected. Moved items are appended to
            ' ListBox1 unsorted and hidden in the grid at once.
            While Me.ListBox2.SelectedItems.Count > 0
                Dim col As DataGridViewColumn = Me.ListBox2.SelectedItems(0)
                Me.ListBox2.Items.Remove(col)
                Me.ListBox1.Items.Add(col)
                FrmMain.dgvDimensions.Columns(col.Name).Visible = False
            End While

            Me.ListBox1.EndUpdate()
            Me.ListBox2.EndUpdate()

        Catch ex As Exception
            GenericExeptionMessage(ex, "btnRemove_Click")

        End Try

    End Sub

    Private Sub bntAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bnt_Add.Click
        Try
            'Fügt die Items aus der ListBox1 und setzt die Properties entsprechend für das DataSet 
            Me.ListBox1.BeginUpdate()
            Me.ListBox2.BeginUpdate()

            While Me.ListBox1.SelectedItems.Count > 0
                'Item aus der ListBox entfernen und in das DGV aufnehmen
                Dim col As DataGridViewColumn = Me.ListBox1.SelectedItems(0)
                Me.ListBox1.Items.Remove(col)
                Me.ListBox2.Items.Add(col)
                FrmMain.dgvDimensions.Columns(col.Name).Visible = True

                'Jedes mal die sortierte Liste aus der ListBox nach SortedColumns schreiben
                Dim SortedCols() As DataGridViewColumn = Nothing
                ' This local array shadows the field. ListBox2 is rebuilt after each added item,
                ' so the new column lands in comparer order among the shown ones rather than at
                ' the end.
                Dim i As Integer = 0
                For Each col2 As DataGridViewColumn In Me.ListBox2.Items
                    Array.Resize(SortedCols, i + 1)
                    SortedCols(i) = col2
                    i += 1
                Next
                Array.Sort(SortedCols, New oDisplayIndexSortierung)
                'Die ListBox2 aktualisieren
                Me.ListBox2.Items.Clear()
                Me.ListBox2.Items.AddRange(SortedCols)
            End While

            Me.ListBox1.EndUpdate()
            Me.ListBox2.EndUpdate()

        Catch ex As Exception
            GenericExeptionMessage(ex, "bntAdd_Click")

        End Try
    End Sub

    Private Sub btn_Up_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_MoveUp.Click
        Try
            'Items in der Liste hochwandern
            With Me.ListBox2
                ' DirectCast yields Nothing when no item is selected, and then the button does
                ' nothing.
                Dim ItemToMove As DataGridViewColumn = DirectCast(.SelectedItem, DataGridViewColumn)
                If Not ItemToMove Is Nothing Then
                    Dim newIndex As Integer = .Items.IndexOf(ItemToMove)
                    ' Index 0 is already at the top, so nothing moves.
                    If newIndex <> 0 Then
                        .Items.RemoveAt(newIndex)
                        newIndex -= 1
                        .Items.Insert(newIndex, ItemToMove)
                        ' Reselecting the item raises SelectedIndexChanged, which updates the
                        ' enabled state of Up and Down.
                        .SelectedIndex = newIndex
                        ' Example: shown columns A, B and C sit at DisplayIndex 0, 1 and 2. Moving
                        ' C up gives the list A, C, B, and C takes A's index plus one, which is 1,
                        ' so the grid shifts B to 2. An item reaching the top gets DisplayIndex 0.
                        If .SelectedIndex > 0 Then
                            Dim ColumnAbove = DirectCast(.Items(.SelectedIndex - 1), DataGridViewColumn)
                            Dim iTempIndex = FrmMain.dgvDimensions.Columns(ColumnAbove.Name).DisplayIndex
                            FrmMain.dgvDimensions.Columns(ItemToMove.Name).DisplayIndex = iTempIndex + 1
                        Else
                            FrmMain.dgvDimensions.Columns(ItemToMove.Name).DisplayIndex = 0
                        End If
                    End If
                End If
            End With

        Catch ex As Exception
            GenericExeptionMessage(ex, "btn_Up_Click")

        End Try
    End Sub

    Private Sub btn_Down_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_MoveDown.Click
        Try
            'Items in der Liste runterwandern
            With Me.ListBox2
                Dim ItemToMove As DataGridViewColumn = DirectCast(.SelectedItem, DataGridViewColumn)
                If Not ItemToMove Is Nothing Then
                    Dim newIndex As Integer = .Items.IndexOf(ItemToMove)
                    ' The last item cannot move further down.
                    If newIndex < .Items.Count - 1 Then
                        .Items.RemoveAt(newIndex)
                        newIndex += 1
                        .Items.Insert(newIndex, ItemToMove)
                        .SelectedIndex = newIndex
                        'NewIndex wird hochgesetzt
                        If .SelectedIndex > 0 Then
                            ' Here the moved column takes the index of the column above it without
                            ' adding one. With A, B and C at 0, 1 and 2, moving A down gives B, A,
                            ' C. A is set to B's index 1, and the grid shifts B back to 0.
                            Dim ColumnAbove = DirectCast(.Items(.SelectedIndex - 1), DataGridViewColumn)
                            Dim iTempIndex = FrmMain.dgvDimensions.Columns(ColumnAbove.Name).DisplayIndex
                            FrmMain.dgvDimensions.Columns(ItemToMove.Name).DisplayIndex = iTempIndex
                        Else
                            FrmMain.dgvDimensions.Columns(ItemToMove.Name).DisplayIndex = 0
                        End If
                    End If
                End If
            End With

        Catch ex As Exception
            GenericExeptionMessage(ex, "btn_Down_Click")

        End Try
    End Sub

    ''' <summary>
    ''' Clears both lists and calls oDGVSettings.ResetDimensionDGV. It then refills and preselects
    ''' the lists as OnLoad does, using the grid's columns as they stand afterwards.
    ''' </summary>
    Private Sub btn_ResetAllColumns_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_ResetAllColumns.Click
        Try
            'Alles weg
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()

            'Listbox Anzeige festlegen
            Me.ListBox1.DisplayMember = "Name"
            ' The display members are set again so the refilled lists show column names.
            Me.ListBox2.DisplayMember = "Name"

            'Datei löschen
            oDGVSettings.ResetDimensionDGV()

            'Die Spaltensortierung füllen
            FillListBoxWithSortedColumns()

            'Die Basiseinstellungen übernehmen
            With Me.ListBox2
                If .Items.Count <> 0 Then
                    .SelectedItem = .Items(0)
                End If
            End With

            With Me.ListBox1
                If .Items.Count <> 0 Then
                    .SelectedItem = .Items(0)
                End If
            End With

        Catch ex As Exception
            GenericExeptionMessage(ex, "btn_ResetAllColumns_Click")

        End Try
    End Sub
End Class
End Namespace
