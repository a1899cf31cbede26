Namespace FeatureEdit
Partial Class FrmMain
    Inherits System.Windows.Forms.Form


    Friend WithEvents dgvContactFeatures As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ToolStripMain As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonSuchen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonVisible As System.Windows.Forms.ToolStripButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripButtonDockToPCDEditWindow As System.Windows.Forms.ToolStripButton
    Friend WithEvents SPB1 As SPB.SmoothProgressBar
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ChangeFeature_ToolStripDropDownButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents VectorpointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SurfacepointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EdgepointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnglepointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CornerpointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CircleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EllipseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SquareslotToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RoundslotToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotchslotToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PolygonToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CylinderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SphereToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton_Language As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem_En As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_De As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageListFlags As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripMenuItem_Cn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton_Refresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton_AutoScaleSelectedFeature As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvLaserFeatures As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton_AutoScale As System.Windows.Forms.ToolStripButton
    Friend WithEvents dgvDimensions As System.Windows.Forms.DataGridView
    Friend WithEvents FeatureTypeTab As System.Windows.Forms.TabControl
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem_Sp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog

End Class
End Namespace
