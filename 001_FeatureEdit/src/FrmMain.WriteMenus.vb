Namespace FeatureEdit
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region " Write the features "

    Private Sub smiApplyChangesToThisSingleFeature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiApplyChangesToThisSingleFeature.Click
        Try
            Dim curDGV As DataGridView = TheDataGridViewOnTheSelectedTab()
            ' Answering Yes in this dialog cancels the write; any other answer lets it go ahead.
            ' Each feature write handler asks this, but the dimension handlers below do not.
            If IsTheAFDialogOpen() Then Exit Sub
            ' mouseLocation is the cell the mouse entered last, the one the menu was opened on.
            WriteASingleFeatureToThePP(curDGV, mouseLocation.RowIndex)
        Catch ex As Exception
            ' Any exception from the grid lookup, the dialog or the writer ends up here and is
            ' shown with this handler's name, so nothing is thrown past the menu click.
            GenericExeptionMessage(ex, "smiApplyChangesToThisSingleFeature_Click")
        End Try
    End Sub

    Private Sub smiApplyChangesToAllFeatures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiApplyChangesToAllFeatures.Click
        Try
            Dim curDGV As DataGridView = TheDataGridViewOnTheSelectedTab()
            If IsTheAFDialogOpen() Then Exit Sub
            ' The writer itself passes over the rows that are not marked modified.
            For Each row As DataGridViewRow In curDGV.Rows
                ' Because the loop sits inside the Try, an exception on one row leaves the loop:
                ' rows before it are already written and rows after it are not.
                WriteASingleFeatureToThePP(curDGV, row.Index)
            Next
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiApplyChangesToAllFeatures_Click")
        End Try
    End Sub

    Private Sub smiApplyChangesToAllMarkedFeatures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiApplyChangesToAllMarkedFeatures.Click
        Try
            Dim curDGV As DataGridView = TheDataGridViewOnTheSelectedTab()
            If IsTheAFDialogOpen() Then Exit Sub
            ' SelectedRows holds only rows selected as whole rows, so a row with just one selected
            ' cell is not written.
            For Each row As DataGridViewRow In curDGV.SelectedRows
                WriteASingleFeatureToThePP(curDGV, row.Index)
            Next
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiApplyChangesToAllMarkedFeatures_Click")
        End Try
    End Sub

    ''' <summary>
    ''' A feature shown in the open feature dialog cannot be written: True when the user answers
    ''' that this dialog is open.
    ''' </summary>
    Private Function IsTheAFDialogOpen() As Boolean
        ' Using disposes the modal dialog once its answer has been read. Closing it without
        ' pressing Yes counts as "not open".
        Using dlg As New DialogIsTheAFDialogOpen
            Return dlg.ShowDialog(Me) = DialogResult.Yes
        End Using
    End Function

    ''' <summary>
    ''' The F9 button of a feature row opens the host's dialog of that row's command.
    ''' </summary>
    Private Sub dgvPPFeatures_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvContactFeatures.CellContentClick, dgvLaserFeatures.CellContentClick
        Try
            Dim curDGV As DataGridView = DirectCast(sender, DataGridView)
            ' A header click has RowIndex -1 and is ignored, as is a click in any column other
            ' than ShowF9Dialog. Both feature grids share this handler, so the grid is taken from
            ' sender rather than from the selected tab.
            If e.RowIndex >= 0 AndAlso curDGV.Columns(e.ColumnIndex).Name = "ShowF9Dialog" Then
                ' HIUid and LOUid hold the two halves of the command's unique ID, the hi and lo
                ' pair that GetUniqueID gives. The command found replaces whatever the form-level
                ' cmd held. A cell whose value CInt cannot convert throws, and that exception
                ' lands in the Catch.
                cmd = cmds.FindByUniqueID(CInt(curDGV.Rows(e.RowIndex).Cells("HIUid").Value), CInt(curDGV.Rows(e.RowIndex).Cells("LOUid").Value))
                cmd.Dialog()
            End If
        Catch ex As Exception
            GenericExeptionMessage(ex, "dgvPPFeatures_CellContentClick")
        End Try
    End Sub

#End Region

#Region " Write the dimensions "

    Private Sub smiApplyChangesToThisSingleDimension_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiApplyChangesToThisSingleDimension.Click
        Try
            ' Dimensions always come from dgvDimensions, whichever tab is selected, and no AF
            ' dialog question comes before the write.
            WriteASingleDimensionToThePP(mouseLocation.RowIndex)
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiApplyChangesToThisSingleDimension_Click")
        End Try
    End Sub

    Private Sub smiApplyChangesToAllDimensions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiApplyChangesToAllDimensions.Click
        Try
            ' As with features, every row index goes to the writer, and an exception on one row
            ' stops the rows after it.
            For Each row As DataGridViewRow In dgvDimensions.Rows
                WriteASingleDimensionToThePP(row.Index)
            Next
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiApplyChangesToAllDimensions_Click")
        End Try
    End Sub

    Private Sub smiApplyChangesToAllMarkedDimensions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiApplyChangesToAllMarkedDimensions.Click
        Try
            For Each row As DataGridViewRow In dgvDimensions.SelectedRows
                WriteASingleDimensionToThePP(row.Index)
            Next
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiApplyChangesToAllMarkedDimensions_Click")
        End Try
    End Sub

    Private Sub smiWriteExplicitTraceCommandsForThisDimensionCommand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiWriteExplicitTraceCommandsForThisDimensionCommand.Click
        Try
            WriteExplicitTraceCommandsForOneDimensionCommand(mouseLocation.RowIndex)
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiWriteExplicitTraceCommandsForThisDimensionCommand_Click")
        End Try
    End Sub

    Private Sub smiWriteExplicitTraceCommandsForEachDimensionCommand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiWriteExplicitTraceCommandsForEachDimensionCommand.Click
        Try
            ' The rows of a dimension with several axes share its name; the trace commands are
            ' written once for all of them.
            Dim sWrittenDimensions As New List(Of String)
            For Each row As DataGridViewRow In dgvDimensions.Rows
                ' A row whose name cell holds Nothing throws here, which ends the loop in the
                ' Catch.
                Dim sDimensionName As String = row.Cells("DimensionName").Value.ToString
                ' For example, with rows named D1, D1, D2, the trace commands are written for rows
                ' 0 and 2 only: the first row of each name is the one passed.
                If Not sWrittenDimensions.Contains(sDimensionName) Then
                    WriteExplicitTraceCommandsForOneDimensionCommand(row.Index)
                    sWrittenDimensions.Add(sDimensionName)
                End If
            Next
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiWriteExplicitTraceCommandsForEachDimensionCommand_Click")
        End Try
    End Sub

#End Region

End Class
End Namespace
