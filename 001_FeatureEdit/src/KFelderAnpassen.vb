' The dialog edits the K-field definitions held in the shared mySupportedKFelder object: a list
' box shows the fields, and a grid shows the values of the field selected in the list. On load it
' disables the main form, builds the grid columns, binds list and grid to one binding source and
' keeps a deep clone of the data as an undo copy. Cancel puts that clone back; OK writes the data
' to an XML file and rebuilds the main form's tabs and dimensions grid. Closing re-enables the
' main form, and the cell validator refuses to untick a value that the main form's dimensions grid
' still shows.
Imports System.ComponentModel
Imports System.IO
Namespace FeatureEdit
Public Class KFelderAnpassen
    ''' <summary>
    ''' Snapshot of the K-field data as it was when the dialog opened, used by Cancel to undo every
    ''' edit made in the grid.
    ''' </summary>
    Private locPrevKFelder As New SupportedKFields
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            MyBase.OnLoad(e)
            Me.Icon = My.Resources.KFelderAnpassenIcon
            ' Disabling the main form makes the dialog act as modal; OnClosing re-enables it,
            ' whichever button closed the dialog.
            FrmMain.Enabled = False

            Me.LocalizeTheKFelderAnpassenDialog()
            ' The columns are built before the data source is set, so the named columns exist when
            ' rows arrive.
            Me.InitializeTheDGV()
            Me.bindingSource1.DataSource = mySupportedKFelder
            Me.DGV.DataSource = Me.bindingSource1
            ' Both controls share bindingSource1, so the item selected in ListBox1 becomes the
            ' binding source's current item, and the grid shows that item's KFeldItems list
            ' through this DataMember.
            Me.DGV.DataMember = "KFeldItems"

            Me.ListBox1.DataSource = Me.bindingSource1
            ListBox1.DisplayMember = "KFeldname"

            ' The clone is deep, so grid edits that change mySupportedKFelder leave this copy
            ' unchanged.
            locPrevKFelder = CType(ADObjectCloner.DeepClone(mySupportedKFelder), SupportedKFields)
        Catch ex As Exception
            GenericExeptionMessage(ex, "OnLoad")
        End Try
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            MyBase.OnClosing(e)
            FrmMain.Enabled = True
        Catch ex As Exception
            GenericExeptionMessage(ex, "OnClosing")
        End Try
    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Try
            mySupportedKFelder.Clear()
            ' The shared variable gets a fresh clone of the snapshot rather than the snapshot
            ' itself, so later edits cannot reach locPrevKFelder. The old object is emptied first
            ' by Clear.
            mySupportedKFelder = CType(ADObjectCloner.DeepClone(locPrevKFelder), SupportedKFields)
            ' Rebinding is needed because the binding source still points at the old, now empty
            ' object.
            Me.bindingSource1.DataSource = mySupportedKFelder
            Me.DGV.DataSource = Me.bindingSource1

        Catch ex As Exception
            GenericExeptionMessage(ex, "btn_Cancel_Click")
        End Try
        ' Close sits outside the Try, so the dialog closes even when restoring failed.
        Me.Close()
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        Try

            Dim di As DirectoryInfo
            'first try to read the settings folder from the registry
            Dim installDir As String = CStr(My.Computer.Registry.GetValue _
                    ("HKEY_CURRENT_USER\SOFTWARE\SOLLETIX\Utilities\AutoFeatureEdit\Install", "InstallDir", Nothing))
            ' Both values are read from the same registry key and joined; a missing InstallDir
            ' turns into an empty string in the concatenation.
            Dim settingsFolder As String = CStr(My.Computer.Registry.GetValue _
                    ("HKEY_CURRENT_USER\SOFTWARE\SOLLETIX\Utilities\AutoFeatureEdit\Install", "SettingsDir", Nothing))
            Dim completeSettingsFolderName As String = installDir + "\" + settingsFolder

            Dim mydocs As String = completeSettingsFolderName

            ' check if the folder exists. If Not use the startupFolder; without a settings folder
            ' value the path is the root, which exists
            di = New DirectoryInfo(mydocs)
            ' Falls back to the program's startup folder when the SettingsDir value is missing or
            ' the joined folder does not exist.
            If settingsFolder Is Nothing OrElse Not di.Exists Then
                mydocs = System.Windows.Forms.Application.StartupPath
            End If

            ' Write text to the file.
            Dim oFullPathToProgramConfigFile As String = mydocs + "\" + My.Settings.sKFieldCustomization
            ' Collapses a doubled separator when a part already ends or starts with one, e.g.
            ' "C:\App\" + "\" + "k.xml" gives "C:\App\\k.xml", which becomes "C:\App\k.xml". The first
            ' character is kept, so a network path keeps its leading "\\".
            oFullPathToProgramConfigFile = oFullPathToProgramConfigFile.Substring(0, 1) & oFullPathToProgramConfigFile.Substring(1).Replace("\\", "\")

            ' Saves the edited K-field set to the file; a failure skips the main form refresh and
            ' leaves the dialog open.
            mySupportedKFelder.XMLSerialize(oFullPathToProgramConfigFile)

            'now update the dgv and dgvDimensions in mainform
            Me.Cursor = Cursors.WaitCursor
            ' The main form is refreshed only if it currently shows feature tabs. The selected tab
            ' index is remembered, all tabs are rebuilt from the active part program, and the
            ' index is restored only if it is still valid. For example, index 3 is dropped when
            ' only three tabs (0 to 2) come back.
            If FrmMain.FeatureTypeTab.TabPages.Count <> 0 Then
                Dim index As Integer = FrmMain.FeatureTypeTab.SelectedIndex
                FrmMain.FeatureTypeTab.TabPages.Clear()

                Call FrmMain.ReadTheCommandsFromTheActivePartProgramm()
                Call FrmMain.FillTheDimensionsDataGridViewWithPCDDimensions()
                If index < FrmMain.FeatureTypeTab.TabPages.Count Then
                    FrmMain.FeatureTypeTab.SelectedIndex = index
                End If
            End If

            ' Close is reached only on success, so an error during saving or refreshing keeps the
            ' dialog open.
            Me.Close()
        Catch ex As Exception
            GenericExeptionMessage(ex, "btn_OK_Click")
        End Try
    End Sub

    Private Sub LocalizeTheKFelderAnpassenDialog()
        Try
            Dim UsedLanguage As String = My.Settings.sSelectedLanguage
            ' The title uses the key "AnsichtAnpassen.Text", and the two labels get a colon
            ' appended after lookup in the language chosen in the settings.
            Me.Text = res.Read_ResX(UsedLanguage, "AnsichtAnpassen.Text")

            Me.lbl_AvailableKFields.Text = res.Read_ResX(UsedLanguage, "lbl_AvailableKFields.Text") + ":"
            Me.lbl_CustomizeKFieldDisplayValue.Text = res.Read_ResX(UsedLanguage, "lbl_CustomizeKFieldDisplayValue.text") + ":"

            Me.btn_Cancel.Text = res.Read_ResX(UsedLanguage, "btn_Cancel.Text")
            Me.btn_OK.Text = res.Read_ResX(UsedLanguage, "btn_OK.Text")
        Catch ex As Exception
            GenericExeptionMessage(ex, "LocalizeTheKFelderAnpassenDialog")
        End Try
    End Sub

    ''' <summary>
    ''' Rows cannot be added or deleted, so the user can only change the existing values. The three
    ''' columns are tied by DataPropertyName to the properties of the bound K-field items.
    ''' </summary>
    Public Sub InitializeTheDGV()
        Try
            With Me.DGV
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
            End With

            ' IsKFeldValueUsed column
            Dim Column As New DataGridViewCheckBoxColumn
            Me.DGV.Columns.Add(Column)

            With Column
                .Name = "IsKFeldValueUsed"
                .HeaderText = "Used"
                .DataPropertyName = "IsKFeldValueUsed"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With

            ' KFeldValues-Spalte
            Dim ColumnKFeldValues As New DataGridViewTextBoxColumn
            Me.DGV.Columns.Add(ColumnKFeldValues)
            With ColumnKFeldValues
                .Name = "KFeldValue"
                .HeaderText = "Value"
                .DataPropertyName = "KFeldValue"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With

            ' KFeldDisplayValues-Spalte
            Dim ColumnKFeldDisplayValues As New DataGridViewTextBoxColumn
            Me.DGV.Columns.Add(ColumnKFeldDisplayValues)
            With ColumnKFeldDisplayValues
                .Name = "KFeldDisplayValue"
                .HeaderText = "Display Value"
                .DataPropertyName = "KFeldDisplayValue"
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End With
            ' The grid has no data yet at this point, so the columns are sized to their headers.
            DGV.AutoResizeColumns()
        Catch ex As Exception
            GenericExeptionMessage(ex, "InitializeTheDGV")
        End Try
    End Sub


    ''' <summary>
    ''' Only edits in the IsKFeldValueUsed column are checked; all other cells pass unchanged.
    ''' </summary>
    Private Sub DGV_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DGV.CellValidating
        Try
            Dim columnName As String = Me.DGV.Columns(e.ColumnIndex).Name

            ' Confirm that the cell is in the IsKFeldValueUsed column
            If columnName = "IsKFeldValueUsed" Then
                Dim newBoolean As Boolean
                ' Reject the value if it is not a Boolean value.
                If Not Boolean.TryParse(e.FormattedValue.ToString(), newBoolean) Then
                    e.Cancel = True
                Else
                    ' first reset the errortext
                    If newBoolean = True Then
                        DGV.Rows(e.RowIndex).Cells("KFeldDisplayValue").ErrorText = ""
                        DGV.Rows(e.RowIndex).ErrorText = ""
                    Else
                        ' now check all rows if the current kfield value is used in
                        ' the part program
                        Dim ErrorText As String = "You currently can not disable this K-Field value because it is " & _
                        "used by the active part program. You have to remove the K-Field value " & _
                        "in the part program to be able to turn it off."
                        ' With no field selected in the list, the untick is accepted without any
                        ' check.
                        If Me.ListBox1.SelectedItem IsNot Nothing Then
                            Dim SelectedKFeld As OneSupportedKField = CType(Me.ListBox1.SelectedItem, OneSupportedKField)

                            Dim locKFeldNameWindow As String = Nothing
                            Dim locKFeldNameDGV As String = Nothing

                            ' Maps the selected field's name to the matching column name in the
                            ' main form's dimensions grid; only these three names are mapped.
                            Select Case SelectedKFeld.KFeldname
                                Case "K2005"
                                    locKFeldNameWindow = "KField2005"
                                Case "K2006"
                                    locKFeldNameWindow = "KField2006"
                                Case "K2434"
                                    locKFeldNameWindow = "KField2434"
                            End Select

                            ' now look if such a kfield value is used in the PP
                            For Each dgvRow As DataGridViewRow In FrmMain.dgvDimensions.Rows
                                locKFeldNameDGV = dgvRow.Cells(locKFeldNameWindow).FormattedValue.ToString
                                Dim locDisplayName As String = Me.DGV.Rows(e.RowIndex).Cells("KFeldDisplayValue").FormattedValue.ToString
                                If locKFeldNameDGV = locDisplayName Then
                                    Me.DGV.Rows(e.RowIndex).Cells("KFeldDisplayValue").ErrorText = "Value is in use"
                                    Me.DGV.Rows(e.RowIndex).ErrorText = "sError"
                                    MessageBox.Show(ErrorText, "You can not disable this K-Field", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    e.Cancel = True
                                    Exit Sub
                                End If
                            Next

                        End If

                    End If

                End If
            End If

        Catch ex As Exception
            ' An exception leaves e.Cancel unchanged, so the edit is accepted after the error is
            ' reported.
            GenericExeptionMessage(ex, "DGV_CellValidating")
        End Try
    End Sub

End Class
End Namespace
