' Writes K2005, K2006 and K2434 trace commands into the open PC-DMIS part program for one
' dimension shown in the dgvDimensions grid. The grid's formatted K-field display names are turned
' into value indexes through mySupportedKFelder and joined into one comma-separated string per
' field. That string is stored on every matching oDimensionAxis and then written to a TRACE_FIELD
' command just before the dimension command. The form-level cmd, cmds, myDimensionAxis and
' myKFields are shared state that this method both reads and changes.
Imports PCDLRN
Imports System.Runtime.InteropServices
Imports SystemProgrammingBasics

Namespace FeatureEdit
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Decleration of global variables"
#End Region

    ''' <summary>
    ''' iRowIndex is a dgvDimensions row, and its DimensionNumberInPP cell must be 1-based, because
    ''' the matching myDimensionAxis entry is read at that number minus one.
    ''' </summary>
    Public Sub WriteExplicitTraceCommandsForOneDimensionCommand(ByVal iRowIndex As Integer)
        Try
            ' first calculate KField2005, KField2006 and KField2434 for all the axises of the dimension based on current dgvDimension table data
            Dim strDimensionName As String = dgvDimensions.Rows(iRowIndex).Cells("DimensionName").Value.ToString
            Dim iDimensionNumber As Integer = CInt(dgvDimensions.Rows(iRowIndex).Cells("DimensionNumberInPP").Value)

            Dim SelectedDimension As oDimensionAxis = myDimensionAxis.Item(iDimensionNumber - 1)

            Dim sKField2005ValuesIndexes() As String = Nothing
            ' Resizing a Nothing array creates one slot per axis of the dimension command, and
            ' every slot starts as Nothing. A slot that no grid row fills joins as an empty entry
            ' between the commas.
            Array.Resize(sKField2005ValuesIndexes, SelectedDimension.TotalNumberOfAxisInTheDimensionCmd)
            Dim sKField2006ValuesIndexes() As String = Nothing
            Array.Resize(sKField2006ValuesIndexes, SelectedDimension.TotalNumberOfAxisInTheDimensionCmd)
            Dim sKField2434ValuesIndexes() As String = Nothing
            Array.Resize(sKField2434ValuesIndexes, SelectedDimension.TotalNumberOfAxisInTheDimensionCmd)


            ' For a multi-axis dimension, every grid row with the same DimensionName writes into
            ' the slot given by its own axis's IndexInDimension. For example, rows with indexes 0,
            ' 1 and 2 whose values map to 3, 1 and 4 give "3,1,4", whatever order the rows have in
            ' the grid.
            If SelectedDimension.TotalNumberOfAxisInTheDimensionCmd > 1 Then
                For Each row As DataGridViewRow In dgvDimensions.Rows
                    If row.Cells("DimensionName").Value.ToString = strDimensionName Then
                        Dim iRowDimensionNumber As Integer = CInt(row.Cells("DimensionNumberInPP").Value)
                        Dim iAxisIndexInTheDimension As Integer
                        Dim SelectedAxisInTheDimension As oDimensionAxis = myDimensionAxis.Item(iRowDimensionNumber - 1)
                        iAxisIndexInTheDimension = SelectedAxisInTheDimension.IndexInDimension
                        sKField2005ValuesIndexes(iAxisIndexInTheDimension) = mySupportedKFelder.Item("K2005").FindKFeldValueIndexByDisplayname(row.Cells("KField2005").FormattedValue.ToString)
                        sKField2006ValuesIndexes(iAxisIndexInTheDimension) = mySupportedKFelder.Item("K2006").FindKFeldValueIndexByDisplayname(row.Cells("KField2006").FormattedValue.ToString)
                        sKField2434ValuesIndexes(iAxisIndexInTheDimension) = mySupportedKFelder.Item("K2434").FindKFeldValueIndexByDisplayname(row.Cells("KField2434").FormattedValue.ToString)
                        ' Every axis row of this dimension is marked unmodified, since all of its
                        ' values are about to be written together.
                        row.Cells("WasKFieldModified").Value = False
                    End If
                Next
            Else
                ' For a single-axis dimension, only the clicked row is read, into slot 0.
                sKField2005ValuesIndexes(0) = mySupportedKFelder.Item("K2005").FindKFeldValueIndexByDisplayname(dgvDimensions.Rows(iRowIndex).Cells("KField2005").FormattedValue.ToString)
                sKField2006ValuesIndexes(0) = mySupportedKFelder.Item("K2006").FindKFeldValueIndexByDisplayname(dgvDimensions.Rows(iRowIndex).Cells("KField2006").FormattedValue.ToString)
                sKField2434ValuesIndexes(0) = mySupportedKFelder.Item("K2434").FindKFeldValueIndexByDisplayname(dgvDimensions.Rows(iRowIndex).Cells("KField2434").FormattedValue.ToString)
                dgvDimensions.Rows(iRowIndex).Cells("WasKFieldModified").Value = False
            End If

            ' Now add/modify KField2005 trace command if the PCD have default KField2005
            SelectedDimension.KField2005Value = String.Join(",", sKField2005ValuesIndexes)
            ' All three joined strings are kept on the selected axis. The insert and update
            ' branches below both write these stored values.
            SelectedDimension.KField2006Value = String.Join(",", sKField2006ValuesIndexes)
            SelectedDimension.KField2434Value = String.Join(",", sKField2434ValuesIndexes)

            ' A trace command is written only when myKFields holds a default for that field. A
            ' Nothing default skips this field entirely.
            If myKFields.sDefaultKField2005 IsNot Nothing Then
                ' there is a KField2005 default value for PP, it means - KField2005 is mandatory
                If SelectedDimension.IsKField2005TraceCommandInThePPBeforeTheDimension = False Then
                    ' The arm setting comes from whatever command cmd held before this point. The
                    ' new trace command then copies that arm.
                    Dim SlaveArmStatus As Boolean = cmd.SlaveArm
                    ' The command before the dimension's start command becomes the insertion
                    ' point, so the new trace lands directly ahead of the dimension.
                    cmd = cmds.FindByUniqueID(SelectedDimension.UIDStartDimensionCmd.Hi, SelectedDimension.UIDStartDimensionCmd.Lo)
                    cmd.Prev()
                    cmds.InsertionPointAfter(cmd)
                    ' With the steps below, the order comes out as the previous command, then
                    ' K2005, K2006 and K2434, then the dimension. For K2006 the start command's
                    ' previous command is the K2005 trace just added, so each later trace follows
                    ' the earlier one.
                    cmd = cmds.Add(OBTYPE.TRACE_FIELD, True)

                    If SlaveArmStatus Then cmd.SetSlaveArm() Else cmd.SetMasterArm()

                    cmd.PutText("K2005", ENUM_FIELD_TYPES.TRACE_NAME, 0)
                    cmd.PutText(SelectedDimension.KField2005Value, ENUM_FIELD_TYPES.TRACE_VALUE, 0)
                    ' Two more fields are set through raw numeric field-type codes cast to
                    ' ENUM_FIELD_TYPES.
                    cmd.PutText("255", CType(473, ENUM_FIELD_TYPES), 0)
                    cmd.PutText("0", CType(256, ENUM_FIELD_TYPES), 0)

                    Dim UIDHi As Integer = Nothing
                    Dim UIDLo As Integer = Nothing
                    ' GetUniqueID returns the new command's Hi and Lo parts through its ByRef
                    ' arguments.
                    cmd.GetUniqueID(UIDHi, UIDLo)

                    ' Every axis entry with this dimension's name gets the UID and the flag. A
                    ' later call for another axis of the same dimension then updates this command
                    ' instead of inserting a second one.
                    For Each item As oDimensionAxis In myDimensionAxis
                        If item.Name = SelectedDimension.Name Then
                            item.K2005Uid.Hi = UIDHi
                            item.K2005Uid.Lo = UIDLo
                            item.IsKField2005TraceCommandInThePPBeforeTheDimension = True
                        End If
                    Next
                Else
                    ' A trace inserted earlier is found again by its stored UID and only has its
                    ' value rewritten, and the second numeric-coded field is reset to "0".
                    cmd = cmds.FindByUniqueID(SelectedDimension.K2005Uid.Hi, SelectedDimension.K2005Uid.Lo)
                    ' Update the value of the KField2005 based on definitions in PCD.
                    cmd.PutText(SelectedDimension.KField2005Value, ENUM_FIELD_TYPES.TRACE_VALUE, 0)
                    cmd.PutText("0", CType(256, ENUM_FIELD_TYPES), 0)
                End If
            End If

            ' Now add/modify KField2006 trace command if the PCD have default KField2006
            If myKFields.sDefaultKField2006 IsNot Nothing Then
                ' there is a KField2006 default value for PP, it means - KField2006 is mandatory
                If SelectedDimension.IsKField2006TraceCommandInThePPBeforeTheDimension = False Then
                    ' Here cmd may already be the K2005 trace from the block above, so its arm
                    ' setting carries forward.
                    Dim SlaveArmStatus As Boolean = cmd.SlaveArm
                    cmd = cmds.FindByUniqueID(SelectedDimension.UIDStartDimensionCmd.Hi, SelectedDimension.UIDStartDimensionCmd.Lo)
                    cmd.Prev()
                    cmds.InsertionPointAfter(cmd)
                    cmd = cmds.Add(OBTYPE.TRACE_FIELD, True)

                    If SlaveArmStatus Then cmd.SetSlaveArm() Else cmd.SetMasterArm()

                    cmd.PutText("K2006", ENUM_FIELD_TYPES.TRACE_NAME, 0)
                    cmd.PutText(SelectedDimension.KField2006Value, ENUM_FIELD_TYPES.TRACE_VALUE, 0)
                    cmd.PutText("255", CType(473, ENUM_FIELD_TYPES), 0)
                    cmd.PutText("0", CType(256, ENUM_FIELD_TYPES), 0)

                    Dim UIDHi As Integer = Nothing
                    Dim UIDLo As Integer = Nothing
                    cmd.GetUniqueID(UIDHi, UIDLo)

                    For Each item As oDimensionAxis In myDimensionAxis
                        If item.Name = SelectedDimension.Name Then
                            item.K2006Uid.Hi = UIDHi
                            item.K2006Uid.Lo = UIDLo
                            item.IsKField2006TraceCommandInThePPBeforeTheDimension = True
                        End If
                    Next
                Else
                    ' This updates the existing K2006 trace found by its stored UID, as the K2005
                    ' branch does.
                    cmd = cmds.FindByUniqueID(SelectedDimension.K2006Uid.Hi, SelectedDimension.K2006Uid.Lo)
                    ' Update the value of the KField2006 based on definitions in PCD.
                    cmd.PutText(SelectedDimension.KField2006Value, ENUM_FIELD_TYPES.TRACE_VALUE, 0)
                    cmd.PutText("0", CType(256, ENUM_FIELD_TYPES), 0)
                End If
            End If

            ' Now add/modify KField2434 trace command if the PCD have default KField2434
            If myKFields.sDefaultKField2434 IsNot Nothing Then
                ' there is a KField2434 default value for PP, it means - KField2434 is mandatory
                If SelectedDimension.IsKField2434TraceCommandInThePPBeforeTheDimension = False Then
                    Dim SlaveArmStatus As Boolean = cmd.SlaveArm
                    ' As with K2005, the new K2434 trace is inserted right after the command that
                    ' now precedes the dimension's start command.
                    cmd = cmds.FindByUniqueID(SelectedDimension.UIDStartDimensionCmd.Hi, SelectedDimension.UIDStartDimensionCmd.Lo)
                    cmd.Prev()
                    cmds.InsertionPointAfter(cmd)
                    cmd = cmds.Add(OBTYPE.TRACE_FIELD, True)

                    If SlaveArmStatus Then cmd.SetSlaveArm() Else cmd.SetMasterArm()

                    cmd.PutText("K2434", ENUM_FIELD_TYPES.TRACE_NAME, 0)
                    cmd.PutText(SelectedDimension.KField2434Value, ENUM_FIELD_TYPES.TRACE_VALUE, 0)
                    cmd.PutText("255", CType(473, ENUM_FIELD_TYPES), 0)
                    cmd.PutText("0", CType(256, ENUM_FIELD_TYPES), 0)

                    Dim UIDHi As Integer = Nothing
                    Dim UIDLo As Integer = Nothing
                    cmd.GetUniqueID(UIDHi, UIDLo)

                    For Each item As oDimensionAxis In myDimensionAxis
                        If item.Name = SelectedDimension.Name Then
                            item.K2434Uid.Hi = UIDHi
                            item.K2434Uid.Lo = UIDLo
                            item.IsKField2434TraceCommandInThePPBeforeTheDimension = True
                        End If
                    Next
                Else
                    ' This updates the existing K2434 trace found by its stored UID.
                    cmd = cmds.FindByUniqueID(SelectedDimension.K2434Uid.Hi, SelectedDimension.K2434Uid.Lo)
                    ' Update the value of the KField2434 based on definitions in PCD.
                    cmd.PutText(SelectedDimension.KField2434Value, ENUM_FIELD_TYPES.TRACE_VALUE, 0)
                    cmd.PutText("0", CType(256, ENUM_FIELD_TYPES), 0)
                End If
            End If
        Catch ex As Exception
            ' Any exception stops the remaining steps and is reported together with the method
            ' name. Trace commands and flags already written by that point stay as they are.
            GenericExeptionMessage(ex, "WriteExplicitTraceCommandsForOneDimensionCommand")
        End Try
    End Sub


End Class
End Namespace
