' Turns the part program's dimension commands into in-memory dimension records and shows their
' axes in the dimensions grid. ProcessTheDimensionCommand is handed one PCDLRN command at a time
' and dispatches by type. A start location opens a new oOnePPDimension in MyPPDimensions and reads
' up to three K-field trace commands placed directly before it. Each supported axis command
' appends an oDimensionAxis with its K2005, K2006 and K2434 values. The end location stamps every
' collected axis with the dimension's start UID, position and feature ID. The MyDimension field
' and the shared myKFields object carry state between these calls, so commands must arrive in
' program order: start, then axes, then end. FillTheDimensionsDataGridViewWithPCDDimensions
' separately builds one grid row per entry of myDimensionAxis.
Imports System.Windows.Forms

Namespace FeatureEdit
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The dimension currently being assembled: set by a start location, extended by each axis
    ''' command and completed by the end location. It stays Nothing until the first start location,
    ''' so an axis or end command before that fails on MyDimension.Axis and is reported by the
    ''' method's Catch.
    ''' </summary>
    Private MyDimension As oOnePPDimension

#Region "Functions for the PP-Cmd's"
    ''' <summary>
    ''' Rebuilds the grid from scratch, one row per entry of myDimensionAxis in list order. The grid
    ''' is hidden and a progress bar is stepped per axis while rows are added. The Finally block
    ''' shows the grid again and hides the bar even if a row throws, so an error leaves a partly
    ''' filled but visible grid.
    ''' </summary>
    Friend Sub FillTheDimensionsDataGridViewWithPCDDimensions()
        Try
            dgvDimensions.Hide()

            Dim sLanguage As String = My.Settings.sSelectedLanguage

            dgvDimensions.Rows.Clear()

            SPB1.Visible = True
            SPB1.Value = 0
            SPB1.Step = 1
            SPB1.Minimum = 0
            ' Maximum equals the axis count and each pass steps by 1, so the bar is full exactly
            ' at the last axis; with zero axes the loop does not run and only the Finally block
            ' has an effect.
            SPB1.Maximum = myDimensionAxis.Count

            For Each dimAxisItem As oDimensionAxis In myDimensionAxis
                SPB1.PerformStep()
                SPB1.Refresh()

                ' NumberInPP is the 1-based list position, e.g. the third entry in myDimensionAxis
                ' gets 3.
                dimAxisItem.NumberInPP = myDimensionAxis.IndexOf(dimAxisItem) + 1

                Dim bitmapImage As System.Drawing.Bitmap = Nothing

                'Bitmap for the Dimension-Type
                Select Case dimAxisItem.PCDCmd.Type
                    ' Every location axis letter shares one icon, 2D and 3D distances share
                    ' another, and 2D and 3D angles a third; any other type gets the empty image.
                    Case OBTYPE.DIMENSION_X_LOCATION, OBTYPE.DIMENSION_Y_LOCATION, OBTYPE.DIMENSION_Z_LOCATION, OBTYPE.DIMENSION_D_LOCATION, OBTYPE.DIMENSION_R_LOCATION, OBTYPE.DIMENSION_A_LOCATION, OBTYPE.DIMENSION_T_LOCATION, OBTYPE.DIMENSION_V_LOCATION, OBTYPE.DIMENSION_L_LOCATION, OBTYPE.DIMENSION_PR_LOCATION, OBTYPE.DIMENSION_PA_LOCATION, OBTYPE.DIMENSION_PD_LOCATION, OBTYPE.DIMENSION_RS_LOCATION, OBTYPE.DIMENSION_RT_LOCATION, OBTYPE.DIMENSION_S_LOCATION, OBTYPE.DIMENSION_H_LOCATION
                        bitmapImage = My.Resources.Resources.Dimension_Location
                    Case OBTYPE.DIMENSION_2D_DISTANCE, OBTYPE.DIMENSION_3D_DISTANCE
                        bitmapImage = My.Resources.Resources.Dimension_Distance
                    Case OBTYPE.DIMENSION_2D_ANGLE, OBTYPE.DIMENSION_3D_ANGLE
                        bitmapImage = My.Resources.Resources.Dimension_Angle
                    Case Else
                        bitmapImage = My.Resources.Resources.Empty
                End Select

                Dim bDimMeasurementOnOff As Boolean = False

                ' A single space, not an empty string, is shown when the axis has no value for
                ' that K-field.
                Dim cK2005 As String = " "
                Dim cK2006 As String = " "
                Dim cK2434 As String = " "

                If dimAxisItem.KField2005Value IsNot Nothing Then
                    ' The stored value is a position in the field's KFeldItems list; CInt turns it
                    ' into the index, so a value of "2" shows the display text of KFeldItems(2).
                    cK2005 = mySupportedKFelder("K2005").KFeldItems(CInt(dimAxisItem.KField2005Value)).KFeldDisplayValue
                End If

                If dimAxisItem.KField2006Value IsNot Nothing Then
                    cK2006 = mySupportedKFelder("K2006").KFeldItems(CInt(dimAxisItem.KField2006Value)).KFeldDisplayValue
                End If
                If dimAxisItem.KField2434Value IsNot Nothing Then
                    cK2434 = mySupportedKFelder("K2434").KFeldItems(CInt(dimAxisItem.KField2434Value)).KFeldDisplayValue
                End If

                ' Minus is negated for display, so a Minus of 0.05 appears as -0.0500; nominal and
                ' plus are likewise formatted with four decimals via "f4".
                Dim dNegatedMinus As Double = dimAxisItem.PCDDimensionCmd.Minus * -1

                Dim sFeatureID As String = Nothing
                ' Location and true-position axes show the feature ID taken from the start
                ' location command; all other types show the dimension command's own ID.
                If dimAxisItem.PCDDimensionCmd.IsLocationAxis = True Or dimAxisItem.PCDDimensionCmd.IsTruePosAxis = True Then
                    sFeatureID = dimAxisItem.FeatureID
                Else
                    sFeatureID = dimAxisItem.PCDDimensionCmd.ID
                End If

                ' The argument order must match the grid's column order; bDimMeasurementOnOff is
                ' always False at this point and fills two of the boolean columns.
                dgvDimensions.Rows.Add(bitmapImage, CInt(dimAxisItem.PCDCmd.Type), dimAxisItem.Name, dimAxisItem.NumberInPP, bDimMeasurementOnOff, dimAxisItem.PCDDimensionCmd.AxisLetter, dimAxisItem.PCDDimensionCmd.NOMINAL.ToString("f4"), dimAxisItem.PCDDimensionCmd.Plus.ToString("f4"), dNegatedMinus.ToString("f4"), cK2005, cK2006, cK2434, bDimMeasurementOnOff, sFeatureID)
                ' Under Mono, Rows.Add raises CellValueChanged for each value after WasModified,
                ' which marks the row modified; a freshly read row counts as unchanged.
                dgvDimensions.Rows(dgvDimensions.RowCount - 1).Cells("WasModified").Value = False

                'Combobox in the DGV for the KField2005, KField2006, KField2434 anlegen
                Dim KField2005ComboBox As DataGridViewComboBoxCell = CType(dgvDimensions.Rows(dgvDimensions.RowCount - 1).Cells("KField2005"), DataGridViewComboBoxCell)
                ' Items are cleared first; afterwards only entries flagged IsKFeldValueUsed are
                ' added, in KFeldItems order, so an entry's position in the combo box need not
                ' equal its KFeldItems index.
                KField2005ComboBox.Items.Clear()

                If mySupportedKFelder("K2005") IsNot Nothing Then
                    With mySupportedKFelder("K2005")
                        For i As Integer = 0 To .KFeldItems.Count - 1
                            If .KFeldItems(i).IsKFeldValueUsed Then KField2005ComboBox.Items.Add(.KFeldItems(i).KFeldDisplayValue)
                        Next
                    End With
                End If

                ' K2006 and then K2434 get their combo boxes built the same way as K2005.
                Dim KField2006ComboBox As DataGridViewComboBoxCell = CType(dgvDimensions.Rows(dgvDimensions.RowCount - 1).Cells("KField2006"), DataGridViewComboBoxCell)
                KField2006ComboBox.Items.Clear()

                If mySupportedKFelder("K2006") IsNot Nothing Then
                    With mySupportedKFelder("K2006")
                        For i As Integer = 0 To .KFeldItems.Count - 1
                            If .KFeldItems(i).IsKFeldValueUsed Then KField2006ComboBox.Items.Add(.KFeldItems(i).KFeldDisplayValue)
                        Next
                    End With
                End If

                Dim KField2434ComboBox As DataGridViewComboBoxCell = CType(dgvDimensions.Rows(dgvDimensions.RowCount - 1).Cells("KField2434"), DataGridViewComboBoxCell)
                KField2434ComboBox.Items.Clear()

                If mySupportedKFelder("K2434") IsNot Nothing Then
                    With mySupportedKFelder("K2434")
                        For i As Integer = 0 To .KFeldItems.Count - 1
                            If .KFeldItems(i).IsKFeldValueUsed Then KField2434ComboBox.Items.Add(.KFeldItems(i).KFeldDisplayValue)
                        Next
                    End With
                End If

                ' Master-arm commands tint the icon cell tomato and slave-arm commands spring
                ' green; a command flagged as both gets the master colour because that test comes
                ' first.
                If dimAxisItem.PCDCmd.MasterArm Then
                    dgvDimensions.Rows(dgvDimensions.Rows.Count - 1).Cells("DimensionBitmapImage").Style.BackColor = Color.Tomato
                ElseIf dimAxisItem.PCDCmd.SlaveArm Then
                    dgvDimensions.Rows(dgvDimensions.Rows.Count - 1).Cells("DimensionBitmapImage").Style.BackColor = Color.SpringGreen
                End If

                ' The type column holds the numeric OBTYPE, so its tooltip shows the enum name as
                ' readable text.
                dgvDimensions.Rows(dgvDimensions.Rows.Count() - 1).Cells("DimensionTypeID").ToolTipText = dimAxisItem.PCDCmd.Type.ToString()

            Next

            ' Columns are sized once after all rows are in, not after each row.
            dgvDimensions.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        Catch ex As Exception
            GenericExeptionMessage(ex, "CreateAndFillTheDimensionsDataGridViewWithPCDDimensions")
        Finally
            ' Runs on success and on failure alike: the grid and pcd become visible again and the
            ' progress bar is hidden.
            dgvDimensions.Show()
            pcd.Visible = True
            SPB1.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches one command by its OBTYPE. Plain location axes go to ProcessDimensionAxis, 2D/3D
    ''' distances and angles go to ProcessDistanceDimension, and start and end locations open and
    ''' close the current dimension. Form tolerances, FCF, keyin and other listed types are passed
    ''' over and leave MyDimension unchanged, and unlisted types fall out of the Select with nothing
    ''' done. Errors raised here are reported through GenericExeptionMessage rather than passed to
    ''' the caller.
    ''' </summary>
    Public Sub ProcessTheDimensionCommand(ByVal cmd As PCDLRN.Command, ByRef IndexCmdInPP As Integer)
        Try
            Select Case cmd.Type

                Case OBTYPE.DIMENSION_3D_ANGLE
                    ProcessDistanceDimension(cmd)
                Case OBTYPE.DIMENSION_3D_DISTANCE
                    ProcessDistanceDimension(cmd)
                Case OBTYPE.DIMENSION_2D_ANGLE
                    ProcessDistanceDimension(cmd)
                Case OBTYPE.DIMENSION_2D_DISTANCE
                    ProcessDistanceDimension(cmd)
                Case OBTYPE.DIMENSION_A_LOCATION
                    ' Axis handling depends on an earlier start location having set MyDimension.
                    ProcessDimensionAxis(cmd)
                Case OBTYPE.DIMENSION_PARALLELISM
                    'Ignore this For Now
                Case OBTYPE.DIMENSION_SYMMETRY
                    'Ignore this For now
                Case OBTYPE.DIMENSION_FLATNESS
                    'Ignore this For Now
                Case OBTYPE.DIMENSION_RUNOUT
                    'Ignore this For Now
                Case OBTYPE.DIMENSION_PERPENDICULARITY
                    'Ignore this For now
                Case OBTYPE.DIMENSION_ANGULARITY
                    'Ignore this For Now
                Case OBTYPE.DIMENSION_D_LOCATION
                    ProcessDimensionAxis(cmd)
                Case OBTYPE.DIMENSION_END_LOCATION
                    ' Start and end location commands bracket the axis commands of one dimension.
                    ProcessDIMENSION_END_LOCATION(cmd)
                Case OBTYPE.DIMENSION_ROUNDNESS
                    'Ignore this For Now
                Case OBTYPE.DIMENSION_TRUE_START_POSITION
                    'Ignore this For Now
                Case OBTYPE.DIMENSION_FORMAT
                    'Ignore this For Now
                Case OBTYPE.DIMENSION_H_LOCATION
                    ProcessDimensionAxis(cmd)
                Case OBTYPE.DIMENSION_INFORMATION
                    'Ignore this For Now
                Case OBTYPE.DIMENSION_PROFILE
                    'Ignore this For Now
                Case OBTYPE.DIMENSION_PA_LOCATION
                    ProcessDimensionAxis(cmd)
                Case OBTYPE.DIMENSION_L_LOCATION
                    ProcessDimensionAxis(cmd)
                Case OBTYPE.DIMENSION_CONICITY
                    'Ignore this For Now
                Case OBTYPE.DIMENSION_PD_LOCATION
                    ProcessDimensionAxis(cmd)
                Case OBTYPE.DIMENSION_CYLINDRICITY
                    'Ignore this For Now
                Case OBTYPE.DIMENSION_V_LOCATION
                    ProcessDimensionAxis(cmd)
                Case OBTYPE.DIMENSION_SPHERICITY
                    'Ignore this For now
                Case OBTYPE.DIMENSION_COAXIALITY
                    'Ignore this For Now
                Case OBTYPE.DIMENSION_SPHERICITY
                    'Ignore this For now
                Case OBTYPE.DIMENSION_R_LOCATION
                    ProcessDimensionAxis(cmd)
                Case OBTYPE.DIMENSION_FLATNESS
                    'Ignore this For Now
                Case OBTYPE.DIMENSION_TRUE_END_POSITION
                    'Ignore this For Now
                Case OBTYPE.DIMENSION_S_LOCATION
                    ProcessDimensionAxis(cmd)
                Case OBTYPE.DIMENSION_RS_LOCATION
                    ProcessDimensionAxis(cmd)
                Case OBTYPE.DIMENSION_KEYIN
                    'Ignore this For now
                Case OBTYPE.DIMENSION_RT_LOCATION
                    ProcessDimensionAxis(cmd)
                Case OBTYPE.DIMENSION_START_LOCATION
                    ProcessDIMENSION_START_LOCATION(cmd)
                Case OBTYPE.DIMENSION_STRAIGHTNESS
                    'Ignore this For Now
                Case OBTYPE.DIMENSION_TRUE_X_LOCATION
                    'Ignore this For Now
                Case OBTYPE.DIMENSION_CONCENTRICITY
                    'Ignore this For now
                Case OBTYPE.DIMENSION_T_LOCATION
                    ProcessDimensionAxis(cmd)
                Case OBTYPE.DIMENSION_KEYIN
                    'Ignore this For now

                Case OBTYPE.DIMENSION_FCF_SYMMETRY
                    'Ignore this For Now
                    Exit Sub
                ' Exit Sub here has the same outcome as the empty cases above, because no code
                ' follows the Select.
                Case OBTYPE.DIMENSION_FCF_LOCATION
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_LOCATION
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_DISTANCE
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_PROFILE_LINE
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_PROFILE_SURFACE
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_PARALLELISM
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_FLATNESS
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_ANGLE
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_FLATNESS
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_ANGLE
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_CIRCULAR_RUNOUT
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_CONCENTRICITY
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_PERPENDICULARITY
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_ANGULARITY
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_WIDTH
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_POSITION
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_CONICITY
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_TOTAL_RUNOUT
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_COAXIALITY
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_STRAIGHTNESS
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_CIRCULARITY
                    'Ignore this For Now
                    Exit Sub
                Case OBTYPE.DIMENSION_FCF_CYLINDRICITY
                    'Ignore this For Now
                    Exit Sub

                Case OBTYPE.DIMENSION_PR_LOCATION
                    ProcessDimensionAxis(cmd)
                Case OBTYPE.DIMENSION_X_LOCATION
                    ProcessDimensionAxis(cmd)
                Case OBTYPE.DIMENSION_Y_LOCATION
                    ProcessDimensionAxis(cmd)
                Case OBTYPE.DIMENSION_Z_LOCATION
                    ProcessDimensionAxis(cmd)

            End Select

        Catch ex As Exception
            GenericExeptionMessage(ex, "ProcessTheDimensionCommand")
        End Try
    End Sub

    ''' <summary>
    ''' Completes the current dimension. It records the end command's UID and then gives every axis
    ''' collected since the start location the data that is only known now. For example, a dimension
    ''' with X, Y and Z axes gets IndexInDimension 0, 1 and 2, with a total of 3 on each.
    ''' </summary>
    Public Sub ProcessDIMENSION_END_LOCATION(ByVal cmd As PCDLRN.Command)
        Try
            cmd.GetUniqueID(MyDimension.EndLocation.Hi, MyDimension.EndLocation.Lo)

            ' With zero axes collected, nothing is stamped and only the end UID is stored.
            For i As Integer = 0 To MyDimension.Axis.Count - 1
                With MyDimension.Axis(i)
                    .UIDStartDimensionCmd = MyDimension.StartLocation
                    .IndexInDimension = i
                    .TotalNumberOfAxisInTheDimensionCmd = MyDimension.Axis.Count
                    ' The dimension being completed is the last one added to PPDimensions, so its
                    ' index is Count - 1, e.g. 4 after five start locations.
                    .IndexOfTheDimensionInPPTheAxisBelongsTo = MyPPDimensions.PPDimensions.Count - 1
                    .FeatureID = MyDimension.FeatureID
                End With
            Next

            ' Resetting the current K-field texts keeps this dimension's trace values from
            ' remaining in myKFields once it is complete.
            myKFields.sKField2005CurrentCommand = Nothing
            myKFields.sKField2006CurrentCommand = Nothing
            myKFields.sKField2434CurrentCommand = Nothing

        Catch ex As Exception
            GenericExeptionMessage(ex, "ProcessDIMENSION_END_LOCATION")
        End Try
    End Sub

    ''' <summary>
    ''' Opens a new dimension by appending a fresh oOnePPDimension and making it MyDimension. It
    ''' then records the start command's UID, its ID as the dimension name and its first feature as
    ''' FeatureID, all of which later axis and end commands reuse. Finally it reads any K-field
    ''' trace commands placed directly before the start.
    ''' </summary>
    Public Sub ProcessDIMENSION_START_LOCATION(ByVal cmd As PCDLRN.Command)
        Try
            ' New measurement in PP
            ' Save new start coordinates in MyPPDimensions-Object
            MyPPDimensions.PPDimensions.Add(New oOnePPDimension)
            ' Set MyDimension to new dimension in MyPPDimensions
            MyDimension = MyPPDimensions.PPDimensions(MyPPDimensions.PPDimensions.Count - 1)
            cmd.GetUniqueID(MyDimension.StartLocation.Hi, MyDimension.StartLocation.Lo)

            ' This name is copied into every axis of the dimension by ProcessDimensionAxis.
            MyDimension.Name = cmd.ID

            ' Get FeatureID of Dimension

            MyDimension.FeatureID = cmd.DimensionCommand.Feat1

            ' Runs before any axis of this dimension is processed, so ProcessDimensionAxis sees
            ' the K-field texts found here.
            FillTheGlobalMyKFieldsObject()

            'Aktuelles cmd wieder nachfassen
            cmd = cmds.FindByUniqueID(MyDimension.StartLocation.Hi, MyDimension.StartLocation.Lo)

        Catch ex As Exception
            GenericExeptionMessage(ex, "ProcessDIMENSION_START_LOCATION")
        End Try
    End Sub

    ''' <summary>
    ''' Walks backwards from the shared cmd object over at most KFIELD_COUNT (three) commands and
    ''' stops at the first one that is not a trace field. A trace named K2005, K2006 or K2434 has
    ''' its UID saved, and its value, with all spaces removed, is passed to the matching Split
    ''' method. Traces with other names are skipped but still count toward the three. The three
    ''' texts are reset first, so a K-field without a trace stays Nothing and ProcessDimensionAxis
    ''' uses its default list instead.
    ''' </summary>
    Public Sub FillTheGlobalMyKFieldsObject()
        Try
            myKFields.sKField2005CurrentCommand = Nothing
            myKFields.sKField2006CurrentCommand = Nothing
            myKFields.sKField2434CurrentCommand = Nothing

            Dim Hi As Integer
            Dim Lo As Integer
            Const KFIELD_COUNT As Integer = 3
            For i As Integer = 1 To KFIELD_COUNT
                ' cmd here is the shared command object, not a parameter; each Prev moves it one
                ' command back, and this method does not move it forward again.
                cmd.Prev()

                If cmd.IsTraceField Then
                    Dim sField As String = cmd.GetText(ENUM_FIELD_TYPES.TRACE_NAME, 0)
                    Dim sText As String = cmd.GetText(ENUM_FIELD_TYPES.TRACE_VALUE, 0)
                    cmd.GetUniqueID(Hi, Lo)
                    Select Case sField
                        Case "K2005"
                            myKFields.K2005Uid.Hi = Hi
                            myKFields.K2005Uid.Lo = Lo

                            ' Spaces are stripped before splitting, so a trace value of "1, 2, 0"
                            ' is stored as "1,2,0".
                            myKFields.sKField2005CurrentCommand = sText.Replace(" ", "")
                            myKFields.SplitKField2005()
                        Case "K2006"
                            myKFields.K2006Uid.Hi = Hi
                            myKFields.K2006Uid.Lo = Lo


                            myKFields.sKField2006CurrentCommand = sText.Replace(" ", "")
                            myKFields.SplitKField2006()
                        Case "K2434"
                            myKFields.K2434Uid.Hi = Hi
                            myKFields.K2434Uid.Lo = Lo

                            myKFields.sKField2434CurrentCommand = sText.Replace(" ", "")
                            myKFields.SplitKField2434()
                    End Select

                Else
                    ' Trace commands must sit directly above the start location; any other command
                    ' between them ends the scan.
                    Exit For
                End If
            Next
        Catch ex As Exception
            GenericExeptionMessage(ex, "FillTheGlobalMyKFieldsObject")
        End Try
    End Sub

    ''' <summary>
    ''' Appends one axis to MyDimension and fills in its command references, its dimension name and
    ''' its three K-field values. PartCounter is the axis's 1-based position within the current
    ''' dimension and picks the matching entry from a comma-separated list. For each K-field, a
    ''' trace found before the start location takes priority, then the default list, then "0". The
    ''' chosen value is then used as an index into the field's KFeldItems to get its display text.
    ''' MyDimension must already have been set by a start location.
    ''' </summary>
    Public Sub ProcessDimensionAxis(ByVal locCmd As PCDLRN.Command)
        Try
            ' Get dimension axis object
            Dim cmdDim As PCDLRN.DimensionCmd = locCmd.DimensionCommand()

            ' Create new dimension axis object
            MyDimension.Axis.Add(New oDimensionAxis)

            Dim curDimensionAxis As oDimensionAxis = MyDimension.Axis(MyDimension.Axis.Count - 1)

            ' Set member variables of object
            curDimensionAxis.PCDCmd = locCmd

            curDimensionAxis.PCDDimensionCmd = cmdDim

            ' Store dimension name in axis object
            curDimensionAxis.Name = MyDimension.Name
            ' PartCounter is counted after the Add, so the first axis of a dimension has
            ' PartCounter 1.
            Dim PartCounter As Integer = MyDimension.Axis.Count

            'Get the Language Number for the Description

            locCmd.SolveExpression("GetSetting(""LangStr(XAXIS)"")")

            'Get the KField2005 Setting

            With myKFields
                If .sKField2005CurrentCommand Is Nothing Then
                    ' Default path: with sDefaultKField2005 = "3,1" the first axis gets "3", the
                    ' second "1", and a third axis gets "0" because 3 is more than the 2 entries;
                    ' when the default itself is Nothing, no value is assigned here.
                    If .sDefaultKField2005 IsNot Nothing Then
                        Dim arrKField2005() As String = .sDefaultKField2005.Split(","c)
                        If PartCounter <= arrKField2005.Length Then
                            curDimensionAxis.KField2005Value = arrKField2005(PartCounter - 1)
                        Else
                            curDimensionAxis.KField2005Value = "0"
                        End If
                    End If
                Else
                    'New K2005 Found by the User
                    curDimensionAxis.IsKField2005TraceCommandInThePPBeforeTheDimension = True
                    ' Trace path: the axis keeps the trace command's UID and is flagged as having
                    ' that trace before its dimension.
                    curDimensionAxis.K2005Uid.Hi = myKFields.K2005Uid.Hi
                    curDimensionAxis.K2005Uid.Lo = myKFields.K2005Uid.Lo

                    ' Positions past the end of the trace's list fall back to the default list at
                    ' the same position, then to "0".
                    If PartCounter <= myKFields.ArrKField2005.Length Then
                        curDimensionAxis.KField2005Value = myKFields.ArrKField2005(PartCounter - 1)
                    Else
                        Dim arrKField2005() As String = If(.sDefaultKField2005, "").Split(","c)
                        If PartCounter <= arrKField2005.Length Then
                            curDimensionAxis.KField2005Value = arrKField2005(PartCounter - 1)
                        Else
                            curDimensionAxis.KField2005Value = "0"
                        End If
                    End If
                End If

                ' The value must convert to an integer inside the KFeldItems range; if it does
                ' not, the exception is reported and the rest of this axis, including its UID, is
                ' not set, although the axis has already been added.
                curDimensionAxis.KField2005DisplayValue = mySupportedKFelder("K2005").KFeldItems(CInt(curDimensionAxis.KField2005Value)).KFeldDisplayValue

                'Get the KField2006 Setting

                If .sKField2006CurrentCommand Is Nothing Then
                    ' K2006 is chosen in the same order as K2005: trace list, then default list,
                    ' then "0".
                    If .sDefaultKField2006 IsNot Nothing Then
                        Dim arrKField2006() As String = .sDefaultKField2006.Split(","c)
                        If PartCounter <= arrKField2006.Length Then
                            curDimensionAxis.KField2006Value = arrKField2006(PartCounter - 1)
                        Else
                            curDimensionAxis.KField2006Value = "0"
                        End If
                    End If
                Else
                    'New K2006 Found by the User
                    curDimensionAxis.IsKField2006TraceCommandInThePPBeforeTheDimension = True
                    curDimensionAxis.K2006Uid.Hi = myKFields.K2006Uid.Hi
                    curDimensionAxis.K2006Uid.Lo = myKFields.K2006Uid.Lo

                    If PartCounter <= myKFields.ArrKField2006.Length Then
                        curDimensionAxis.KField2006Value = myKFields.ArrKField2006(PartCounter - 1)
                    Else
                        Dim arrKField2006() As String = If(.sDefaultKField2006, "").Split(","c)
                        If PartCounter <= arrKField2006.Length Then
                            curDimensionAxis.KField2006Value = arrKField2006(PartCounter - 1)
                        Else
                            curDimensionAxis.KField2006Value = "0"
                        End If
                    End If
                End If

                curDimensionAxis.KField2006DisplayValue = mySupportedKFelder("K2006").KFeldItems(CInt(curDimensionAxis.KField2006Value)).KFeldDisplayValue

                'Get the KField2434 Setting

                If .sKField2434CurrentCommand Is Nothing Then
                    If .sDefaultKField2434 IsNot Nothing Then
                        Dim arrKField2434() As String = .sDefaultKField2434.Split(","c)
                        If PartCounter <= arrKField2434.Length Then
                            curDimensionAxis.KField2434Value = arrKField2434(PartCounter - 1)
                        Else
                            curDimensionAxis.KField2434Value = "0"
                        End If
                    End If

                Else

                    'New K2434 Found by the User
                    curDimensionAxis.IsKField2434TraceCommandInThePPBeforeTheDimension = True
                    curDimensionAxis.K2434Uid.Hi = myKFields.K2434Uid.Hi
                    curDimensionAxis.K2434Uid.Lo = myKFields.K2434Uid.Lo

                    If PartCounter <= myKFields.ArrKField2434.Length Then
                        curDimensionAxis.KField2434Value = myKFields.ArrKField2434(PartCounter - 1)
                    Else
                        Dim arrKField2434() As String = If(.sDefaultKField2434, "").Split(","c)
                        If PartCounter <= arrKField2434.Length Then
                            curDimensionAxis.KField2434Value = arrKField2434(PartCounter - 1)
                        Else
                            curDimensionAxis.KField2434Value = "0"
                        End If
                    End If
                End If

                ' K2434 follows the same order, and its display lookup is subject to the same
                ' index rule.
                curDimensionAxis.KField2434DisplayValue = mySupportedKFelder("K2434").KFeldItems(CInt(curDimensionAxis.KField2434Value)).KFeldDisplayValue

            End With

            ' Save this measurement command for future use 
            locCmd.GetUniqueID(curDimensionAxis.UID.Hi, curDimensionAxis.UID.Lo)

        Catch ex As Exception
            GenericExeptionMessage(ex, "ProcessDimensionAxis")
        End Try
    End Sub

#End Region

End Class
End Namespace
