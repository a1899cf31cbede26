' Startup half of the main form: it declares the state that the rest of the form shares, then
' connects to the measurement application and builds the user interface in a fixed order. Load
' first gets pcd and cmds, because every later step uses them. Next it loads the K-field
' definitions, which also fixes the settings folder. Then it sets up the toolbar and the grids,
' reads the part program's commands into them, attaches the context menus and localizes the texts.
' Resize turns the toolbar between top and left, and Disposed stores the docked state that the
' next Load reads.
#Region " Imports "

Imports System.IO
Imports PCDLRN
Imports PCDCONNECT.PCDConnect
#End Region ' Imports

Namespace FeatureEdit
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region " Declarations "
    Friend i_sCOP() As String = {"DISABLED"}
    Friend i_iCOP() As Integer = {0}

    ' Klassenmodule
    ' Objekt für alle Auto_Features der aktiven PP
    Friend myAutoFeatures As New oAutoFeatures

    Friend myAutoFeatureColumns As New AutoFeatureColumns
    Friend myDimensionAxis As New oDimensions
    ''' <summary>
    ''' Created together with the form so that New can show it before the long Load sequence starts;
    ''' OnShown hides it only once the form has been displayed for the first time.
    ''' </summary>
    Friend MySplash As New SplashScreen
    Friend MyPPDimensions As New oAllPPDimensions
    ' The settings folder, found at start; the saved dimension grid view is read from it too.
    Private settingsPath As String

    ' Für das Handling der AutoFeatures verwendete mDT und  DataView. Wird in FillTheContactFeaturesDataGridViewWithPCDFeatures() benötigt.
    Friend mDT As New DataTable
    Friend mDV As New DataView

#End Region ' Declarations

#Region " Contextmenüs "
#Region " ContextMenuStrips "
    ' Kontextmenüs, die sich auf die Grid-Header beziehen
    Friend WithEvents smiUseThisFlipSurfaceVectorForAllFeatures As New ToolStripMenuItem
    Friend WithEvents smiUseThisFlipSurfaceVectorForAllMarkedFeatures As New ToolStripMenuItem

    ''' <summary>
    ''' The menu items come in families, one family per grid column. Each family has a
    ''' ...ForAllFeatures item and a ...ForAllMarkedFeatures item, and many columns add
    ''' ...ForAllFeaturesOfThisType. Because they are declared WithEvents, Handles clauses can bind
    ''' their Click events without AddHandler calls.
    ''' </summary>
    Friend WithEvents smiUseThisThicknessForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisThicknessForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisThicknessTypeForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisThicknessTypeForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' These three items set how widely an edit is written back: to the clicked feature only, to
    ''' every feature in the grid, or to the marked rows.
    ''' </summary>
    Friend WithEvents smiApplyChangesToThisSingleFeature As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiApplyChangesToAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiApplyChangesToAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisMoveTypeForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisMoveTypeForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisAutomoveForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisAutomoveForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisDepthForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisDepthForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisLaserDepthForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisLaserDepthForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisUsePinForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisUsePinForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisDisplayHitsForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisDisplayHitsForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisShowDetailsForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisShowDetailsForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisSampleHitsForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisSampleHitsForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisSampleHitsForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisSpacerForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisSpacerForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisSpacerForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisIndent1ForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisIndent1ForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisIndent1ForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisNomsModeForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisNomsModeForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisNomsModeForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisCOPNameForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisCOPNameForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisCOPNameForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThis_VALUE_ForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThis_VALUE_ForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThis_VALUE_ForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisSUMMARY_MINForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisSUMMARY_MINForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisSUMMARY_MINForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisSUMMARY_MAXForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisSUMMARY_MAXForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisSUMMARY_MAXForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisLASER_CLIP_UP_DISTForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisLASER_CLIP_UP_DISTForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisLASER_CLIP_UP_DISTForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisLASER_CLIP_LOW_DISTForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisLASER_CLIP_LOW_DISTForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisLASER_CLIP_LOW_DISTForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisLASER_CLIP_LEFT_DISTForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisLASER_CLIP_LEFT_DISTForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisLASER_CLIP_LEFT_DISTForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisLASER_CLIP_RIGHT_DISTForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisLASER_CLIP_RIGHT_DISTForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisLASER_CLIP_RIGHT_DISTForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisPTDENSITY_TOGGLEForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisPTDENSITY_TOGGLEForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisPTDENSITY_TOGGLEForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisHORIZONTAL_CLIPPINGForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisHORIZONTAL_CLIPPINGForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisHORIZONTAL_CLIPPINGForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisVERTICAL_CLIPPINGForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisVERTICAL_CLIPPINGForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisVERTICAL_CLIPPINGForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisRADIUS_TYPEForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisRADIUS_TYPEForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisRADIUS_TYPEForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisOUTER_SPACERForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisOUTER_SPACERForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisOUTER_SPACERForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisINNER_SPACERForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisINNER_SPACERForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisINNER_SPACERForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisBF_MATH_TYPEForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisBF_MATH_TYPEForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisBF_MATH_TYPEForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisSENSITIVITY_MODEForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisSENSITIVITY_MODEForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisSENSITIVITY_MODEForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisSCAN_MODEForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisSCAN_MODEForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisSCAN_MODEForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisREDUCTION_FILTERForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisREDUCTION_FILTERForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisREDUCTION_FILTERForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisREDUCTION_FILTER_PERCENTAGEForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisREDUCTION_FILTER_PERCENTAGEForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisREDUCTION_FILTER_PERCENTAGEForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisFILTER_LINES_TOGGLEForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisFILTER_LINES_TOGGLEForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisFILTER_LINES_TOGGLEForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

