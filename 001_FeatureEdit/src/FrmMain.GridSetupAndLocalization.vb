Imports System.Reflection
Imports PCDLRN

Namespace FeatureEdit
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

#Region " Grid columns "

    ''' <summary>
    ''' Columns that only laser features fill; the contact grid hides them.
    ''' </summary>
    Private ReadOnly sLaserOnlyColumns() As String = {"COPName", "THEO_DEPTH", "THEO_LENGHT", "LASER_FREQUENCY", "LASER_STRIPE_OVERLAP", "LASER_STRIPE_OVERSCAN", "LASER_EXPOSURE", "LASER_FILTER_TOGGLE", "LASER_PIXEL_TOGGLE", "SUMMARY_MIN", "SUMMARY_MAX", "LASER_CLIP_UP_DIST", "LASER_CLIP_LOW_DIST", "LASER_CLIP_LEFT_DIST", "LASER_CLIP_RIGHT_DIST", "PTDENSITY_TOGGLE", "HORIZONTAL_CLIPPING", "VERTICAL_CLIPPING", "RADIUS_TYPE", "OUTER_SPACER", "INNER_SPACER", "BF_MATH_TYPE", "SENSITIVITY_MODE", "SCAN_MODE", "REDUCTION_FILTER", "REDUCTION_FILTER_PERCENTAGE", "FILTER_LINES_TOGGLE"}

    ''' <summary>
    ''' Columns that only contact features fill; the laser grid hides them.
    ''' </summary>
    Private ReadOnly sContactOnlyColumns() As String = {"F_AUTOMOVE", "MOVE_TYPE", "UsePin"}

    ''' <summary>
    ''' Feature grid columns whose tooltip key is not named after the column.
    ''' </summary>
    Private ReadOnly sColumnToolTipKeys As New Dictionary(Of String, String) From {
        {"IMAGE", "dgvPPFeaturesColumn.FeatureType"}, {"F_THICKNESS", "dgvPPFeaturesColumn.Thickness"},
        {"THICKNESS_TYPE", "dgvPPFeaturesColumn.ThicknessType"}, {"F_AUTOMOVE", "dgvPPFeaturesColumn.F_Automove"},
        {"MOVE_TYPE", "dgvPPFeaturesColumn.MoveType"}, {"PERM_HITS", "dgvPPFeaturesColumn.Sample_Hits"},
        {"F_SPACER", "dgvPPFeaturesColumn.Spacer"}, {"F_INDENT", "dgvPPFeaturesColumn.Indent"},
        {"FIND_NOMS_TYPE", "dgvPPFeaturesColumn.NomsMode"}, {"COPName", "dgvLaserFeaturesColumn.PointCloud"}}

    ''' <summary>
    ''' Builds the columns of a feature grid. Both feature grids get the same columns; the
    ''' visibility methods hide those that do not belong to the grid's kind.
    ''' </summary>
    Private Sub InitializeThePPFeaturesDataGridView(ByVal curDGV As DataGridView)
        Try
            curDGV.Columns.Clear()
            curDGV.Columns.Add(New DataGridViewImageColumn With {.Name = "IMAGE", .ReadOnly = True})
            AddColumns(curDGV, GetType(DataGridViewTextBoxColumn), True, "FeatureTypeID", "FeatureName")
            curDGV.Columns.Add(New DataGridViewButtonColumn With {.Name = "ShowF9Dialog"})
            AddColumns(curDGV, GetType(DataGridViewTextBoxColumn), True, "FeatureNumberInPP")
            AddColumns(curDGV, GetType(DataGridViewCheckBoxColumn), True, "WasModified")
            AddColumns(curDGV, GetType(DataGridViewTextBoxColumn), False, "F_THICKNESS")
            AddColumns(curDGV, GetType(DataGridViewComboBoxColumn), False, "THICKNESS_TYPE")
            AddColumns(curDGV, GetType(DataGridViewTextBoxColumn), False, "F_DEPTH", "THEO_DEPTH", "THEO_LENGHT", "F_SPACER", "F_INDENT", "F_AUTOMOVE")
            AddColumns(curDGV, GetType(DataGridViewComboBoxColumn), False, "MOVE_TYPE", "FIND_NOMS_TYPE")
            AddColumns(curDGV, GetType(DataGridViewCheckBoxColumn), False, "UsePin", "Display_Probe_Parameters", "Display_Advanced_Parameters")
            AddColumns(curDGV, GetType(DataGridViewTextBoxColumn), False, "PERM_HITS")
            AddColumns(curDGV, GetType(DataGridViewComboBoxColumn), False, "COPName")
            AddColumns(curDGV, GetType(DataGridViewTextBoxColumn), False, "LASER_FREQUENCY", "LASER_STRIPE_OVERLAP", "LASER_STRIPE_OVERSCAN", "LASER_EXPOSURE")
            AddColumns(curDGV, GetType(DataGridViewComboBoxColumn), False, "LASER_FILTER_TOGGLE", "LASER_PIXEL_TOGGLE")
            AddColumns(curDGV, GetType(DataGridViewTextBoxColumn), False, "SUMMARY_MIN", "SUMMARY_MAX", "LASER_CLIP_UP_DIST", "LASER_CLIP_LOW_DIST", "LASER_CLIP_LEFT_DIST", "LASER_CLIP_RIGHT_DIST", "PTDENSITY_TOGGLE", "HORIZONTAL_CLIPPING", "VERTICAL_CLIPPING")
            AddColumns(curDGV, GetType(DataGridViewCheckBoxColumn), False, "RADIUS_TYPE")
            AddColumns(curDGV, GetType(DataGridViewTextBoxColumn), False, "OUTER_SPACER", "INNER_SPACER")
            AddColumns(curDGV, GetType(DataGridViewComboBoxColumn), False, "BF_MATH_TYPE", "SENSITIVITY_MODE", "SCAN_MODE")
            AddColumns(curDGV, GetType(DataGridViewCheckBoxColumn), False, "REDUCTION_FILTER")
            AddColumns(curDGV, GetType(DataGridViewComboBoxColumn), False, "REDUCTION_FILTER_PERCENTAGE", "FILTER_LINES_TOGGLE")
            AddColumns(curDGV, GetType(DataGridViewCheckBoxColumn), False, "FlipVector")
            AddColumns(curDGV, GetType(DataGridViewTextBoxColumn), True, "HIUid", "LOUid")
            curDGV.Columns("HIUid").Visible = False
            curDGV.Columns("LOUid").Visible = False
            SetTheColumnToolTips(curDGV)
        Catch ex As Exception
            GenericExeptionMessage(ex, "InitializeThePPFeaturesDataGridView")
        End Try
    End Sub

    ''' <summary>
    ''' The 14 columns in the order in which FillTheDimensionsDataGridViewWithPCDDimensions adds
    ''' the values of a row; a saved view then sets their display order and visibility.
    ''' </summary>
    Private Sub InitializeTheDimensionsDataGridView()
        Try
            dgvDimensions.Columns.Clear()
            dgvDimensions.Columns.Add(New DataGridViewImageColumn With {.Name = "DimensionBitmapImage", .ReadOnly = True})
            AddColumns(dgvDimensions, GetType(DataGridViewTextBoxColumn), True, "DimensionTypeID", "DimensionName", "DimensionNumberInPP")
            AddColumns(dgvDimensions, GetType(DataGridViewCheckBoxColumn), True, "WasModified")
            AddColumns(dgvDimensions, GetType(DataGridViewTextBoxColumn), True, "AxisLetter", "Nominal")
            AddColumns(dgvDimensions, GetType(DataGridViewTextBoxColumn), False, "UpperTol", "LowerTol")
            AddColumns(dgvDimensions, GetType(DataGridViewComboBoxColumn), False, "KField2005", "KField2006", "KField2434")
            AddColumns(dgvDimensions, GetType(DataGridViewCheckBoxColumn), True, "WasKFieldModified")
            AddColumns(dgvDimensions, GetType(DataGridViewTextBoxColumn), True, "FeatureIDForMultiAxisDimensions")
            dgvDimensions.Columns("FeatureIDForMultiAxisDimensions").Visible = False
            ' Row i of the grid is item i of myDimensionAxis, so the rows must keep their order.
            For Each column As DataGridViewColumn In dgvDimensions.Columns
                column.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            ' The view saved by AnsichtAnpassen lists the columns in ascending display order, so
            ' each column set keeps the slots set before it.
            Dim dgvSettingsFile As New IO.FileInfo(FileInTheSettingsFolder(My.Settings.sDGVDimensionSettings))
            If dgvSettingsFile.Exists Then
                For Each savedColumn As oOneColumn In oDGVSettings.XmlDeserialize(dgvSettingsFile.FullName)
                    dgvDimensions.Columns(savedColumn.Name).DisplayIndex = savedColumn.DisplayIndex
                    dgvDimensions.Columns(savedColumn.Name).Visible = savedColumn.Visible
                Next
            End If
            SetTheColumnToolTips(dgvDimensions)
        Catch ex As Exception
            GenericExeptionMessage(ex, "InitializeTheDimensionsDataGridView")
        End Try
    End Sub

    Private Sub AddColumns(ByVal curDGV As DataGridView, ByVal columnType As Type, ByVal bReadOnly As Boolean, ByVal ParamArray sNames() As String)
        For Each sName As String In sNames
            Dim column As DataGridViewColumn = CType(Activator.CreateInstance(columnType), DataGridViewColumn)
            column.Name = sName
            column.HeaderText = sName
            column.ReadOnly = bReadOnly
            curDGV.Columns.Add(column)
        Next
    End Sub

    ''' <summary>
    ''' Header tooltips in the selected language. The tooltip also names the column in the texts of
    ''' the generic context menu.
    ''' </summary>
    Private Sub SetTheColumnToolTips(ByVal curDGV As DataGridView)
        Dim sLanguage As String = My.Settings.sSelectedLanguage
        For Each column As DataGridViewColumn In curDGV.Columns
            Dim sText As String
            If curDGV Is dgvDimensions Then
                sText = res.Read_ResX(sLanguage, "dgvDimensionsColumn." & column.Name & ".ToolTipText")
            ElseIf sColumnToolTipKeys.ContainsKey(column.Name) Then
                sText = res.Read_ResX(sLanguage, sColumnToolTipKeys(column.Name) & ".ToolTipText")
            Else
                sText = res.Read_ResX(sLanguage, "dgvPPFeaturesColumn." & column.Name & ".ToolTipText")
                If sText = "" Then sText = res.Read_ResX(sLanguage, "dgvLaserFeaturesColumn." & column.Name & ".ToolTipText")
            End If
            If sText <> "" Then column.HeaderCell.ToolTipText = sText
        Next
    End Sub

    ''' <summary>
    ''' Mono's DataGridView takes the right button for the left one: it sorts on a header, begins
    ''' the edit of a cell (opening a drop-down list, flipping a check box), selects the row and
    ''' hands the menu request on to the tab page. So the right button does not reach the grids of
    ''' this form: its release raises what the program listens to (the mouse entering the cell,
    ''' even a header cell, and the laser grid's CellMouseDown) and opens the menu that the program
    ''' attached to the clicked header cell or column.
    ''' </summary>
    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        Const WM_RBUTTONDOWN As Integer = &H204
        Const WM_RBUTTONUP As Integer = &H205
        If m.Msg <> WM_RBUTTONDOWN And m.Msg <> WM_RBUTTONUP Then Return False
        Dim curDGV As DataGridView = TryCast(Control.FromHandle(m.HWnd), DataGridView)
        If Not {dgvContactFeatures, dgvLaserFeatures, dgvDimensions}.Contains(curDGV) Then Return False
        If m.Msg = WM_RBUTTONUP Then
            Try
                Dim pt As Point = curDGV.PointToClient(Cursor.Position)
                Dim hit As DataGridView.HitTestInfo = curDGV.HitTest(pt.X, pt.Y)
                If hit.ColumnIndex >= 0 Then
                    dgvPPFeatures_CellMouseEnter(curDGV, New DataGridViewCellEventArgs(hit.ColumnIndex, hit.RowIndex))
                    If curDGV Is dgvLaserFeatures Then dgvLaserFeatures_CellMouseDown(curDGV, New DataGridViewCellMouseEventArgs(hit.ColumnIndex, hit.RowIndex, pt.X, pt.Y, New MouseEventArgs(MouseButtons.Right, 1, pt.X, pt.Y, 0)))
                    Dim menu As ContextMenuStrip = curDGV.Columns(hit.ColumnIndex).ContextMenuStrip
                    If hit.RowIndex < 0 Then menu = curDGV.Columns(hit.ColumnIndex).HeaderCell.ContextMenuStrip
                    If menu IsNot Nothing Then menu.Show(curDGV, pt)
                End If
            Catch ex As Exception
                GenericExeptionMessage(ex, "PreFilterMessage")
            End Try
        End If
        Return True
    End Function

    Private Sub SetTheVisibilityOfTheColumnsOnTheContactDataGridView()
        With myAutoFeatureColumns
            SetTheVisibilityOfTheFeatureColumns(dgvContactFeatures, .HasOneValid_F_INDENT_Contact, .HasOneValid_F_DEPTH_Contact, .HasOneValid_F_SPACER_Contact, sLaserOnlyColumns)
        End With
    End Sub

    Private Sub SetTheVisibilityOfTheColumnsOnTheLaserDataGridView()
        With myAutoFeatureColumns
            SetTheVisibilityOfTheFeatureColumns(dgvLaserFeatures, .HasOneValid_F_INDENT_Laser, .HasOneValid_F_DEPTH_Laser, .HasOneValid_F_SPACER_Laser, sContactOnlyColumns)
        End With
    End Sub

    ''' <summary>
    ''' A column is hidden when no feature read has a value for it, or when it belongs to the other
    ''' kind of feature. Columns without a flag stay as they are.
    ''' </summary>
    Private Sub SetTheVisibilityOfTheFeatureColumns(ByVal curDGV As DataGridView, ByVal bIndent As Boolean, ByVal bDepth As Boolean, ByVal bSpacer As Boolean, ByVal sOtherKindColumns() As String)
        Try
            With myAutoFeatureColumns
                Dim hasValue As New Dictionary(Of String, Boolean) From {
                    {"F_INDENT", bIndent}, {"F_DEPTH", bDepth}, {"F_SPACER", bSpacer},
                    {"PERM_HITS", .HasOneValid_PERM_HITS}, {"LASER_FREQUENCY", .HasOneValid_LASER_FREQUENCY},
                    {"LASER_STRIPE_OVERLAP", .HasOneValid_LASER_STRIPE_OVERLAP}, {"LASER_STRIPE_OVERSCAN", .HasOneValid_LASER_STRIPE_OVERSCAN},
                    {"LASER_EXPOSURE", .HasOneValid_LASER_EXPOSURE}, {"LASER_FILTER_TOGGLE", .HasOneValid_LASER_FILTER_TOGGLE},
                    {"LASER_PIXEL_TOGGLE", .HasOneValid_LASER_PIXEL_TOGGLE}, {"SUMMARY_MIN", .HasOneValid_SUMMARY_MIN},
                    {"SUMMARY_MAX", .HasOneValid_SUMMARY_MAX}, {"LASER_CLIP_UP_DIST", .HasOneValid_LASER_CLIP_UP_DIST},
                    {"LASER_CLIP_LOW_DIST", .HasOneValid_LASER_CLIP_LOW_DIST}, {"LASER_CLIP_LEFT_DIST", .HasOneValid_LASER_CLIP_LEFT_DIST},
                    {"LASER_CLIP_RIGHT_DIST", .HasOneValid_LASER_CLIP_RIGHT_DIST}, {"PTDENSITY_TOGGLE", .HasOneValid_PTDENSITY_TOGGLE},
                    {"HORIZONTAL_CLIPPING", .HasOneValid_HORIZONTAL_CLIPPING}, {"VERTICAL_CLIPPING", .HasOneValid_VERTICAL_CLIPPING},
                    {"RADIUS_TYPE", .HasOneValid_RADIUS_TYPE}, {"OUTER_SPACER", .HasOneValid_OUTER_SPACER},
                    {"INNER_SPACER", .HasOneValid_INNER_SPACER}, {"THEO_LENGHT", .HasOneValid_THEO_LENGHT},
                    {"THEO_DEPTH", .HasOneValid_THEO_DEPTH}, {"BF_MATH_TYPE", .HasOneValid_BF_MATH_TYPE},
                    {"SENSITIVITY_MODE", .HasOneValid_SENSITIVITY_MODE}, {"SCAN_MODE", .HasOneValid_SCAN_MODE},
                    {"REDUCTION_FILTER", .HasOneValid_REDUCTION_FILTER}, {"REDUCTION_FILTER_PERCENTAGE", .HasOneValid_REDUCTION_FILTER_PERCENTAGE},
                    {"FILTER_LINES_TOGGLE", .HasOneValid_FILTER_LINES_TOGGLE}}
                For Each column As DataGridViewColumn In curDGV.Columns
                    If hasValue.ContainsKey(column.Name) Then column.Visible = hasValue(column.Name)
                    If Array.IndexOf(sOtherKindColumns, column.Name) >= 0 Then column.Visible = False
                Next
            End With
        Catch ex As Exception
            GenericExeptionMessage(ex, "SetTheVisibilityOfTheFeatureColumns")
        End Try
    End Sub

    ''' <summary>
    ''' A K-field column is hidden when the part program has no default for that K-field, and the
    ''' modified flag when it has none at all, as AnsichtAnpassen applies it; the other columns keep
    ''' the visibility of the view.
    ''' </summary>
    Private Sub SetTheVisibilityOfTheKFieldColumnsOnTheDimensionDataGridView()
        Try
            With myKFields
                If .sDefaultKField2005 Is Nothing Then dgvDimensions.Columns("KField2005").Visible = False
                If .sDefaultKField2006 Is Nothing Then dgvDimensions.Columns("KField2006").Visible = False
                If .sDefaultKField2434 Is Nothing Then dgvDimensions.Columns("KField2434").Visible = False
                If .sDefaultKField2005 Is Nothing And .sDefaultKField2006 Is Nothing And .sDefaultKField2434 Is Nothing Then dgvDimensions.Columns("WasKFieldModified").Visible = False
            End With
        Catch ex As Exception
            GenericExeptionMessage(ex, "SetTheVisibilityOfTheKFieldColumnsOnTheDimensionDataGridView")
        End Try
    End Sub

#End Region

#Region " Reading a feature "

    ''' <summary>
    ''' Fills every value and flag of one auto feature from its command. Each field is read through
    ''' the same field number that WriteASingleFeatureToThePP writes it with, so a written value
    ''' reads back; a field the command does not have reads as an empty string. Thickness type, noms
    ''' mode and move type are held as the translated texts that the writer compares against.
    ''' </summary>
    Private Sub ReadOneAutoFeatureFromThePCDCmd(ByVal curAutoFeature As oAutoFeature)
        Try
            Dim sLanguage As String = My.Settings.sSelectedLanguage
            Dim locCmd As Command = curAutoFeature.PCDCmd
            With curAutoFeature
                .Image = GetImageFromFeaturetype(.Type)

                .F_THICKNESS = locCmd.GetText(CType(77, ENUM_FIELD_TYPES), 0)
                .IsF_THICKNESSFeature = .F_THICKNESS <> String.Empty
                .iTHICKNESS_TYPE = GetSelectedToggle(locCmd, 41)
                .sTHICKNESS_TYPE = GetTranslatedToggleText(sLanguage, .iTHICKNESS_TYPE, "dgvPPFeaturesColumn.Thickness.", "Theo", "Actl", "None")
                .F_DEPTH = locCmd.GetText(CType(78, ENUM_FIELD_TYPES), 0)
                .IsF_DEPTHFeature = .F_DEPTH <> String.Empty
                .THEO_DEPTH = locCmd.GetText(CType(555, ENUM_FIELD_TYPES), 0)
                .IsTHEO_DEPTHFeature = .THEO_DEPTH <> String.Empty
                .THEO_LENGHT = locCmd.GetText(CType(556, ENUM_FIELD_TYPES), 0)
                .F_SPACER = locCmd.GetText(CType(75, ENUM_FIELD_TYPES), 0)
                .IsF_SPACERFeature = .F_SPACER <> String.Empty
                .F_INDENT = locCmd.GetText(CType(36, ENUM_FIELD_TYPES), 0)
                .IsF_INDENTFeature = .F_INDENT <> String.Empty
                .F_AUTOMOVE = locCmd.GetText(CType(79, ENUM_FIELD_TYPES), 0)

                .iDISPLAY_PROBE_PARAMETERS = GetSelectedToggle(locCmd, 607)
                .bDISPLAY_PROBE_PARAMETERS = .iDISPLAY_PROBE_PARAMETERS = 2
                .iDISPLAY_ADVANCED_PARAMETERS = GetSelectedToggle(locCmd, 510)
                .bDISPLAY_ADVANCED_PARAMETERS = .iDISPLAY_ADVANCED_PARAMETERS = 2
                .iFIND_NOMS_TYPE = GetSelectedToggle(locCmd, 233)
                .sFIND_NOMS_TYPE = GetTranslatedToggleText(sLanguage, .iFIND_NOMS_TYPE, "dgvPPFeaturesColumn.NomsMode.", "FindNoms", "Master", "Nominals", "Vector", "SetNomsAx")
                .iMOVE_TYPE = GetSelectedToggle(locCmd, 45)
                .sMOVE_TYPE = GetTranslatedToggleText(sLanguage, .iMOVE_TYPE, "dgvPPFeaturesColumn.Movetype.", "None", "Both", "Before", "After")
                .iSNAP_TYPE = GetSelectedToggle(locCmd, 172)
                .IsSNAP_TYPEFeature = .iSNAP_TYPE > 0
                .bSNAP_TYPE = .iSNAP_TYPE = 2

                ' Every contact feature offers the pin; its state lives on the feature command.
                .IsUSEPIN_TYPEFeature = .IsContactFeature
                .bUSEPIN_TYPE = locCmd.FeatureCommand().UsePin
                .PERM_HITS = locCmd.GetText(CType(73, ENUM_FIELD_TYPES), 0)
                .IsPERM_HITSFeature = .PERM_HITS <> String.Empty

                .REF_ID = locCmd.GetText(CType(3, ENUM_FIELD_TYPES), 0)
                .LASER_FREQUENCY = locCmd.GetText(CType(560, ENUM_FIELD_TYPES), 0)
                .LASER_STRIPE_OVERLAP = locCmd.GetText(CType(561, ENUM_FIELD_TYPES), 0)
                .LASER_STRIPE_OVERSCAN = locCmd.GetText(CType(562, ENUM_FIELD_TYPES), 0)
                .LASER_EXPOSURE = locCmd.GetText(CType(563, ENUM_FIELD_TYPES), 0)
                .sLASER_FILTER_TOGGLE = locCmd.GetText(ENUM_FIELD_TYPES.LASER_FILTER_TOGGLE, 0)
                .iLASER_FILTER_TOGGLE = GetSelectedToggle(locCmd, ENUM_FIELD_TYPES.LASER_FILTER_TOGGLE)
                .sLASER_PIXEL_TOGGLE = locCmd.GetText(ENUM_FIELD_TYPES.LASER_PIXEL_TOGGLE, 0)
                .iLASER_PIXEL_TOGGLE = GetSelectedToggle(locCmd, ENUM_FIELD_TYPES.LASER_PIXEL_TOGGLE)
                .SUMMARY_MIN = locCmd.GetText(CType(866, ENUM_FIELD_TYPES), 0)
                .SUMMARY_MAX = locCmd.GetText(CType(867, ENUM_FIELD_TYPES), 0)
                .LASER_CLIP_UP_DIST = locCmd.GetText(CType(868, ENUM_FIELD_TYPES), 0)
                .LASER_CLIP_LOW_DIST = locCmd.GetText(CType(869, ENUM_FIELD_TYPES), 0)
                .LASER_CLIP_LEFT_DIST = locCmd.GetText(CType(870, ENUM_FIELD_TYPES), 0)
                .LASER_CLIP_RIGHT_DIST = locCmd.GetText(CType(871, ENUM_FIELD_TYPES), 0)
                .PTDENSITY_TOGGLE = locCmd.GetText(CType(872, ENUM_FIELD_TYPES), 0)
                .HORIZONTAL_CLIPPING = locCmd.GetText(CType(899, ENUM_FIELD_TYPES), 0)
                .VERTICAL_CLIPPING = locCmd.GetText(CType(900, ENUM_FIELD_TYPES), 0)
                Dim iRadiusType As Integer = GetSelectedToggle(locCmd, 171)
                .IsRADIUS_TYPEFeature = iRadiusType > 0
                .RADIUS_TYPE = iRadiusType = 2
                .OUTER_SPACER = locCmd.GetText(CType(851, ENUM_FIELD_TYPES), 0)
                .INNER_SPACER = locCmd.GetText(CType(850, ENUM_FIELD_TYPES), 0)
                .BF_MATH_TYPE = locCmd.GetText(ENUM_FIELD_TYPES.BF_MATH_TYPE, 0)
                .IsBF_MATH_TYPEFeature = .BF_MATH_TYPE <> String.Empty
                .SENSITIVITY_MODE = locCmd.GetText(ENUM_FIELD_TYPES.SENSITIVITY_MODE, 0)
                .SCAN_MODE = locCmd.GetText(ENUM_FIELD_TYPES.SCAN_MODE, 0)
                .REDUCTION_FILTER = GetSelectedToggle(locCmd, 864) = 2
                .REDUCTION_FILTER_PERCENTAGE = locCmd.GetText(ENUM_FIELD_TYPES.REDUCTION_FILTER_PERCENTAGE, 0)
                .FILTER_LINES_TOGGLE = locCmd.GetText(ENUM_FIELD_TYPES.FILTER_LINES_TOGGLE, 0)
            End With
        Catch ex As Exception
            GenericExeptionMessage(ex, "ReadOneAutoFeatureFromThePCDCmd")
        End Try
    End Sub

    ''' <summary>
    ''' The 1-based number of the selected choice of a toggle field, the number SetToggleString
    ''' takes; 0 when the command has no such toggle.
    ''' </summary>
    Private Function GetSelectedToggle(ByVal locCmd As Command, ByVal iField As ENUM_FIELD_TYPES) As Integer
        Dim sSelected As String = locCmd.GetText(iField, 0)
        If sSelected = String.Empty Then Return 0
        Return Array.IndexOf(locCmd.GetToggleString(iField, 0).Split("|"c), sSelected) + 1
    End Function

    Private Function GetTranslatedToggleText(ByVal sLanguage As String, ByVal iToggle As Integer, ByVal sKeyPrefix As String, ByVal ParamArray sKeys() As String) As String
        If iToggle < 1 Or iToggle > sKeys.Length Then Return String.Empty
        Return res.Read_ResX(sLanguage, sKeyPrefix & sKeys(iToggle - 1))
    End Function

    ''' <summary>
    ''' Fills one grid row from its feature: first the values, then the read-only state, then the
    ''' drop-down lists of the cells that stay editable.
    ''' </summary>
    Private Sub UpdateDataGridRow(ByVal curAutoFeature As oAutoFeature, ByVal curDGV As DataGridView, ByVal iRowIndex As Integer)
        Try
            Dim row As DataGridViewRow = curDGV.Rows(iRowIndex)
            FillTheCellsOfTheDGVRowWithDataFromFeature(curDGV, row, curAutoFeature)
            SetCellsInCurrentRowToReadOnly(curAutoFeature, curDGV, iRowIndex)
            CreateTheComboboxItemsInCurrentRow(row)
        Catch ex As Exception
            GenericExeptionMessage(ex, "UpdateDataGridRow")
        End Try
    End Sub

    ''' <summary>
    ''' The picture of a feature type; Empty for a type without one.
    ''' </summary>
    Friend Function GetImageFromFeaturetype(ByVal iType As OBTYPE) As Bitmap
        ' A laser type shows the picture of the contact type it pairs with.
        If ContactAndLaserFeaturetypes.ContainsValue(iType) Then iType = GetFeaturetypeOfTheOtherKind(iType)
        Select Case iType
            Case OBTYPE.AUTO_VECTOR_POINT
                Return My.Resources.Auto_vector_feature
            Case OBTYPE.AUTO_SURFACE_POINT
                Return My.Resources.Auto_surface_Feature
            Case OBTYPE.AUTO_EDGE_POINT
                Return My.Resources.Auto_edge_feature
            Case OBTYPE.AUTO_ANGLE_POINT
                Return My.Resources.Auto_angle_feature
            Case OBTYPE.AUTO_CORNER_POINT
                Return My.Resources.Auto_corner_feature
            Case OBTYPE.AUTO_HIGH_POINT
                Return My.Resources.Auto_high_feature
            Case OBTYPE.AUTO_LINE
                Return My.Resources.Auto_line_feature
            Case OBTYPE.AUTO_CIRCLE
                Return My.Resources.Auto_circle_feature
            Case OBTYPE.AUTO_ELLIPSE
                Return My.Resources.Auto_ellipse_feature
            Case OBTYPE.AUTO_SQUARE_SLOT
                Return My.Resources.Auto_squareslot_feature
            Case OBTYPE.AUTO_ROUND_SLOT
                Return My.Resources.Auto_roundslot_feature
            Case OBTYPE.AUTO_NOTCH_SLOT
                Return My.Resources.Auto_notchslot_feature
            Case OBTYPE.AUTO_POLYGON
                Return My.Resources.Auto_polygon_feature
            Case OBTYPE.AUTO_CYLINDER
                Return My.Resources.Auto_cylinder_feature
            Case OBTYPE.AUTO_CONE
                Return My.Resources.Auto_cone_feature
            Case OBTYPE.AUTO_SPHERE
                Return My.Resources.Auto_sphere_feature
            Case OBTYPE.AUTO_PLANE
                Return My.Resources.Auto_plane_feature
            Case Else
                Return My.Resources.Empty
        End Select
    End Function

    ''' <summary>
    ''' The laser type that stands for a contact type when a feature is toggled between the two
    ''' kinds. The part program does not tell; these pairs are this program's assumption. Contact
    ''' types not listed have no laser counterpart.
    ''' </summary>
    Private ReadOnly ContactAndLaserFeaturetypes As New Dictionary(Of OBTYPE, OBTYPE) From {
        {OBTYPE.AUTO_VECTOR_POINT, OBTYPE.LASER_VECTOR_POINT}, {OBTYPE.AUTO_SURFACE_POINT, OBTYPE.LASER_SURFACE_POINT},
        {OBTYPE.AUTO_EDGE_POINT, OBTYPE.LASER_EDGE_POINT}, {OBTYPE.AUTO_CIRCLE, OBTYPE.LASER_CIRCLE},
        {OBTYPE.AUTO_ROUND_SLOT, OBTYPE.LASER_ROUND_SLOT}, {OBTYPE.AUTO_SQUARE_SLOT, OBTYPE.LASER_SQUARE_SLOT},
        {OBTYPE.AUTO_NOTCH_SLOT, OBTYPE.LASER_NOTCH_SLOT}, {OBTYPE.AUTO_POLYGON, OBTYPE.LASER_POLYGON},
        {OBTYPE.AUTO_CYLINDER, OBTYPE.LASER_CYLINDER}, {OBTYPE.AUTO_SPHERE, OBTYPE.LASER_SPHERE},
        {OBTYPE.AUTO_PLANE, OBTYPE.LASER_PLANE}}

    ''' <summary>
    ''' The type of the other kind that stands for a feature type; the type itself when it has none.
    ''' </summary>
    Friend Function GetFeaturetypeOfTheOtherKind(ByVal iType As OBTYPE) As OBTYPE
        For Each pair As KeyValuePair(Of OBTYPE, OBTYPE) In ContactAndLaserFeaturetypes
            If pair.Key = iType Then Return pair.Value
            If pair.Value = iType Then Return pair.Key
        Next
        Return iType
    End Function

#End Region

#Region " Localization "

    ''' <summary>
    ''' Sets every text of the main window in the selected language: tabs, toolbar tooltips, menu
    ''' items, column tooltips and the flag on the language button. While the user switches the
    ''' language, the drop-down lists of every row are built again in the new language.
    ''' </summary>
    Private Sub LocalizeTheApplication()
        Try
            Dim sLanguage As String = My.Settings.sSelectedLanguage

            For Each page As TabPage In FeatureTypeTab.TabPages
                Select Case page.Name
                    Case "AutoContactFeatures"
                        page.Text = res.Read_ResX(sLanguage, "FeatureTypeTab.Contact.Text")
                    Case "AutoLaserFeatures"
                        page.Text = res.Read_ResX(sLanguage, "FeatureTypeTab.Laser.Text")
                    Case "Dimensions"
                        page.Text = res.Read_ResX(sLanguage, "FeatureTypeTab.Dimensions.Text")
                End Select
            Next

            ToolStripDropDownButton_Language.ToolTipText = res.Read_ResX(sLanguage, "ToolStripDropDownButton_Language.Tooltip")
            If ImageListFlags.Images.ContainsKey(sLanguage) Then ToolStripDropDownButton_Language.Image = ImageListFlags.Images(sLanguage)
            ToolStripMenuItem_De.Text = res.Read_ResX(sLanguage, "ToolStripMenuItem_De.Text")
            ToolStripMenuItem_En.Text = res.Read_ResX(sLanguage, "ToolStripMenuItem_En.Text")
            ToolStripButtonRefresh.ToolTipText = res.Read_ResX(sLanguage, "ToolStripButtonRefresh.ToolTipText")
            ToolStripButtonSuchen.ToolTipText = res.Read_ResX(sLanguage, "ToolStripButtonSuchen.ToolTipText")
            If ToolStripButtonVisible.Checked Then
                ToolStripButtonVisible.ToolTipText = res.Read_ResX(sLanguage, "ToolStripButtonVisible.ToolTipText_ClickToMakeInvisible")
            Else
                ToolStripButtonVisible.ToolTipText = res.Read_ResX(sLanguage, "ToolStripButtonVisible.ToolTipText_ClickToMakeVisible")
            End If
            If ToolStripButtonDockToPCDEditWindow.Checked Then
                ToolStripButtonDockToPCDEditWindow.ToolTipText = res.Read_ResX(sLanguage, "ToolStripButtonDockToPCDEditWindow.ToolTipText_ClickToUndock")
            Else
                ToolStripButtonDockToPCDEditWindow.ToolTipText = res.Read_ResX(sLanguage, "ToolStripButtonDockToPCDEditWindow.ToolTipText_ClickToDock")
            End If

            ' Each context menu item takes the text stored under its own name; an item without
            ' a text of its own keeps the one it has.
            For Each menuItem As PropertyInfo In GetType(FrmMain).GetProperties(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                If menuItem.PropertyType Is GetType(ToolStripMenuItem) AndAlso menuItem.Name.StartsWith("smi") Then
                    Dim sText As String = res.Read_ResX(sLanguage, menuItem.Name & ".Text")
                    If sText <> "" Then CType(menuItem.GetValue(Me, Nothing), ToolStripMenuItem).Text = sText
                End If
            Next
            smiUseThisThicknessForAllMarkedFeatures.Text = res.Read_ResX(sLanguage, "smiUseThisThicknessForMarkedFeatures.Text")
            smiSearchForKField.Text = res.Read_ResX(sLanguage, "smiSearchFor.Text")
            smiCustomizeCurrentViewOnKField.Text = res.Read_ResX(sLanguage, "smiCustomizeCurrentView.Text")
            smiCustomizeCurrentViewTabPage.Text = res.Read_ResX(sLanguage, "smiCustomizeCurrentView.Text")
            smiCustomizeKFields.Text = res.Read_ResX(sLanguage, "smiCustomizeKField.Text")

            SetTheColumnToolTips(dgvContactFeatures)
            SetTheColumnToolTips(dgvLaserFeatures)
            SetTheColumnToolTips(dgvDimensions)

            If bUserSelectedOtherLanguage Then
                For Each row As DataGridViewRow In dgvContactFeatures.Rows
                    CreateTheComboboxItemsInCurrentRow(row)
                Next
                For Each row As DataGridViewRow In dgvLaserFeatures.Rows
                    CreateTheComboboxItemsInCurrentRow(row)
                Next
            End If
        Catch ex As Exception
            GenericExeptionMessage(ex, "LocalizeTheApplication")
        End Try
    End Sub

#End Region

End Class
End Namespace
