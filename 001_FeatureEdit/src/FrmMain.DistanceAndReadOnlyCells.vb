' Builds one PP distance dimension record from a PCDLRN command, and sets which cells of an
' auto-feature grid row can be edited. ProcessDistanceDimension appends a new oOnePPDimension to
' MyPPDimensions and works on it through the shared MyDimension. It records the start command's
' unique ID and ID, fills the shared myKFields through FillTheGlobalMyKFieldsObject, runs
' ProcessDimensionAxis on the command looked up by that ID, and then records the end location from
' the shared cmd. After that it stamps every axis with its position and clears three myKFields
' fields. GetDimensionID returns a command's ID, and SetCellsInCurrentRowToReadOnly locks and
' greys each cell whose feature value is absent.
Imports System.Windows.Forms
Imports System.Drawing
Imports SPB
Imports PCDLRN
Imports PCDConnect
Namespace FeatureEdit
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Process PPDistance Dimension.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ProcessDistanceDimension(ByVal locCmd As PCDLRN.Command)

        Try
            ' The new dimension is appended first, so the item at Count - 1 is the one just added,
            ' and MyDimension points at it for the rest of the method. If either Nothing check
            ' below fails, that entry stays in PPDimensions with no location set.
            MyPPDimensions.PPDimensions.Add(New oOnePPDimension())                                                              '14 Jan 2014.
            MyDimension = MyPPDimensions.PPDimensions.Item(MyPPDimensions.PPDimensions.Count - 1)                               '14 Jan 2014.

            ' Checked only after the append, so a Nothing command still adds one empty dimension
            ' to the list before the warning is shown.
            If locCmd Is Nothing Then
                MessageBox.Show("locCmd Is Nothing - 1", "ProcessDistanceDimension", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            'Set the first dimension command as the first part of the PP Distance Dimension.
            locCmd.GetUniqueID(MyDimension.StartLocation.Hi, MyDimension.StartLocation.Lo)      '15 Jan 2014.
            ' The dimension takes the start command's ID as its name, while StartLocation keeps
            ' the Hi/Lo unique ID used for every later lookup.
            MyDimension.Name = locCmd.ID                                                        '15 Jan 2014.

            'Do a function call replacing the currrent value of [ cmd ] with the value of [ locCmd ].
            'NOTE: [ cmd ] is a global variable holding the current command from LRN, pointed at by the Expert Table.
            'This function fill the Global MyKFields object.
            FillTheGlobalMyKFieldsObject()                                                      '25 Jan 2014.

            ' The command is fetched again from cmds by the stored Hi/Lo pair, so
            ' ProcessDimensionAxis works on whatever cmds returns for that unique ID after
            ' FillTheGlobalMyKFieldsObject has run, not on the reference passed in.
            locCmd = cmds.FindByUniqueID(MyDimension.StartLocation.Hi, MyDimension.StartLocation.Lo)                            '15 Jan 2014.
            ' If cmds cannot resolve the stored unique ID, the method stops here, so
            ' ProcessDimensionAxis never runs and the axis loop is skipped.
            If locCmd Is Nothing Then
                MessageBox.Show("locCmd Is Nothing - 2", "ProcessDistanceDimension", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' The loop below reads MyDimension.Axis after this call, so the axes it stamps are
            ' those present once this step finishes.
            ProcessDimensionAxis(locCmd)                                                                                        '25 Jan 2014.

            'GET NOW THE SECOND PART OF THE DISTANCE DIMENSION
            cmd = cmds.FindByUniqueID(MyDimension.StartLocation.Hi, MyDimension.StartLocation.Lo)                                          '15 Jan 2014.
            ' The shared cmd is looked up by the same StartLocation pair, and its unique ID is
            ' then written into EndLocation. Whatever command this lookup returns becomes the
            ' recorded end of the dimension.
            If cmd Is Nothing Then
                MessageBox.Show("cmd Is Nothing - 3", "ProcessDistanceDimension", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            'Set the second dimension command as the last part of the PP Distance Dimension.
            cmd.GetUniqueID(MyDimension.EndLocation.Hi, MyDimension.EndLocation.Lo)                                             '15 Jan 2014.

            ' Each axis is stamped so it can be traced back to its owning dimension. Example: if
            ' PPDimensions held one entry before this call and now holds two, and the dimension
            ' has three axes, they get IndexInDimension 0, 1 and 2, a total of 3, and a dimension
            ' index of 1.
            Dim iAxisIndex As Integer
            Dim cAxis As oDimensionAxis
            ' When Axis is empty, Count - 1 is -1 and the loop body never runs.
            For iAxisIndex = 0 To MyDimension.Axis.Count - 1
                cAxis = MyDimension.Axis.Item(iAxisIndex)
                cAxis.UIDStartDimensionCmd = MyDimension.StartLocation
                cAxis.IndexInDimension = iAxisIndex
                cAxis.TotalNumberOfAxisInTheDimensionCmd = MyDimension.Axis.Count
                ' This index is correct only while PPDimensions keeps its current order. Removing
                ' or reordering entries later makes the stored indices point at other dimensions
                ' unless they are restamped.
                cAxis.IndexOfTheDimensionInPPTheAxisBelongsTo = MyPPDimensions.PPDimensions.Count - 1      'Will be removing the elements in ReSortSubCmds to make sure that the dimensions are in right order
            Next iAxisIndex

            'RESET EVERYTHING
            myKFields.sKField2005CurrentCommand = Nothing
            ' These fields are cleared only on the path that reaches the end of the Try. An early
            ' Exit Sub or an exception leaves the values from FillTheGlobalMyKFieldsObject in
            ' place for the next caller.
            myKFields.sKField2006CurrentCommand = Nothing
            myKFields.sKField2434CurrentCommand = Nothing

        Catch ex As Exception
            ' Exceptions are reported and not rethrown, so the caller gets no sign of failure, and
            ' MyDimension may be left partly filled.
            GenericExeptionMessage(ex, "ProcessDistanceDimension")
        End Try

    End Sub


    ''' <summary>
    ''' Get the Unique ID and ID of the PP command passed in. It will usually the PP command immediate previous to the hardware features which probapt needs to manage, e.g. find features.
    ''' </summary>
    ''' <param name="locCmd">PP command usually the PP Dimension which controls the FE command below it in the command list.</param>
    ''' <returns>PP command usually the PP Dimension which controls the FE command below it in the command list.</returns>
    ''' <remarks></remarks>
    Public Function GetDimensionID(ByVal locCmd As PCDLRN.Command) As String  '14 Feb 2014.

        ' The result starts as Nothing, so any failure in the Try, including a Nothing command,
        ' returns Nothing instead of throwing.
        Dim sID As String = Nothing

        Try
            ' A Nothing locCmd makes this property access throw, and the Catch below turns that
            ' into a message plus a Nothing result.
            sID = locCmd.ID

        Catch ex As Exception
            GenericExeptionMessage(ex, "GetDimensionID")
        End Try

        ' Callers must allow for Nothing, because an empty ID and a failed lookup are told apart
        ' only by this value.
        Return sID

    End Function


    ''' <summary>
    ''' Draw the cells in the DataGridView in white and make it Editable.
    ''' </summary>
    ''' <param name="curAutoFeature">The current AutoFeature object with  all its parameters.</param>
    ''' <param name="curDGV">The current DataGridView to be edited. Either TabPage1 or TabPage2.</param>
    ''' <param name="iRowIndex">The index of the row in the DataGridView.</param>
    ''' <remarks>MUST SET THEM BACK TO WHITE IF NEEDED.</remarks>
    Public Sub SetCellsInCurrentRowToReadOnly(ByVal curAutoFeature As oAutoFeature, ByRef curDGV As DataGridView, ByVal iRowIndex As Integer)

        ' Every block below follows one rule. A cell is made read-only and light grey when the
        ' matching value on curAutoFeature is empty, or its Is...Feature flag is False. Otherwise
        ' it is made editable and takes its column's default background. The same row can be
        ' passed through again and will take the state of the current feature.
        Try
            ' Cells are looked up by column name. A missing column throws, which jumps to the
            ' Catch and leaves every later cell in the row unchanged.
            Dim curDGVCell As DataGridViewCell = curDGV.Rows(iRowIndex).Cells("F_THICKNESS")
            ' VB string equality treats Nothing as equal to String.Empty, so a property that was
            ' never set also locks its cell.
            If (curAutoFeature.F_THICKNESS = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                ' The background is restored from the owning column's default style, not from a
                ' fixed colour, so undoing the grey follows any column styling.
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            ' The test uses the s-prefixed property while the column key has no prefix, so the
            ' column name and the property must be kept in step by hand.
            curDGVCell = curDGV.Rows(iRowIndex).Cells("THICKNESS_TYPE")
            If (curAutoFeature.sTHICKNESS_TYPE = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("F_DEPTH")
            If (curAutoFeature.F_DEPTH = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("THEO_DEPTH")
            If (curAutoFeature.THEO_DEPTH = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            ' The column key and the property share the spelling THEO_LENGHT, and the lookup
            ' depends on the grid using that exact key. Renaming only one of them breaks this
            ' cell.
            curDGVCell = curDGV.Rows(iRowIndex).Cells("THEO_LENGHT")
            If (curAutoFeature.THEO_LENGHT = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            ' UsePin is decided by a Boolean flag on the feature and not by an empty string. A
            ' False flag locks the cell even if a pin value exists.
            curDGVCell = curDGV.Rows(iRowIndex).Cells("UsePin")
            If (curAutoFeature.IsUSEPIN_TYPEFeature = False) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("PERM_HITS")
            If (curAutoFeature.PERM_HITS = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("F_SPACER")
            If (curAutoFeature.F_SPACER = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("F_INDENT")
            If (curAutoFeature.F_INDENT = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            ' Like THICKNESS_TYPE, this cell is keyed without the prefix that the tested property
            ' carries.
            curDGVCell = curDGV.Rows(iRowIndex).Cells("FIND_NOMS_TYPE")
            If (curAutoFeature.sFIND_NOMS_TYPE = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            ' The laser settings from here down use the same empty-string rule, so a feature
            ' without a laser value gets a locked cell in each of these columns.
            curDGVCell = curDGV.Rows(iRowIndex).Cells("LASER_FREQUENCY")
            If (curAutoFeature.LASER_FREQUENCY = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("LASER_STRIPE_OVERLAP")
            If (curAutoFeature.LASER_STRIPE_OVERLAP = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("LASER_STRIPE_OVERSCAN")
            If (curAutoFeature.LASER_STRIPE_OVERSCAN = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("LASER_EXPOSURE")
            If (curAutoFeature.LASER_EXPOSURE = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            ' Both laser toggles test s-prefixed properties, the same pattern used for the
            ' thickness and find-noms types.
            curDGVCell = curDGV.Rows(iRowIndex).Cells("LASER_FILTER_TOGGLE")
            If (curAutoFeature.sLASER_FILTER_TOGGLE = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("LASER_PIXEL_TOGGLE")
            If (curAutoFeature.sLASER_PIXEL_TOGGLE = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("SUMMARY_MIN")
            If (curAutoFeature.SUMMARY_MIN = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("SUMMARY_MAX")
            If (curAutoFeature.SUMMARY_MAX = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("LASER_CLIP_UP_DIST")
            If (curAutoFeature.LASER_CLIP_UP_DIST = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("LASER_CLIP_LOW_DIST")
            If (curAutoFeature.LASER_CLIP_LOW_DIST = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("LASER_CLIP_LEFT_DIST")
            If (curAutoFeature.LASER_CLIP_LEFT_DIST = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("LASER_CLIP_RIGHT_DIST")
            If (curAutoFeature.LASER_CLIP_RIGHT_DIST = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            ' Like the other toggle columns, this one is locked when the feature's string for it
            ' is empty.
            curDGVCell = curDGV.Rows(iRowIndex).Cells("PTDENSITY_TOGGLE")
            If (curAutoFeature.PTDENSITY_TOGGLE = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("HORIZONTAL_CLIPPING")
            If (curAutoFeature.HORIZONTAL_CLIPPING = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("VERTICAL_CLIPPING")
            If (curAutoFeature.VERTICAL_CLIPPING = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            ' RADIUS_TYPE is decided by the feature's Boolean flag, like UsePin, not by a string
            ' value.
            curDGVCell = curDGV.Rows(iRowIndex).Cells("RADIUS_TYPE")
            If (curAutoFeature.IsRADIUS_TYPEFeature = False) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("OUTER_SPACER")
            If (curAutoFeature.OUTER_SPACER = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("INNER_SPACER")
            If (curAutoFeature.INNER_SPACER = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            ' BF_MATH_TYPE also follows the Boolean-flag rule rather than the empty-string rule.
            curDGVCell = curDGV.Rows(iRowIndex).Cells("BF_MATH_TYPE")
            If (curAutoFeature.IsBF_MATH_TYPEFeature = False) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("SENSITIVITY_MODE")
            If (curAutoFeature.SENSITIVITY_MODE = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("SCAN_MODE")
            If (curAutoFeature.SCAN_MODE = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            ' The percentage is tested as a string, so "0" still counts as present and leaves the
            ' cell editable. Only an empty or unset value locks it.
            curDGVCell = curDGV.Rows(iRowIndex).Cells("REDUCTION_FILTER_PERCENTAGE")
            If (curAutoFeature.REDUCTION_FILTER_PERCENTAGE = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            curDGVCell = curDGV.Rows(iRowIndex).Cells("FILTER_LINES_TOGGLE")
            If (curAutoFeature.FILTER_LINES_TOGGLE = String.Empty) Then
                curDGVCell.ReadOnly = True
                curDGVCell.Style.BackColor = Color.LightGray
            Else
                curDGVCell.ReadOnly = False
                curDGVCell.Style.BackColor = curDGVCell.OwningColumn.DefaultCellStyle.BackColor
            End If

            ' MasterArm is checked first, so a command reporting both arms is coloured Tomato. If
            ' neither is set, the IMAGE cell's colour is not touched and keeps whatever it had
            ' before.
            If curAutoFeature.PCDCmd.MasterArm Then
                curDGV.Rows(iRowIndex).Cells("IMAGE").Style.BackColor = Color.Tomato
            ElseIf curAutoFeature.PCDCmd.SlaveArm Then
                curDGV.Rows(iRowIndex).Cells("IMAGE").Style.BackColor = Color.SpringGreen
            End If

        Catch ex As Exception
            ' Errors are reported under this label rather than the method's own name, so search
            ' for this label when tracing a message. Cells handled before the failure keep their
            ' new state.
            GenericExeptionMessage(ex, "SetCellsInDataGridToReadOnly")
        End Try

    End Sub

End Class
End Namespace