#End Region ' ContextMenuStrips
#Region " ToggleToLaser Contextmenüs "
    ''' <summary>
    ''' Switching the measuring method has four scopes: the clicked feature, all features, all
    ''' features of the same type, and the marked features. The toggle to contact below offers the
    ''' same four.
    ''' </summary>
    Friend WithEvents smiUseToggleToLaserForThisFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseToggleToLaserForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseToggleToLaserForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseToggleToLaserForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

#End Region ' ToggleToLaser smi
#Region " ToggleToContact Contextmenüs "
    Friend WithEvents smiUseToggleToContactForThisFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseToggleToContactForAllFeatures As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseToggleToContactForAllFeaturesOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseToggleToContactForAllMarkedFeatures As New System.Windows.Forms.ToolStripMenuItem

#End Region ' ToggleToContact smi
#Region " Dimensions Contextmenüs "

    ''' <summary>
    ''' These items are the dimension grid's counterparts of the feature items. Their scope is a
    ''' single dimension, all dimensions, or the selected or marked ones; tolerances and K-field
    ''' values also offer "of this type".
    ''' </summary>
    Friend WithEvents smiApplyChangesToThisSingleDimension As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiApplyChangesToAllDimensions As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiApplyChangesToAllMarkedDimensions As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisUppTolForAllDimensionAxis As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisUppTolForAllDimensionAxisOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisUppTolForAllSelectedDimensionAxis As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisLowTolForAllDimensionAxis As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisLowTolForAllDimensionAxisOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisLowTolForAllSelectedDimensionAxis As New System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Two trace-command items: one for every dimension command and one for the clicked dimension
    ''' only.
    ''' </summary>
    Friend WithEvents smiWriteExplicitTraceCommandsForEachDimensionCommand As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiWriteExplicitTraceCommandsForThisDimensionCommand As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThisKFieldValueForAllDimensionAxis As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisKFieldValueForAllDimensionAxisOfThisType As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiUseThisKFieldValueForAllSelectedDimensionAxis As New System.Windows.Forms.ToolStripMenuItem

#End Region ' DimensionContextmenüs
#Region " ColumonHeader Contextmenüs "

    ''' <summary>
    ''' Items for the column header menus of the grids: searching, customizing the current view and
    ''' loading or saving the K-field customization.
    ''' </summary>
    Friend WithEvents smiSearchFor As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiCustomizeCurrentView As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiCustomizeCurrentViewTabPage As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiSearchForKField As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiCustomizeCurrentViewOnKField As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiCustomizeKFields As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiLoadCustomizeKFields As New System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents smiSaveCustomizeKFields As New System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents smiUseThis_ColorForColumn As New System.Windows.Forms.ToolStripMenuItem
