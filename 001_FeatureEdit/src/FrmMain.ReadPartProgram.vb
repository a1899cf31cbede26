' Loads every command of the active PC-DMIS part program into the form's contact-feature,
' laser-feature and dimension grids, then works out which optional grid columns are worth showing.
' ReadTheCommandsFromTheActivePartProgramm walks the command list once. It checks K-field trace
' defaults, records alignments, turns each auto feature into an oAutoFeature row and passes each
' dimension command on to ProcessTheDimensionCommand. After the loop,
' ValidateThePropertiesOfTheCurrentFeatures scans the collected myAutoFeatures to set the column
' flags that the visibility setters run next. The dimension axes are then flattened into
' myDimensionAxis.
Imports PCDLRN

Namespace FeatureEdit
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This method checks wich columns on the datagrid have to be visible 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ValidateThePropertiesOfTheCurrentFeatures()

        ' Builds a fresh AutoFeatureColumns on every call, so flags left over from a previously
        ' loaded program start cleared. Each flag is only ever set to True and never reset inside
        ' the loop, so it means "at least one feature has this value". If an exception occurs, the
        ' loop stops and only the flags set before the failing feature are kept.
        Try
            myAutoFeatureColumns = New AutoFeatureColumns
            For Each myFeature As oAutoFeature In myAutoFeatures

                ' Indent, depth and spacer are tracked separately for contact and laser features.
                ' Because of the ElseIf, a feature marked as both counts only on the contact side.
                If myFeature.F_INDENT <> String.Empty Then
                    If myFeature.IsContactFeature = True Then
                        myAutoFeatureColumns.HasOneValid_F_INDENT_Contact = True
                    ElseIf myFeature.IsLaserFeature = True Then
                        myAutoFeatureColumns.HasOneValid_F_INDENT_Laser = True
                    End If
                End If

                If myFeature.F_DEPTH <> String.Empty Then
                    If myFeature.IsContactFeature = True Then
                        myAutoFeatureColumns.HasOneValid_F_DEPTH_Contact = True
                    ElseIf myFeature.IsLaserFeature = True Then
                        myAutoFeatureColumns.HasOneValid_F_DEPTH_Laser = True
                    End If
                End If

                If myFeature.F_SPACER <> String.Empty Then
                    If myFeature.IsContactFeature = True Then
                        myAutoFeatureColumns.HasOneValid_F_SPACER_Contact = True
                    ElseIf myFeature.IsLaserFeature = True Then
                        myAutoFeatureColumns.HasOneValid_F_SPACER_Laser = True
                    End If
                End If

                ' From here on the property is checked the same way whatever the feature kind: any
                ' non-empty string on any feature turns the column flag on.
                If myFeature.PERM_HITS <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_PERM_HITS = True
                End If

                If myFeature.LASER_FREQUENCY <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_LASER_FREQUENCY = True
                End If

                If myFeature.LASER_STRIPE_OVERLAP <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_LASER_STRIPE_OVERLAP = True
                End If
                If myFeature.LASER_STRIPE_OVERSCAN <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_LASER_STRIPE_OVERSCAN = True
                End If
                If myFeature.LASER_EXPOSURE <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_LASER_EXPOSURE = True
                End If

                If myFeature.sLASER_FILTER_TOGGLE <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_LASER_FILTER_TOGGLE = True
                End If
                If myFeature.sLASER_PIXEL_TOGGLE <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_LASER_PIXEL_TOGGLE = True
                End If
                If myFeature.SUMMARY_MIN <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_SUMMARY_MIN = True
                End If
                If myFeature.SUMMARY_MAX <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_SUMMARY_MAX = True
                End If
                If myFeature.LASER_CLIP_UP_DIST <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_LASER_CLIP_UP_DIST = True
                End If
                If myFeature.LASER_CLIP_LOW_DIST <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_LASER_CLIP_LOW_DIST = True
                End If
                If myFeature.LASER_CLIP_LEFT_DIST <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_LASER_CLIP_LEFT_DIST = True
                End If
                If myFeature.LASER_CLIP_RIGHT_DIST <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_LASER_CLIP_RIGHT_DIST = True
                End If


                If myFeature.PTDENSITY_TOGGLE <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_PTDENSITY_TOGGLE = True
                End If

                If myFeature.HORIZONTAL_CLIPPING <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_HORIZONTAL_CLIPPING = True
                End If
                If myFeature.VERTICAL_CLIPPING <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_VERTICAL_CLIPPING = True
                End If

                ' RADIUS_TYPE is tested as a Boolean, not as a string, so only features where it
                ' is True turn the flag on.
                If myFeature.RADIUS_TYPE = True Then
                    myAutoFeatureColumns.HasOneValid_RADIUS_TYPE = True
                End If

                If myFeature.OUTER_SPACER <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_OUTER_SPACER = True
                End If

                If myFeature.INNER_SPACER <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_INNER_SPACER = True
                End If

                If myFeature.THEO_DEPTH <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_THEO_DEPTH = True
                End If

                If myFeature.THEO_LENGHT <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_THEO_LENGHT = True
                End If


                If myFeature.BF_MATH_TYPE <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_BF_MATH_TYPE = True
                End If

                If myFeature.SENSITIVITY_MODE <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_SENSITIVITY_MODE = True
                End If

                If myFeature.SCAN_MODE <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_SCAN_MODE = True
                End If

                ' REDUCTION_FILTER is also a Boolean, while its percentage below is treated as a
                ' string like the other properties.
                If myFeature.REDUCTION_FILTER = True Then
                    myAutoFeatureColumns.HasOneValid_REDUCTION_FILTER = True
                End If

                If myFeature.REDUCTION_FILTER_PERCENTAGE <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_REDUCTION_FILTER_PERCENTAGE = True
                End If

                If myFeature.FILTER_LINES_TOGGLE <> String.Empty Then
                    myAutoFeatureColumns.HasOneValid_FILTER_LINES_TOGGLE = True
                End If


            Next
        Catch ex As Exception
            GenericExeptionMessage(ex, "ValidateThePropertiesOfTheCurrentFeatures")
        End Try

    End Sub


    ''' <summary>
    ''' This method reads all the commands from the active part programm in PCDMIS
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub ReadTheCommandsFromTheActivePartProgramm()

        ' These locals are not assigned before use and rely on Visual Basic's default of 0. The
        ' two feature counters also decide when a tab page is first added and what index each
        ' feature receives.
        Dim iAutoContactFeaturesCount As Integer
        Dim iDimensionCount As Integer
        Dim iAutoLaserFeaturesCount As Integer
        Dim iCommandType As OBTYPE

        Dim sCurrentLanguageSymbol As String

        Try

            ' Both dimension collections are emptied here, so rebuilding myDimensionAxis after the
            ' loop does not duplicate axes from a previous load.
            myDimensionAxis.Clear()
            MyPPDimensions.PPDimensions.Clear()

            ' The grids stay hidden while rows are added and are shown again in the Finally block.
            Me.dgvContactFeatures.Hide()
            Me.dgvLaserFeatures.Hide()
            Me.dgvDimensions.Hide()

            'get the language symbol to use for the error text translation...
            sCurrentLanguageSymbol = My.Settings.sSelectedLanguage

            'clear the old parameters of the old part program if any been loaded before
            If i_sCOP IsNot Nothing Then
                ' Shrinks the alignment-name array to a single element (index 0 is kept) before
                ' new alignments are appended after it.
                ReDim Preserve i_sCOP(0)
            End If

            'clear old datagrid stuff first
            Me.dgvContactFeatures.Rows.Clear()
            Me.dgvLaserFeatures.Rows.Clear()

            iDimensionCount = 0

            ' With the visibility button unchecked, PC-DMIS is hidden for the whole read and
            ' restored after the loop. When it is checked, PC-DMIS is brought forward and its
            ' status bar shows progress.
            If Me.ToolStripButtonVisible.Checked = False Then
                pcd.Visible = False
            Else
                pcd.SetActive()
            End If

            SPB1.Visible = True
            SPB1.Value = 0
            SPB1.Step = 1
            ' Both progress bars step once per command, so after the last command each reaches
            ' exactly cmds.Count.
            SPB1.Maximum = cmds.Count

            MySplash.SPB2.Value = 0
            MySplash.SPB2.Step = 1
            MySplash.SPB2.Maximum = cmds.Count

            ' Resetting these to Nothing means a program without K-field trace fields does not
            ' keep the defaults read from an earlier program.
            myKFields.sDefaultKField2005 = Nothing
            myKFields.sDefaultKField2006 = Nothing
            myKFields.sDefaultKField2434 = Nothing


            ' The PC-DMIS command collection is indexed from 1, so the loop runs from 1 to Count
            ' inclusive.
            For idx As Integer = 1 To cmds.Count

                cmd = cmds.Item(idx)

                SPB1.PerformStep()
                SPB1.Refresh()

                MySplash.SPB2.PerformStep()
                MySplash.SPB2.Refresh()
                MySplash.Refresh()


                Dim sText As String = ""
                If Me.ToolStripButtonVisible.Checked = True Then
                    sText = "Reading command " & idx & " of " & cmds.Count
                    pcd.StatusBar = sText
                End If


                Dim bIsContactFeature As Boolean = False
                Dim bIsLaserFeature As Boolean = False

                ' Trace fields named exactly "K2005/0", "K2006/0" or "K2434/0" carry
                ' comma-separated default K-field numbers. All other trace names fall through the
                ' Select without effect.
                If cmd.IsTraceField = True Then
                    Dim sFullName As String = cmd.GetText(ENUM_FIELD_TYPES.TRACE_NAME, 0)
                    Dim sTraceValue As String = cmd.GetText(ENUM_FIELD_TYPES.TRACE_VALUE, 0)

                    Dim arrKField2005() As String
                    Dim arrKField2006() As String
                    Dim arrKField2434() As String

                    Select Case sFullName
                        Case "K2005/0"
                            ' The stored default is the trimmed trace value. sFullKField takes the
                            ' part before "/", e.g. "K2005", for the error text.
                            myKFields.sDefaultKField2005 = sTraceValue.Trim(" "c)
                            Dim sFullKField As String = sFullName.Split("/"c)(0)
                            arrKField2005 = myKFields.sDefaultKField2005.Split(","c)
                            For Each sKFieldValue As String In arrKField2005
                                ' K2005 accepts 0 to 4. Each entry is trimmed before matching, so
                                ' "0, 3" passes. For "0, 5", the entry "5" reaches Case Else. An
                                ' empty entry, such as from "0,,1" or from an empty trace value,
                                ' also reaches Case Else.
                                Select Case sKFieldValue.Trim(" "c)
                                    Case "0"
                                    Case "1"
                                    Case "2"
                                    Case "3"
                                    Case "4"
                                    Case Else
                                        '-Error if any other number is used
                                        Dim sMsg() As String = {res.Read_ResX(sCurrentLanguageSymbol, "InvalidDefaultK-FieldNumberInTracefield"), " ", sFullName, ": ", myKFields.sDefaultKField2005, vbCrLf & vbCrLf, sKFieldValue, " ", res.Read_ResX(sCurrentLanguageSymbol, "IsNoAValidNumberForK-Field"), " ", sFullKField, "." & vbCrLf & vbCrLf, res.Read_ResX(sCurrentLanguageSymbol, "TheApplicationWillTerminate")}

                                        System.Windows.Forms.MessageBox.Show(String.Concat(sMsg), My.Application.Info.ProductName & " - " & res.Read_ResX(sCurrentLanguageSymbol, "InvalidK-FieldNumber"), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1, System.Windows.Forms.MessageBoxOptions.DefaultDesktopOnly)


                                        ' PC-DMIS is made visible again before End, which stops
                                        ' the whole application at once after the message is
                                        ' confirmed.
                                        pcd.Visible = True
                                        End
                                End Select
                            Next
                        Case "K2006/0"
                            myKFields.sDefaultKField2006 = sTraceValue.Trim(" "c)
                            Dim sFullKField As String = sFullName.Split("/"c)(0)
                            arrKField2006 = myKFields.sDefaultKField2006.Split(","c)
                            For Each sKFieldValue As String In arrKField2006
                                ' K2006 accepts only 0 or 1. Any other entry, an empty one
                                ' included, ends the application the same way as for K2005.
                                Select Case sKFieldValue.Trim(" "c)
                                    Case "0"
                                    Case "1"
                                    Case Else
                                        '-Error if any other number is used
                                        Dim sMsg() As String = {res.Read_ResX(sCurrentLanguageSymbol, "InvalidDefaultK-FieldNumberInTracefield"), " ", sFullName, ": ", myKFields.sDefaultKField2006, vbCrLf & vbCrLf, sKFieldValue, " ", res.Read_ResX(sCurrentLanguageSymbol, "IsNoAValidNumberForK-Field"), " ", sFullKField, "." & vbCrLf & vbCrLf, res.Read_ResX(sCurrentLanguageSymbol, "TheApplicationWillTerminate")}

                                        System.Windows.Forms.MessageBox.Show(String.Concat(sMsg), My.Application.Info.ProductName & " - " & res.Read_ResX(sCurrentLanguageSymbol, "InvalidK-FieldNumber"), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1, System.Windows.Forms.MessageBoxOptions.DefaultDesktopOnly)

                                        pcd.Visible = True
                                        End
                                End Select
                            Next
                        Case "K2434/0"
                            myKFields.sDefaultKField2434 = sTraceValue.Trim(" "c)
                            Dim sFullKField As String = sFullName.Split("/"c)(0)
                            arrKField2434 = myKFields.sDefaultKField2434.Split(","c)
                            For Each sKFieldValue As String In arrKField2434
                                ' K2434 follows the same rule as K2006: only 0 or 1 is allowed,
                                ' and anything else shows the message and ends the application.
                                Select Case sKFieldValue.Trim(" "c)
                                    Case "0"
                                    Case "1"
                                    Case Else
                                        Dim sMsg() As String = {res.Read_ResX(sCurrentLanguageSymbol, "InvalidDefaultK-FieldNumberInTracefield"), " ", sFullName, ": ", myKFields.sDefaultKField2434, vbCrLf & vbCrLf, sKFieldValue, " ", res.Read_ResX(sCurrentLanguageSymbol, "IsNoAValidNumberForK-Field"), " ", sFullKField, "." & vbCrLf & vbCrLf, res.Read_ResX(sCurrentLanguageSymbol, "TheApplicationWillTerminate")}

                                        System.Windows.Forms.MessageBox.Show(String.Concat(sMsg), My.Application.Info.ProductName & " - " & res.Read_ResX(sCurrentLanguageSymbol, "InvalidK-FieldNumber"), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1, System.Windows.Forms.MessageBoxOptions.DefaultDesktopOnly)

                                        pcd.Visible = True
                                        End
                                End Select
                            Next
                    End Select


                End If

                ' Any DCC command counts as a contact feature. The contact tab page is created
                ' only when the first one is found, because the counter is still 0 at that point.
                If cmd.IsDCCFeature = True Then
                    bIsContactFeature = True
                    If iAutoContactFeaturesCount = 0 Then
                        AddNewTabPageForContactFeatures()
                    End If
                End If

                ' Each alignment's ID is appended to i_sCOP, and i_iCOP is resized to the same
                ' length. The matching i_iCOP entry is the number of auto features read before it,
                ' e.g. after 3 contact and 2 laser features it stores 5.
                If cmd.Type = OBTYPE.ALIGNMENT Then
                    'append the shared origin of the PP to the COP arrays
                    If i_sCOP IsNot Nothing Then
                        ReDim Preserve i_sCOP(i_sCOP.Length)
                    End If
                    ReDim Preserve i_iCOP(i_sCOP.Length - 1)
                    i_sCOP(i_sCOP.Length - 1) = cmd.ID
                    i_iCOP(i_iCOP.Length - 1) = iAutoContactFeaturesCount + iAutoLaserFeaturesCount
                End If

                ' Only these laser command types count as laser features. As with contact
                ' features, the laser tab page is added on the first match.
                If cmd.Type = OBTYPE.LASER_VECTOR_POINT Or
                   cmd.Type = OBTYPE.LASER_SURFACE_POINT Or
                   cmd.Type = OBTYPE.LASER_ROUND_SLOT Or
                   cmd.Type = OBTYPE.LASER_EDGE_POINT Or
                   cmd.Type = OBTYPE.LASER_CIRCLE Or
                   cmd.Type = OBTYPE.LASER_SQUARE_SLOT Or
                   cmd.Type = OBTYPE.LASER_NOTCH_SLOT Or
                   cmd.Type = OBTYPE.LASER_POLYGON Or
                   cmd.Type = OBTYPE.LASER_SPHERE Or
                   cmd.Type = OBTYPE.LASER_PLANE Or
                   cmd.Type = OBTYPE.LASER_CYLINDER Then

                    'set the flag to true so the page for laser features can be added
                    bIsLaserFeature = True
                    If iAutoLaserFeaturesCount = 0 Then
                        AddNewTabPageForLaserFeatures()
                    End If
                End If

                ' If a command were flagged both ways, the ElseIf counts it only as a contact
                ' feature and puts it in the contact grid.
                If bIsContactFeature = True Or bIsLaserFeature = True Then
                    Dim curDGV As DataGridView = Nothing
                    If bIsContactFeature = True Then
                        iAutoContactFeaturesCount += 1
                        curDGV = Me.dgvContactFeatures
                    ElseIf bIsLaserFeature = True Then
                        iAutoLaserFeaturesCount += 1
                        curDGV = Me.dgvLaserFeatures
                    End If

                    'Create new instance of an automatic Feature
                    Dim UIDHighPart As Integer
                    Dim UIDLowPart As Integer
                    ' GetUniqueID fills the two parts through its ByRef arguments. They are stored
                    ' on the feature together with the live command object.
                    cmd.GetUniqueID(UIDHighPart, UIDLowPart)
                    Dim newFeature As New oAutoFeature
                    myAutoFeatures.Add(newFeature)

                    newFeature.Name = cmd.ID
                    newFeature.Type = cmd.Type

                    newFeature.UIDHiPart = UIDHighPart
                    newFeature.UIDLoPart = UIDLowPart
                    newFeature.PCDCmd = cmd

                    ' The numbering is 1-based and counts both kinds together, so the third auto
                    ' feature in the program gets 3, whether it is contact or laser.
                    ' FeatureIndexInPp receives the same value.
                    newFeature.NumberInPP = iAutoContactFeaturesCount + iAutoLaserFeaturesCount
                    If bIsContactFeature = True Then
                        newFeature.IsContactFeature = True
                    End If
                    If bIsLaserFeature = True Then
                        newFeature.IsLaserFeature = True
                    End If

                    If Me.ToolStripButtonVisible.Checked = True Then
                        pcd.StatusBar = sText & " - reading auto feature " & newFeature.PCDCmd.ID
                    End If

                    newFeature.FeatureIndexInPp = iAutoContactFeaturesCount + iAutoLaserFeaturesCount


                    ' A newly read feature starts unmodified. ReadOneAutoFeatureFromThePCDCmd then
                    ' fills its properties from the command before the grid row is written.
                    newFeature.IsModifiedFeature = False

                    ReadOneAutoFeatureFromThePCDCmd(newFeature)


                    'add all auto features to the datagridview 
                    curDGV.Rows.Add(New DataGridViewRow)
                    ' The row is appended first, then filled by UpdateDataGridRow using RowCount -
                    ' 1 as the target row index.
                    UpdateDataGridRow(newFeature, curDGV, curDGV.RowCount - 1)

                End If

                iCommandType = cmd.Type
                ' Every listed type, including the bare numeric codes, is handled as a dimension.
                ' A command matching none of them is ignored here.
                Select Case iCommandType
                    ' Commands of these types are dimensions. The dimension tab is added on the
                    ' first match, and idx passes the 1-based command position.
                    Case OBTYPE.DIMENSION_PROFILE, OBTYPE.DIMENSION_CONICITY, OBTYPE.DIMENSION_SPHERICITY, OBTYPE.DIMENSION_CYLINDRICITY,
                         OBTYPE.DIMENSION_A_LOCATION, OBTYPE.DIMENSION_ANGULARITY, 1117, OBTYPE.DIMENSION_TRUE_X_LOCATION,
                         OBTYPE.DIMENSION_COAXIALITY, OBTYPE.DIMENSION_PERPENDICULARITY, OBTYPE.DIMENSION_RUNOUT, OBTYPE.DIMENSION_D_LOCATION,
                         OBTYPE.DIMENSION_END_LOCATION, OBTYPE.DIMENSION_TRUE_END_POSITION, 1018, OBTYPE.DIMENSION_H_LOCATION, 182,
                         OBTYPE.DIMENSION_CONCENTRICITY, OBTYPE.DIMENSION_PA_LOCATION, OBTYPE.DIMENSION_L_LOCATION, OBTYPE.DIMENSION_FLATNESS,
                         OBTYPE.DIMENSION_PD_LOCATION, OBTYPE.DIMENSION_STRAIGHTNESS, OBTYPE.DIMENSION_V_LOCATION, OBTYPE.DIMENSION_ROUNDNESS, 1118,
                         OBTYPE.DIMENSION_R_LOCATION, 1019, OBTYPE.DIMENSION_S_LOCATION, OBTYPE.DIMENSION_RS_LOCATION, OBTYPE.DIMENSION_PARALLELISM,
                         OBTYPE.DIMENSION_RT_LOCATION, OBTYPE.DIMENSION_START_LOCATION, OBTYPE.DIMENSION_TRUE_START_POSITION, 1020,
                         OBTYPE.DIMENSION_SYMMETRY, OBTYPE.DIMENSION_T_LOCATION, 1214, 1215, 1216, OBTYPE.DIMENSION_FORMAT,
                         OBTYPE.DIMENSION_INFORMATION, 1209, OBTYPE.DIMENSION_3D_DISTANCE, 1217, 1210, 1212, 1208, 1207, 1218,
                         OBTYPE.DIMENSION_2D_DISTANCE, 1219, 1211, 1213, OBTYPE.DIMENSION_2D_ANGLE, OBTYPE.DIMENSION_3D_ANGLE,
                         OBTYPE.DIMENSION_KEYIN, OBTYPE.DIMENSION_PR_LOCATION, OBTYPE.DIMENSION_X_LOCATION, OBTYPE.DIMENSION_Y_LOCATION,
                         OBTYPE.DIMENSION_Z_LOCATION
                        iDimensionCount += 1
                        If iDimensionCount = 1 Then
                            AddNewTabPageForDimensions()
                        End If
                        ProcessTheDimensionCommand(cmd, idx)
                End Select

            Next

            ' Runs after the loop so that the column flags reflect every feature read, before the
            ' three visibility setters are called.
            ValidateThePropertiesOfTheCurrentFeatures()

            SetTheVisibilityOfTheColumnsOnTheLaserDataGridView()
            SetTheVisibilityOfTheColumnsOnTheContactDataGridView()
            SetTheVisibilityOfTheKFieldColumnsOnTheDimensionDataGridView()


            ' Gathers the axes of every parsed dimension into one flat list, keeping the order of
            ' the dimensions and of their axes.
            For Each curPPDimension As oOnePPDimension In MyPPDimensions.PPDimensions
                For Each axis As oDimensionAxis In curPPDimension.Axis
                    myDimensionAxis.Add(axis)

                Next
            Next

            ' Undoes the choice made before the loop: a hidden PC-DMIS is shown and activated
            ' again, otherwise its progress text is cleared.
            If Me.ToolStripButtonVisible.Checked = False Then
                pcd.Visible = True
                pcd.SetActive()
            Else
                pcd.StatusBar = ""
            End If


            ' A grid is made visible and auto-sized only if at least one feature of its kind was
            ' read.
            If iAutoLaserFeaturesCount > 0 Then
                Me.dgvLaserFeatures.Visible = True
                Me.dgvLaserFeatures.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            End If
            If iAutoContactFeaturesCount > 0 Then
                Me.dgvContactFeatures.Visible = True
                Me.dgvContactFeatures.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            End If
        Catch ex As Exception
            ' All failures in the read are reported through the shared exception handler under
            ' this label.
            GenericExeptionMessage(ex, "FillTheGridWithPCDAutoFeatures")
        Finally
            ' Runs on success and on a caught exception alike. It shows the grids again, closes
            ' the splash and progress bar, and leaves PC-DMIS visible.
            Me.dgvContactFeatures.Show()
            Me.dgvLaserFeatures.Show()
            Me.dgvDimensions.Show()

            MySplash.Visible = False
            pcd.Visible = True
            SPB1.Visible = False
        End Try

    End Sub

End Class
End Namespace
