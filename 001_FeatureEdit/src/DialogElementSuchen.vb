' A search dialog that selects the rows of the main form's active grid whose value in one column
' matches a user-entered Like pattern. The search column is chosen by which grid sits on the
' selected tab ("FeatureName" or "DimensionName"), unless a column was handed to the constructor,
' which then wins. Load centers the dialog over the main form and builds localized texts around
' the column header, and FormClosing re-enables the main form.
Namespace FeatureEdit
Public Class DialogElementSuchen
    ''' <summary>
    ''' Column handed in by the caller; Nothing means the tab-based default column and the generic
    ''' "Name" label are used.
    ''' </summary>
    Dim curSelectedColumn As DataGridViewColumn = Nothing
    Public Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub
    Public Sub New(ByVal Col As DataGridViewColumn)
        InitializeComponent()
        curSelectedColumn = Col
    End Sub
#Region "OK button"
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            Dim SearchPattern As String = txtSuchenNach.Text
            'Select the matching elements
            'Get the current selected datagridview  and col 
            If String.IsNullOrEmpty(SearchPattern) Then Exit Sub
            Dim CurActiveDgv As DataGridView = Nothing
            Dim CurActiveTab As TabPage = FrmMain.FeatureTypeTab.SelectedTab
            Dim CurSearchCol As String = Nothing
            If CurActiveTab.Contains(FrmMain.dgvContactFeatures) Then
                CurActiveDgv = FrmMain.dgvContactFeatures
                CurSearchCol = "FeatureName"
            ElseIf CurActiveTab.Contains(FrmMain.dgvLaserFeatures) Then
                CurActiveDgv = FrmMain.dgvLaserFeatures
                CurSearchCol = "FeatureName"
            ElseIf CurActiveTab.Contains(FrmMain.dgvDimensions) Then
                CurActiveDgv = FrmMain.dgvDimensions
                CurSearchCol = "DimensionName"
            End If
            ' The passed column's Name overrides the tab default, so it must also exist in
            ' whichever grid is active.
            If curSelectedColumn IsNot Nothing Then
                CurSearchCol = curSelectedColumn.Name
            End If
            Dim bFirstMatchScrolled As Boolean = False
            Dim iRow As Integer
            ' Every row gets Selected set to True or False, so the previous selection is fully
            ' replaced rather than added to.
            For iRow = 0 To CurActiveDgv.Rows.Count - 1
                ' Like uses VB wildcards (* ? # [ ]), and case handling follows the project's
                ' Option Compare setting; e.g. "Bore*" matches "Bore12" but not "xBore".
                If CurActiveDgv.Rows(iRow).Cells(CurSearchCol).Value.ToString() Like SearchPattern Then
                    CurActiveDgv.Rows(iRow).Selected = True
                    'Finde immer den ersten sichtbaren Eintrag
                    If bFirstMatchScrolled = False Then
                        ' Only the first match is scrolled to the top, so later matches do not
                        ' keep moving the view.
                        CurActiveDgv.FirstDisplayedScrollingRowIndex = iRow
                        bFirstMatchScrolled = True
                    End If
                Else
                    CurActiveDgv.Rows(iRow).Selected = False
                End If
            Next iRow
            ' OK is returned only after the whole grid has been processed.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            GenericExeptionMessage(ex, "OK_Button_Click")
        End Try
    End Sub
#End Region

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        Catch ex As Exception
            GenericExeptionMessage(ex, "Cancel_Button_Click")
        End Try
    End Sub
    Private Sub DialogElementSuchen_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Runs on every close path, including the title bar button, so the main form is
            ' re-enabled even after Cancel or an aborted search.
            FrmMain.Enabled = True
        Catch ex As Exception
            GenericExeptionMessage(ex, "DialogElementSuchen_FormClosing")
        End Try
    End Sub
    Private Sub DialogElementSuchen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim SearchColText As String = Nothing
            If curSelectedColumn Is Nothing Then
                SearchColText = "Name"
            Else
                SearchColText = curSelectedColumn.HeaderText
            End If
            Dim sSelectedLanguage As String = My.Settings.sSelectedLanguage
            ' Centers over the main form; e.g. FrmMain.Left 100, Width 800, dialog Width 300 gives
            ' Left = 100 + 250 = 350.
            Me.Left = FrmMain.Left + CInt((FrmMain.Width - Me.Width) / 2)
            Me.Top = FrmMain.Top + CInt((FrmMain.Height - Me.Height) / 2)
            Me.Icon = My.Resources.Search
            ' The title and label take their wording from the selected language's resources,
            ' followed by the column header text or "Name".
            Me.Text = res.Read_ResX(sSelectedLanguage, "lblSearchFor.Text") & " " & SearchColText
            Me.OK_Button.Text = res.Read_ResX(sSelectedLanguage, "OK_Button.Text")
            Me.Cancel_Button.Text = res.Read_ResX(sSelectedLanguage, "Cancel_Button.Text")
            Me.lblSearchFor.Text = res.Read_ResX(sSelectedLanguage, "lblSearchFor.Text") & " " & SearchColText & " " & res.Read_ResX(sSelectedLanguage, "like") & ":"
        Catch ex As Exception
            GenericExeptionMessage(ex, "DialogElementSuchen_Load")
        End Try
    End Sub
End Class
End Namespace
