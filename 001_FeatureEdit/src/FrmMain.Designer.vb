Namespace FeatureEdit
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.dgvContactFeatures = New System.Windows.Forms.DataGridView
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.FeatureTypeTab = New System.Windows.Forms.TabControl
        Me.dgvLaserFeatures = New System.Windows.Forms.DataGridView
        Me.dgvDimensions = New System.Windows.Forms.DataGridView
        Me.SPB1 = New SPB.SmoothProgressBar
        Me.ToolStripMain = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonRefresh = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonSuchen = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonVisible = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonDockToPCDEditWindow = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton_AutoScaleSelectedFeature = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton_AutoScale = New System.Windows.Forms.ToolStripButton
        Me.ToolStripDropDownButton_Language = New System.Windows.Forms.ToolStripDropDownButton
        Me.ToolStripMenuItem_En = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_De = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Cn = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem_Sp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton_Refresh = New System.Windows.Forms.ToolStripButton
        Me.ChangeFeature_ToolStripDropDownButton = New System.Windows.Forms.ToolStripDropDownButton
        Me.VectorpointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SurfacepointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EdgepointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AnglepointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CornerpointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CircleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EllipseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SquareslotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RoundslotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NotchslotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PolygonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CylinderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SphereToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.ImageListFlags = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        CType(Me.dgvContactFeatures, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        CType(Me.dgvLaserFeatures, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDimensions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStripMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvContactFeatures
        '
        Me.dgvContactFeatures.AllowUserToAddRows = False
        Me.dgvContactFeatures.AllowUserToDeleteRows = False
        Me.dgvContactFeatures.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvContactFeatures.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvContactFeatures.Location = New System.Drawing.Point(45, 64)
        Me.dgvContactFeatures.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvContactFeatures.Name = "dgvContactFeatures"
        Me.dgvContactFeatures.RowHeadersVisible = False
        Me.dgvContactFeatures.RowTemplate.Height = 24
        Me.dgvContactFeatures.Size = New System.Drawing.Size(93, 85)
        Me.dgvContactFeatures.TabIndex = 2
        Me.dgvContactFeatures.Visible = False
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.BottomToolStripPanelVisible = False
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.FeatureTypeTab)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.dgvContactFeatures)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.dgvLaserFeatures)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.dgvDimensions)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SPB1)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.ToolStripMain)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(266, 321)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.RightToolStripPanelVisible = False
        Me.ToolStripContainer1.Size = New System.Drawing.Size(266, 346)
        Me.ToolStripContainer1.TabIndex = 8
        Me.ToolStripContainer1.Text = "ToolStripContainer2"
        '
        'FeatureTypeTab
        '
        Me.FeatureTypeTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FeatureTypeTab.Location = New System.Drawing.Point(0, 25)
        Me.FeatureTypeTab.Multiline = True
        Me.FeatureTypeTab.Name = "FeatureTypeTab"
        Me.FeatureTypeTab.SelectedIndex = 0
        Me.FeatureTypeTab.Size = New System.Drawing.Size(266, 282)
        Me.FeatureTypeTab.TabIndex = 4
        '
        'dgvLaserFeatures
        '
        Me.dgvLaserFeatures.AllowUserToAddRows = False
        Me.dgvLaserFeatures.AllowUserToDeleteRows = False
        Me.dgvLaserFeatures.AllowUserToResizeRows = False
        Me.dgvLaserFeatures.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvLaserFeatures.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvLaserFeatures.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLaserFeatures.Location = New System.Drawing.Point(89, 78)
        Me.dgvLaserFeatures.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvLaserFeatures.Name = "dgvLaserFeatures"
        Me.dgvLaserFeatures.RowHeadersVisible = False
        Me.dgvLaserFeatures.RowTemplate.Height = 24
        Me.dgvLaserFeatures.Size = New System.Drawing.Size(80, 71)
        Me.dgvLaserFeatures.TabIndex = 3
        Me.dgvLaserFeatures.Visible = False
        '
        'dgvDimensions
        '
        Me.dgvDimensions.AllowUserToAddRows = False
        Me.dgvDimensions.AllowUserToDeleteRows = False
        Me.dgvDimensions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvDimensions.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvDimensions.Location = New System.Drawing.Point(0, 25)
        Me.dgvDimensions.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvDimensions.Name = "dgvDimensions"
        Me.dgvDimensions.RowHeadersVisible = False
        Me.dgvDimensions.RowTemplate.Height = 24
        Me.dgvDimensions.Size = New System.Drawing.Size(45, 50)
        Me.dgvDimensions.TabIndex = 5
        '
        'SPB1
        '
        Me.SPB1.BackColor1 = System.Drawing.Color.DodgerBlue
        Me.SPB1.BackColor2 = System.Drawing.SystemColors.Control
        Me.SPB1.BackColorStyle = SPB.SmoothProgressBar.ColorStyle.Solid
        Me.SPB1.BackSigmaMode = SPB.SmoothProgressBar.SigmaMode.Logarithmic
        Me.SPB1.BackSigmaScale = 60
        Me.SPB1.BarColor1 = System.Drawing.Color.Lime
        Me.SPB1.BarColor2 = System.Drawing.Color.DodgerBlue
        Me.SPB1.BarColorStyle = SPB.SmoothProgressBar.ColorStyle.Solid
        Me.SPB1.BarSigmaMode = SPB.SmoothProgressBar.SigmaMode.Logarithmic
        Me.SPB1.BarSigmaScale = 60
        Me.SPB1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SPB1.Location = New System.Drawing.Point(0, 307)
        Me.SPB1.Name = "SPB1"
        Me.SPB1.Size = New System.Drawing.Size(266, 14)
        Me.SPB1.TabIndex = 3
        '
        'ToolStripMain
        '
        Me.ToolStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonRefresh, Me.ToolStripButtonSuchen, Me.ToolStripSeparator1, Me.ToolStripButtonVisible, Me.ToolStripButtonDockToPCDEditWindow, Me.ToolStripSeparator2, Me.ToolStripButton_AutoScaleSelectedFeature, Me.ToolStripButton_AutoScale, Me.ToolStripDropDownButton_Language, Me.ToolStripSeparator3})
        Me.ToolStripMain.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripMain.Name = "ToolStripMain"
        Me.ToolStripMain.Size = New System.Drawing.Size(266, 25)
        Me.ToolStripMain.Stretch = True
        Me.ToolStripMain.TabIndex = 0
        '
        'ToolStripButtonRefresh
        '
        Me.ToolStripButtonRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRefresh.Image = CType(resources.GetObject("ToolStripButtonRefresh.Image"), System.Drawing.Image)
        Me.ToolStripButtonRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRefresh.Name = "ToolStripButtonRefresh"
        Me.ToolStripButtonRefresh.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonRefresh.Text = "ToolStripButton"
        Me.ToolStripButtonRefresh.ToolTipText = "Refresh the feature list"
        '
        'ToolStripButtonSuchen
        '
        Me.ToolStripButtonSuchen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSuchen.Image = CType(resources.GetObject("ToolStripButtonSuchen.Image"), System.Drawing.Image)
        Me.ToolStripButtonSuchen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSuchen.Name = "ToolStripButtonSuchen"
        Me.ToolStripButtonSuchen.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonSuchen.Text = "ToolStripButton1"
        Me.ToolStripButtonSuchen.ToolTipText = "Search features by name"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonVisible
        '
        Me.ToolStripButtonVisible.Checked = My.MySettings.Default.bVisibleImport
        Me.ToolStripButtonVisible.CheckOnClick = True
        Me.ToolStripButtonVisible.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonVisible.Image = CType(resources.GetObject("ToolStripButtonVisible.Image"), System.Drawing.Image)
        Me.ToolStripButtonVisible.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonVisible.Name = "ToolStripButtonVisible"
        Me.ToolStripButtonVisible.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonVisible.ToolTipText = "Toggle Visible/Invisible"
        '
        'ToolStripButtonDockToPCDEditWindow
        '
        Me.ToolStripButtonDockToPCDEditWindow.Checked = My.MySettings.Default.bDockToPCDEditWindow
        Me.ToolStripButtonDockToPCDEditWindow.CheckOnClick = True
        Me.ToolStripButtonDockToPCDEditWindow.CheckState = If(My.MySettings.Default.bDockToPCDEditWindow, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
        Me.ToolStripButtonDockToPCDEditWindow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDockToPCDEditWindow.Image = CType(resources.GetObject("ToolStripButtonDockToPCDEditWindow.Image"), System.Drawing.Image)
        Me.ToolStripButtonDockToPCDEditWindow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDockToPCDEditWindow.Name = "ToolStripButtonDockToPCDEditWindow"
        Me.ToolStripButtonDockToPCDEditWindow.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonDockToPCDEditWindow.ToolTipText = "Dock to the PCD-Edit window"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton_AutoScaleSelectedFeature
        '
        Me.ToolStripButton_AutoScaleSelectedFeature.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_AutoScaleSelectedFeature.Enabled = False
        Me.ToolStripButton_AutoScaleSelectedFeature.Image = My.Resources.Resources.ZoomFeature
        Me.ToolStripButton_AutoScaleSelectedFeature.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_AutoScaleSelectedFeature.Name = "ToolStripButton_AutoScaleSelectedFeature"
        Me.ToolStripButton_AutoScaleSelectedFeature.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_AutoScaleSelectedFeature.Text = "Auto Scale Selected Feature"
        '
        'ToolStripButton_AutoScale
        '
        Me.ToolStripButton_AutoScale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_AutoScale.Image = My.Resources.Resources.monitor_256
        Me.ToolStripButton_AutoScale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_AutoScale.Name = "ToolStripButton_AutoScale"
        Me.ToolStripButton_AutoScale.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton_AutoScale.Text = "Auto Scale"
        Me.ToolStripButton_AutoScale.Visible = False
        '
        'ToolStripDropDownButton_Language
        '
        Me.ToolStripDropDownButton_Language.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripDropDownButton_Language.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ToolStripDropDownButton_Language.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton_Language.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_En, Me.ToolStripMenuItem_De, Me.ToolStripMenuItem_Cn, Me.ToolStripMenuItem_Sp})
        Me.ToolStripDropDownButton_Language.Image = My.Resources.Resources.de
        Me.ToolStripDropDownButton_Language.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ToolStripDropDownButton_Language.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton_Language.Name = "ToolStripDropDownButton_Language"
        Me.ToolStripDropDownButton_Language.Size = New System.Drawing.Size(29, 22)
        Me.ToolStripDropDownButton_Language.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripMenuItem_En
        '
        Me.ToolStripMenuItem_En.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripMenuItem_En.Image = My.Resources.Resources.gb
        Me.ToolStripMenuItem_En.Name = "ToolStripMenuItem_En"
        Me.ToolStripMenuItem_En.Size = New System.Drawing.Size(92, 22)
        Me.ToolStripMenuItem_En.Text = "123"
        Me.ToolStripMenuItem_En.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripMenuItem_En.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripMenuItem_De
        '
        Me.ToolStripMenuItem_De.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripMenuItem_De.Image = My.Resources.Resources.de
        Me.ToolStripMenuItem_De.Name = "ToolStripMenuItem_De"
        Me.ToolStripMenuItem_De.Size = New System.Drawing.Size(92, 22)
        Me.ToolStripMenuItem_De.Text = "123"
        Me.ToolStripMenuItem_De.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripMenuItem_Cn
        '
        Me.ToolStripMenuItem_Cn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripMenuItem_Cn.Image = My.Resources.Resources.cn
        Me.ToolStripMenuItem_Cn.Name = "ToolStripMenuItem_Cn"
        Me.ToolStripMenuItem_Cn.Size = New System.Drawing.Size(92, 22)
        Me.ToolStripMenuItem_Cn.Text = "123"
        Me.ToolStripMenuItem_Cn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripMenuItem_Cn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripMenuItem_Sp
        '
        Me.ToolStripMenuItem_Sp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripMenuItem_Sp.Image = My.Resources.Resources.es
        Me.ToolStripMenuItem_Sp.Name = "ToolStripMenuItem_Sp"
        Me.ToolStripMenuItem_Sp.Size = New System.Drawing.Size(92, 22)
        Me.ToolStripMenuItem_Sp.Text = "123"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton_Refresh
        '
        Me.ToolStripButton_Refresh.Name = "ToolStripButton_Refresh"
        Me.ToolStripButton_Refresh.Size = New System.Drawing.Size(23, 23)
        '
        'ChangeFeature_ToolStripDropDownButton
        '
        Me.ChangeFeature_ToolStripDropDownButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ChangeFeature_ToolStripDropDownButton.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VectorpointToolStripMenuItem, Me.SurfacepointToolStripMenuItem, Me.EdgepointToolStripMenuItem, Me.AnglepointToolStripMenuItem, Me.CornerpointToolStripMenuItem, Me.LineToolStripMenuItem, Me.CircleToolStripMenuItem, Me.EllipseToolStripMenuItem, Me.SquareslotToolStripMenuItem, Me.RoundslotToolStripMenuItem, Me.NotchslotToolStripMenuItem, Me.PolygonToolStripMenuItem, Me.CylinderToolStripMenuItem, Me.ConeToolStripMenuItem, Me.SphereToolStripMenuItem})
        Me.ChangeFeature_ToolStripDropDownButton.Enabled = False
        Me.ChangeFeature_ToolStripDropDownButton.Image = CType(resources.GetObject("ChangeFeature_ToolStripDropDownButton.Image"), System.Drawing.Image)
        Me.ChangeFeature_ToolStripDropDownButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ChangeFeature_ToolStripDropDownButton.Name = "ChangeFeature_ToolStripDropDownButton"
        Me.ChangeFeature_ToolStripDropDownButton.Size = New System.Drawing.Size(29, 22)
        Me.ChangeFeature_ToolStripDropDownButton.Text = "Vectorpoint"
        Me.ChangeFeature_ToolStripDropDownButton.Visible = False
        '
        'VectorpointToolStripMenuItem
        '
        Me.VectorpointToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.VectorpointToolStripMenuItem.Image = My.Resources.Resources.Auto_vector_feature
        Me.VectorpointToolStripMenuItem.Name = "VectorpointToolStripMenuItem"
        Me.VectorpointToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.VectorpointToolStripMenuItem.Text = "Vectorpoint"
        '
        'SurfacepointToolStripMenuItem
        '
        Me.SurfacepointToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SurfacepointToolStripMenuItem.Image = My.Resources.Resources.Auto_surface_Feature
        Me.SurfacepointToolStripMenuItem.Name = "SurfacepointToolStripMenuItem"
        Me.SurfacepointToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.SurfacepointToolStripMenuItem.Text = "Surfacepoint"
        '
        'EdgepointToolStripMenuItem
        '
        Me.EdgepointToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EdgepointToolStripMenuItem.Image = My.Resources.Resources.Auto_edge_feature
        Me.EdgepointToolStripMenuItem.Name = "EdgepointToolStripMenuItem"
        Me.EdgepointToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.EdgepointToolStripMenuItem.Text = "Edgepoint"
        '
        'AnglepointToolStripMenuItem
        '
        Me.AnglepointToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AnglepointToolStripMenuItem.Image = My.Resources.Resources.Auto_angle_feature
        Me.AnglepointToolStripMenuItem.Name = "AnglepointToolStripMenuItem"
        Me.AnglepointToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.AnglepointToolStripMenuItem.Text = "Anglepoint"
        '
        'CornerpointToolStripMenuItem
        '
        Me.CornerpointToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CornerpointToolStripMenuItem.Image = My.Resources.Resources.Auto_corner_feature
        Me.CornerpointToolStripMenuItem.Name = "CornerpointToolStripMenuItem"
        Me.CornerpointToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.CornerpointToolStripMenuItem.Text = "Cornerpoint"
        '
        'LineToolStripMenuItem
        '
        Me.LineToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LineToolStripMenuItem.Image = My.Resources.Resources.Auto_line_feature
        Me.LineToolStripMenuItem.Name = "LineToolStripMenuItem"
        Me.LineToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.LineToolStripMenuItem.Text = "Line"
        '
        'CircleToolStripMenuItem
        '
        Me.CircleToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CircleToolStripMenuItem.Image = My.Resources.Resources.Auto_circle_feature
        Me.CircleToolStripMenuItem.Name = "CircleToolStripMenuItem"
        Me.CircleToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.CircleToolStripMenuItem.Text = "Circle"
        '
        'EllipseToolStripMenuItem
        '
        Me.EllipseToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EllipseToolStripMenuItem.Image = My.Resources.Resources.Auto_ellipse_feature
        Me.EllipseToolStripMenuItem.Name = "EllipseToolStripMenuItem"
        Me.EllipseToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.EllipseToolStripMenuItem.Text = "Ellipse"
        '
        'SquareslotToolStripMenuItem
        '
        Me.SquareslotToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SquareslotToolStripMenuItem.Image = My.Resources.Resources.Auto_squareslot_feature
        Me.SquareslotToolStripMenuItem.Name = "SquareslotToolStripMenuItem"
        Me.SquareslotToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.SquareslotToolStripMenuItem.Text = "Squareslot"
        '
        'RoundslotToolStripMenuItem
        '
        Me.RoundslotToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RoundslotToolStripMenuItem.Image = My.Resources.Resources.Auto_roundslot_feature
        Me.RoundslotToolStripMenuItem.Name = "RoundslotToolStripMenuItem"
        Me.RoundslotToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.RoundslotToolStripMenuItem.Text = "Roundslot"
        '
        'NotchslotToolStripMenuItem
        '
        Me.NotchslotToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NotchslotToolStripMenuItem.Image = My.Resources.Resources.Auto_notchslot_feature
        Me.NotchslotToolStripMenuItem.Name = "NotchslotToolStripMenuItem"
        Me.NotchslotToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.NotchslotToolStripMenuItem.Text = "Notchslot"
        '
        'PolygonToolStripMenuItem
        '
        Me.PolygonToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PolygonToolStripMenuItem.Image = My.Resources.Resources.Auto_polygon_feature
        Me.PolygonToolStripMenuItem.Name = "PolygonToolStripMenuItem"
        Me.PolygonToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.PolygonToolStripMenuItem.Text = "Polygon"
        '
        'CylinderToolStripMenuItem
        '
        Me.CylinderToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CylinderToolStripMenuItem.Image = My.Resources.Resources.Auto_cylinder_feature
        Me.CylinderToolStripMenuItem.Name = "CylinderToolStripMenuItem"
        Me.CylinderToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.CylinderToolStripMenuItem.Text = "Cylinder"
        '
        'ConeToolStripMenuItem
        '
        Me.ConeToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ConeToolStripMenuItem.Image = My.Resources.Resources.Auto_cone_feature
        Me.ConeToolStripMenuItem.Name = "ConeToolStripMenuItem"
        Me.ConeToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.ConeToolStripMenuItem.Text = "Cone"
        '
        'SphereToolStripMenuItem
        '
        Me.SphereToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SphereToolStripMenuItem.Image = My.Resources.Resources.Auto_sphere_feature
        Me.SphereToolStripMenuItem.Name = "SphereToolStripMenuItem"
        Me.SphereToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.SphereToolStripMenuItem.Text = "Sphere"
        '
        'ImageListFlags
        '
        Me.ImageListFlags.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageListFlags.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListFlags.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 23)
        '
        'ColorDialog1
        '
        Me.ColorDialog1.FullOpen = True
        Me.ColorDialog1.ShowHelp = True
        Me.ColorDialog1.SolidColorOnly = True
        '
        'FrmMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(266, 346)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Name = "FrmMain"
        Me.Text = "Command Editor - "
        Me.TopMost = True
        CType(Me.dgvContactFeatures, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        CType(Me.dgvLaserFeatures, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDimensions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStripMain.ResumeLayout(False)
        Me.ToolStripMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
