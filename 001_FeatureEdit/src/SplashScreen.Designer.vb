Namespace FeatureEdit
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SplashScreen
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    '' Das Bearbeiten mit dem Code-Editor ist nicht möglich.

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents SPB2 As SPB.SmoothProgressBar

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplashScreen))
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.lblProduct = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.SPB2 = New SPB.SmoothProgressBar
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblVersion = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCopyright
        '
        Me.lblCopyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyright.Location = New System.Drawing.Point(230, 71)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(310, 17)
        Me.lblCopyright.TabIndex = 12
        Me.lblCopyright.Text = "Copyright (c) 2005 - 2011  Example Metrology   All rights reserved"
        '
        'lblProduct
        '
        Me.lblProduct.Font = New System.Drawing.Font("Times New Roman", 18.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct.Location = New System.Drawing.Point(228, 17)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(300, 29)
        Me.lblProduct.TabIndex = 10
        Me.lblProduct.Text = "AFE V42 - Reading ..."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.SPB2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 90)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(516, 13)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'SPB2
        '
        Me.SPB2.BackColor1 = System.Drawing.Color.DodgerBlue
        Me.SPB2.BackColor2 = System.Drawing.SystemColors.Control
        Me.SPB2.BackColorStyle = SPB.SmoothProgressBar.ColorStyle.ColorDependent
        Me.SPB2.BackgroundImage = My.Resources.Resources.Auto_angle_feature
        Me.SPB2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.SPB2.BackSigmaFocus = 75
        Me.SPB2.BackSigmaMode = SPB.SmoothProgressBar.SigmaMode.AtHalfStep
        Me.SPB2.BarColor1 = System.Drawing.Color.Lime
        Me.SPB2.BarColor2 = System.Drawing.Color.DodgerBlue
        Me.SPB2.BarColorStyle = SPB.SmoothProgressBar.ColorStyle.ColorDependent
        Me.SPB2.BarSigmaFocus = 75
        Me.SPB2.BarSigmaMode = SPB.SmoothProgressBar.SigmaMode.AtHalfStep
        Me.SPB2.Location = New System.Drawing.Point(0, 0)
        Me.SPB2.Margin = New System.Windows.Forms.Padding(0)
        Me.SPB2.Name = "SPB2"
        Me.SPB2.Size = New System.Drawing.Size(521, 13)
        Me.SPB2.TabIndex = 15
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(210, 72)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'lblVersion
        '
        Me.lblVersion.Font = New System.Drawing.Font("Times New Roman", 14.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(282, 46)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(149, 19)
        Me.lblVersion.TabIndex = 14
        Me.lblVersion.Text = "Version 1.0"
        '
        'SplashScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(540, 110)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.lblProduct)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "SplashScreen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
