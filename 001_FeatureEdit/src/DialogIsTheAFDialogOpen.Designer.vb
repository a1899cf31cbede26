Namespace FeatureEdit
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogIsTheAFDialogOpen
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogIsTheAFDialogOpen))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Yes_Button = New System.Windows.Forms.Button
        Me.No_Button = New System.Windows.Forms.Button
        Me.lblIsAFDialogOpen = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Yes_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.No_Button, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Yes_Button
        '
        resources.ApplyResources(Me.Yes_Button, "Yes_Button")
        Me.Yes_Button.Name = "Yes_Button"
        '
        'No_Button
        '
        resources.ApplyResources(Me.No_Button, "No_Button")
        Me.No_Button.DialogResult = System.Windows.Forms.DialogResult.No
        Me.No_Button.Name = "No_Button"
        '
        'lblIsAFDialogOpen
        '
        resources.ApplyResources(Me.lblIsAFDialogOpen, "lblIsAFDialogOpen")
        Me.lblIsAFDialogOpen.Name = "lblIsAFDialogOpen"
        '
        'DialogIsTheAFDialogOpen
        '
        Me.AcceptButton = Me.Yes_Button
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.CancelButton = Me.No_Button
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.lblIsAFDialogOpen)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.Name = "DialogIsTheAFDialogOpen"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Yes_Button As System.Windows.Forms.Button
    Friend WithEvents No_Button As System.Windows.Forms.Button
    Friend WithEvents lblIsAFDialogOpen As System.Windows.Forms.Label
End Class
End Namespace