#End Region ' ColumonHeaderContextmenüs

    ''' <summary>
    ''' These strips are created empty here. Load fills them by calling the
    ''' InitializeTheContextMenusFor... methods for each grid, and it does this only after the grids
    ''' have been filled.
    ''' </summary>
    Friend WithEvents cmsThicknessHeader As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsThicknessCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsFeatureNameCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsThicknessTypeCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsMoveTypeCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsF_AutomoveCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsF_DepthCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsUsePinCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsDisplay_HitsCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsShowDetailsCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsSampleHitsCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsSpacerCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsIndent1Cells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsNomsModeCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsCOPNameCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsToggleToLaserCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsToggleToContactCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsLaserDepthCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsGeneric As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsChangeColor As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsDimensionNameCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsUppTolCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsLowTolCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsKFieldCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsColumnHeaderCells As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsDimensionsTabpage As New System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsKFieldHeaderCells As New System.Windows.Forms.ContextMenuStrip
#End Region ' Conextmenüs

    ''' <summary>
    ''' New Color gives the default structure value, which equals Color.Empty, so this field holds
    ''' no real color until it is assigned.
    ''' </summary>
    Private myBackColor As Color = New Color

    ''' <summary>
    ''' InitializeComponent has to run first, because the designer controls, the timer and the image
    ''' list used later must exist. A failure is shown through GenericExeptionMessage and is not
    ''' rethrown, so construction of the form still finishes.
    ''' </summary>
    Public Sub New()
        Try
            InitializeComponent()
            MySplash.Show()
        Catch ex As Exception
            GenericExeptionMessage(ex, "Sub New")
        End Try
    End Sub

    ''' <summary>
    ''' The base call runs first so that EnabledChanged subscribers are notified. The timer is
    ''' changed only while the dock button is checked; when the form is undocked, the timer keeps
    ''' whatever state it already had.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        Try
            MyBase.OnEnabledChanged(e)
            If ToolStripButtonDockToPCDEditWindow.Checked Then
                If Me.Enabled Then
                    Timer1.Start()
                Else
                    Timer1.Stop()
                End If
            End If
        Catch ex As Exception
            GenericExeptionMessage(ex, "OnEnabledChanged")
        End Try
    End Sub

    ''' <summary>
    ''' MyBase.OnLoad raises the Load event, which FrmMain_Load handles. That handler catches its
    ''' own exceptions, so this Catch only sees failures from the base call itself.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            MyBase.OnLoad(e)
        Catch ex As Exception
            GenericExeptionMessage(ex, "OnLoad")
        End Try
    End Sub

    ''' <summary>
    ''' OnShown runs after the form is first painted, so the splash screen stays up for the whole
    ''' Load sequence.
    ''' </summary>
    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        Try
            MyBase.OnShown(e)
            MySplash.Hide()
        Catch ex As Exception
            GenericExeptionMessage(ex, "OnShown")
        End Try
    End Sub

    ''' <summary>
    ''' The steps in this method depend on each other in order. Grids must be initialized before
    ''' they are filled, and context menus must be attached after the grids are filled. Localization
    ''' comes last, so it also reaches the menus created earlier. If any step throws, the rest are
    ''' skipped and the cursor is still reset.
    ''' </summary>
    Private Sub FrmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            ' This must come first, because it sets pcd, pp and cmds, which the lines below use.
            ' If no application or no program is found, End stops the whole process. If that
            ' method catches an error instead, pcd can stay Nothing and the next line throws into
            ' the Catch below.
            Zweitens_PrüfeObPCDMISOffenIstUndPPGeöffnetUndLizensVorhandenIst()
            ' The form is placed 25 pixels below the top of pcd's window, 4 pixels to the right
            ' and 50 pixels shorter. For example, a window at Top 100, Left 200 with Height 900
            ' gives a form at 125, 204 that is 850 high.
            Me.Top = pcd.Top + 25
            Me.Left = pcd.Left + 4
            Me.Height = pcd.Height - 50
            ' When docked in the last session, PositionTheFormRelativeToTheEditWindow runs after
            ' the placement above, so its position is the one that applies last. The saved setting
            ' is read here because InitializeTheToolStripButtons applies it to the button later.
            If My.Settings.bDialogDocked Then
                PositionTheFormRelativeToTheEditWindow()
            End If
            ' This also sets settingsPath, which FileInTheSettingsFolder needs. That is why it
            ' runs before anything that reads files from the settings folder.
            InitializeAndCustomizeTheSupportedKFields()
            InitializeTheImageListFlags()
            ' Copies the saved visibility and dock settings onto the toolbar buttons and starts
            ' Timer1 when the form was docked.
            InitializeTheToolStripButtons()
            InitializeThePPFeaturesDataGridView(dgvContactFeatures)
            InitializeThePPFeaturesDataGridView(dgvLaserFeatures)
            InitializeTheDimensionsDataGridView()
            ' The commands are read only after the grids have their columns. The dimension grid is
            ' then filled from what was read.
            ReadTheCommandsFromTheActivePartProgramm()
            FillTheDimensionsDataGridViewWithPCDDimensions()
            InitializeTheContextMenusForTheDimensionsDataGridViewCells(dgvDimensions)
            InitializeTheContextMenusForTheFeaturesDataGridViewCells(dgvLaserFeatures)
            InitializeTheContextMenusForTheFeaturesDataGridViewCells(dgvContactFeatures)
            LocalizeTheApplication()
            ' The form itself is passed as the IMessageFilter, so it sees application messages
            ' before they are dispatched. Disposed removes it again in its Finally block.
            System.Windows.Forms.Application.AddMessageFilter(Me)
            Me.Text = Text & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
        Catch ex As Exception
            GenericExeptionMessage(ex, "FrmMain_Load")
        Finally
            ' The Finally block puts the cursor back even when one of the steps above has thrown.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Orientation depends only on the aspect ratio. A 600 by 900 form, taller than wide, gets the
    ''' toolbar and the tabs on top. An 800 by 800 form is not taller than wide, so it gets the left
    ''' layout.
    ''' </summary>
    Private Sub FrmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            If Me.Height > Me.Width Then
                ' Join moves the strip out of its current panel into the top panel; the left
                ' branch joins it to the left panel instead.
                ToolStripContainer1.TopToolStripPanel.Join(ToolStripMain)
                ToolStripMain.Dock = DockStyle.Top
                ' Mono keeps the height the toolbar had on the left; one row of buttons is enough.
                ToolStripMain.Height = ToolStripMain.Items.Cast(Of ToolStripItem).Max(Function(item) item.GetPreferredSize(Size.Empty).Height + item.Margin.Vertical) + ToolStripMain.Padding.Vertical
                FeatureTypeTab.Alignment = TabAlignment.Top
            Else
                ToolStripContainer1.LeftToolStripPanel.Join(ToolStripMain)
                FeatureTypeTab.Alignment = TabAlignment.Left
                ToolStripMain.Dock = DockStyle.Left
            End If
        Catch ex As Exception
            GenericExeptionMessage(ex, "FrmMain_Resize")
        End Try
    End Sub

    ''' <summary>
    ''' Stores the docked state so that the next Load both positions the form and sets the dock
    ''' button from it.
    ''' </summary>
    Private Sub FrmMain_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Try
            If ToolStripButtonDockToPCDEditWindow.Checked Then
                My.Settings.bDialogDocked = True
            Else
                My.Settings.bDialogDocked = False
            End If
            My.Settings.Save()
        Catch ex As Exception
            GenericExeptionMessage(ex, "FrmMain_Disposed")
        Finally
            ' These steps sit in Finally, so the message filter is removed and pcd's window is
            ' made visible again even if saving the settings failed.
            System.Windows.Forms.Application.RemoveMessageFilter(Me)
            If pcd IsNot Nothing Then
                pcd.Visible = True
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Fills the shared fields pcd, pp and cmds in that order. Each one depends on the one before
    ''' it, so a missing application or program ends the process before the next step runs.
    ''' </summary>
    Public Sub Zweitens_PrüfeObPCDMISOffenIstUndPPGeöffnetUndLizensVorhandenIst()
        Try
            pcd = GetPCDApplication()
            If pcd Is Nothing Then
                End
            End If
            pp = GetActivePP()
            If pp Is Nothing Then
                End
            End If
            ' cmds is taken from the program's Commands only after both checks have passed.
            cmds = pp.Commands
        Catch ex As Exception
            ' Errors are only shown in a message box and the method returns normally. In that case
            ' the fields may still be unset, and the caller's next use of pcd fails.
            MessageBox.Show(ex.Message, "Zweitens_PrüfeObPCDMISOffenIstUndPPGeöffnet", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Starts from the built-in K-field list and merges the customization file into it only when
    ''' that file exists in the settings folder. Along the way it decides settingsPath for every
    ''' later file access.
    ''' </summary>
    Private Sub InitializeAndCustomizeTheSupportedKFields()
        Try
            mySupportedKFelder = SupportedKFields.GetSupportedKFields()
            Dim dirInfo As DirectoryInfo
            Dim customizationFile As FileInfo
            Dim customizationFileName As String
            ' Registry.GetValue returns the given default, Nothing, when the key or the value is
            ' missing, and CStr keeps that Nothing.
            Dim installDir As String = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\SOLLETIX\Utilities\AutoFeatureEdit\Install", "InstallDir", Nothing))
            Dim settingsDir As String = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\SOLLETIX\Utilities\AutoFeatureEdit\Install", "SettingsDir", Nothing))
            ' A missing registry value comes back as Nothing, which concatenates as an empty
            ' string. With both values missing the path is just "\", the root, which exists; so
            ' without a settings folder value the startup folder is used, the one KFelderAnpassen
            ' and AnsichtAnpassen write to.
            settingsPath = installDir & "\" & settingsDir
            ' In the normal case, InstallDir "C:\App" and SettingsDir "Cfg" give "C:\App\Cfg". If
            ' that folder does not exist, the startup folder is used instead.
            dirInfo = New DirectoryInfo(settingsPath)
            If settingsDir Is Nothing OrElse Not dirInfo.Exists Then
                settingsPath = System.Windows.Forms.Application.StartupPath
            End If
            customizationFileName = FileInTheSettingsFolder(My.Settings.sKFieldCustomization)
            customizationFile = New FileInfo(customizationFileName)
            If customizationFile.Exists Then
                ' The list is passed in and the merged list is returned. Without a customization
                ' file, the built-in list from GetSupportedKFields stays in use.
                mySupportedKFelder = SupportedKFields.AddKFieldCustomization(customizationFileName, mySupportedKFelder)
            End If
        Catch ex As Exception
            ' If the registry read throws, settingsPath is never assigned and stays Nothing for
            ' FileInTheSettingsFolder.
            GenericExeptionMessage(ex, "InitializeAndCustomizeTheSupportedKFields")
        End Try
    End Sub

    ''' <summary>
    ''' The full name of a file in the settings folder. Doubled separators are collapsed, for
    ''' example when InstallDir ends in a backslash: "D:\Tools\" &amp; "\" &amp; "Cfg" becomes
    ''' "D:\Tools\Cfg". It is a single pass, so three backslashes in a row become two. The first
    ''' character is kept, so a network path keeps its leading "\\".
    ''' </summary>
    Private Function FileInTheSettingsFolder(ByVal sFileName As String) As String
        Dim sFullName As String = settingsPath & "\" & sFileName
        ' sFullName always contains at least the added separator, so Substring(0, 1) always has a
        ' character to take.
        Return sFullName.Substring(0, 1) & sFullName.Substring(1).Replace("\\", "\")
    End Function

    ''' <summary>
    ''' The keys "de", "en", "cn" and "es" are the names the flags are looked up by. The "en" key is
    ''' backed by the gb resource.
    ''' </summary>
    Public Sub InitializeTheImageListFlags()
        Try
            ImageListFlags.Images.Add("de", My.Resources.de)
            ImageListFlags.Images.Add("en", My.Resources.gb)
            ImageListFlags.Images.Add("cn", My.Resources.cn)
            ImageListFlags.Images.Add("es", My.Resources.es)
        Catch ex As Exception
            GenericExeptionMessage(ex, "InitializeTheImageListFlags")
        End Try
    End Sub

    ''' <summary>
    ''' Checked and Image are always set together, so the icon matches the button state. Timer1 is
    ''' started only when docked, and OnEnabledChanged later pauses and resumes it only in that
    ''' docked state.
    ''' </summary>
    Public Sub InitializeTheToolStripButtons()
        Try
            If My.Settings.bVisibleImport Then
                ToolStripButtonVisible.Checked = True
                ToolStripButtonVisible.Image = My.Resources.visible
            Else
                ToolStripButtonVisible.Checked = False
                ToolStripButtonVisible.Image = My.Resources.invisible
            End If
            If My.Settings.bDialogDocked Then
                ToolStripButtonDockToPCDEditWindow.Checked = True
                ToolStripButtonDockToPCDEditWindow.Image = My.Resources.Frm_linkEW
                Timer1.Start()
            Else
                ToolStripButtonDockToPCDEditWindow.Checked = False
                ToolStripButtonDockToPCDEditWindow.Image = My.Resources.Frm_goEW
                Timer1.Stop()
            End If
        Catch ex As Exception
            GenericExeptionMessage(ex, "InitializeTheToolStripButtons")
        End Try
    End Sub

    ''' <summary>
    ''' Adding the grid to the new page's Controls removes it from its previous parent. Docking it
    ''' to Fill afterwards makes it cover the whole page.
    ''' </summary>
    Public Sub AddNewTabPageForContactFeatures()
        Try
            Dim newTabPage As New TabPage
            newTabPage.Name = "AutoContactFeatures"
            newTabPage.Text = "Contact"
            FeatureTypeTab.TabPages.Add(newTabPage)
            newTabPage.Controls.Add(dgvContactFeatures)
            dgvContactFeatures.Dock = DockStyle.Fill
        Catch ex As Exception
            GenericExeptionMessage(ex, "AddNewTabPageForContactFeatures")
        End Try
    End Sub

End Class ' FrmMain
End Namespace
