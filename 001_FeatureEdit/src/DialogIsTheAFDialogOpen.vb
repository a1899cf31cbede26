' A localized Yes/No confirmation dialog, centered over the main form, whose answer reaches the
' caller through DialogResult Yes or No.
Namespace FeatureEdit
Public Class DialogIsTheAFDialogOpen
    Private Sub Yes_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Yes_Button.Click
        Me.DialogResult = DialogResult.Yes
        Me.Close()
    End Sub
    Private Sub No_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles No_Button.Click
        Me.DialogResult = DialogResult.No
        Me.Close()
    End Sub
    Private Sub DialogIsTheAFDialogOpen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim sSelectedLanguage As String = My.Settings.sSelectedLanguage
            ' Same centering arithmetic as the search dialog: half the width and height difference
            ' is added to the main form's position.
            Me.Left = FrmMain.Left + CInt((FrmMain.Width - Me.Width) / 2)
            Me.Top = FrmMain.Top + CInt((FrmMain.Height - Me.Height) / 2)
            Me.Icon = My.Resources.eventlogWarn
            ' Every visible text is read for the language stored in the settings, so switching
            ' languages needs no designer change.
            Me.Text = res.Read_ResX(sSelectedLanguage, "DialogIsTheAFDialogOpen.Text")
            Me.Yes_Button.Text = res.Read_ResX(sSelectedLanguage, "Yes_Button.Text")
            Me.No_Button.Text = res.Read_ResX(sSelectedLanguage, "No_Button.Text")
            Me.lblIsAFDialogOpen.Text = res.Read_ResX(sSelectedLanguage, "lblIsAFDialogOpen.Text")
        Catch ex As Exception
            GenericExeptionMessage(ex, "DialogIsTheAFDialogOpen_Load")
        End Try

    End Sub
End Class
End Namespace
