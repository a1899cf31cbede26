Imports PCDLRN

Namespace FeatureEdit
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The rows of a grid that the value of the clicked cell is copied into.
    ''' </summary>
    Private Enum RowsToUse
        All
        Selected
        OfThisType
    End Enum

    Private Sub smiUseThisValueForAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiUseThisThicknessForAllFeatures.Click, smiUseThisThicknessTypeForAllFeatures.Click, smiUseThisMoveTypeForAllFeatures.Click, smiUseThisAutomoveForAllFeatures.Click, smiUseThisDepthForAllFeatures.Click, smiUseThisLaserDepthForAllFeatures.Click, smiUseThisUsePinForAllFeatures.Click, smiUseThisDisplayHitsForAllFeatures.Click, smiUseThisShowDetailsForAllFeatures.Click, smiUseThisSampleHitsForAllFeatures.Click, smiUseThisSpacerForAllFeatures.Click, smiUseThisIndent1ForAllFeatures.Click, smiUseThisNomsModeForAllFeatures.Click, smiUseThisCOPNameForAllFeatures.Click, smiUseThis_VALUE_ForAllFeatures.Click,
            smiUseThisUppTolForAllDimensionAxis.Click, smiUseThisLowTolForAllDimensionAxis.Click, smiUseThisKFieldValueForAllDimensionAxis.Click
        Try
            UseTheValueOfTheClickedCellForTheRows(RowsToUse.All)
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiUseThisValueForAll_Click")
        End Try
    End Sub

    Private Sub smiUseThisValueForAllSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiUseThisThicknessForAllMarkedFeatures.Click, smiUseThisThicknessTypeForAllMarkedFeatures.Click, smiUseThisMoveTypeForAllMarkedFeatures.Click, smiUseThisAutomoveForAllMarkedFeatures.Click, smiUseThisDepthForAllMarkedFeatures.Click, smiUseThisLaserDepthForAllMarkedFeatures.Click, smiUseThisUsePinForAllMarkedFeatures.Click, smiUseThisDisplayHitsForAllMarkedFeatures.Click, smiUseThisShowDetailsForAllMarkedFeatures.Click, smiUseThisSampleHitsForAllMarkedFeatures.Click, smiUseThisSpacerForAllMarkedFeatures.Click, smiUseThisIndent1ForAllMarkedFeatures.Click, smiUseThisNomsModeForAllMarkedFeatures.Click, smiUseThisCOPNameForAllMarkedFeatures.Click, smiUseThis_VALUE_ForAllMarkedFeatures.Click,
            smiUseThisUppTolForAllSelectedDimensionAxis.Click, smiUseThisLowTolForAllSelectedDimensionAxis.Click, smiUseThisKFieldValueForAllSelectedDimensionAxis.Click
        Try
            UseTheValueOfTheClickedCellForTheRows(RowsToUse.Selected)
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiUseThisValueForAllSelected_Click")
        End Try
    End Sub

    Private Sub smiUseThisValueForAllOfThisType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiUseThisSampleHitsForAllFeaturesOfThisType.Click, smiUseThisSpacerForAllFeaturesOfThisType.Click, smiUseThisIndent1ForAllFeaturesOfThisType.Click, smiUseThisNomsModeForAllFeaturesOfThisType.Click, smiUseThisCOPNameForAllFeaturesOfThisType.Click, smiUseThis_VALUE_ForAllFeaturesOfThisType.Click,
            smiUseThisUppTolForAllDimensionAxisOfThisType.Click, smiUseThisLowTolForAllDimensionAxisOfThisType.Click, smiUseThisKFieldValueForAllDimensionAxisOfThisType.Click
        Try
            UseTheValueOfTheClickedCellForTheRows(RowsToUse.OfThisType)
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiUseThisValueForAllOfThisType_Click")
        End Try
    End Sub

    ''' <summary>
    ''' The grid on the selected tab page, the only grid whose cell menu the user can open. The
    ''' menus' SourceControl cannot tell it: Mono leaves it Nothing.
    ''' </summary>
    Private Function TheDataGridViewOnTheSelectedTab() As DataGridView
        Return FeatureTypeTab.SelectedTab.Controls.OfType(Of DataGridView)().First()
    End Function

    ''' <summary>
    ''' Copies the value of the clicked cell (mouseLocation) into the same column of the given rows
    ''' of the grid the menu was opened on. The column is taken from the clicked cell, because
    ''' menus such as cmsGeneric serve many columns. A read-only cell keeps its value; every changed
    ''' cell marks its row modified through dgvPPFeatures_CellValueChanged.
    ''' </summary>
    Private Sub UseTheValueOfTheClickedCellForTheRows(ByVal eRows As RowsToUse)
        Dim curDGV As DataGridView = TheDataGridViewOnTheSelectedTab()
        Dim oValue As Object = curDGV.Rows(mouseLocation.RowIndex).Cells(mouseLocation.ColumnIndex).Value

        For Each row As DataGridViewRow In TheRowsToUse(curDGV, eRows)
            If Not row.Cells(mouseLocation.ColumnIndex).ReadOnly Then
                row.Cells(mouseLocation.ColumnIndex).Value = oValue
            End If
        Next
    End Sub

    ''' <summary>
    ''' The rows of the grid that an item for all, the selected or the same type rows acts on; the
    ''' type is that of the clicked row (mouseLocation).
    ''' </summary>
    Private Function TheRowsToUse(ByVal curDGV As DataGridView, ByVal eRows As RowsToUse) As List(Of DataGridViewRow)
        Dim clickedRow As DataGridViewRow = curDGV.Rows(mouseLocation.RowIndex)
        ' The dimension grid keeps the type of a row in its own column.
        Dim sTypeColumn As String = If(curDGV Is dgvDimensions, "DimensionTypeID", "FeatureTypeID")
        Dim rows As New List(Of DataGridViewRow)

        For Each row As DataGridViewRow In curDGV.Rows
            Select Case eRows
                Case RowsToUse.Selected
                    If Not row.Selected Then Continue For
                Case RowsToUse.OfThisType
                    If Not Equals(row.Cells(sTypeColumn).Value, clickedRow.Cells(sTypeColumn).Value) Then Continue For
            End Select
            rows.Add(row)
        Next
        Return rows
    End Function

    ''' <summary>
    ''' Turns the clicked feature into the type of the other kind (contact or laser) that stands
    ''' for it, as CircleToolStripMenuItem_Click changes a feature's type, and reads the part
    ''' program again so that the feature shows in the other tab.
    ''' </summary>
    Private Sub smiUseToggleForThisFeatures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiUseToggleToLaserForThisFeatures.Click, smiUseToggleToContactForThisFeatures.Click
        Try
            Dim curDGV As DataGridView = TheDataGridViewOnTheSelectedTab()
            ToggleTheFeatures({curDGV.Rows(mouseLocation.RowIndex)})
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiUseToggleForThisFeatures_Click")
        End Try
    End Sub

    Private Sub smiUseToggleForAllFeatures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiUseToggleToLaserForAllFeatures.Click, smiUseToggleToContactForAllFeatures.Click
        Try
            ToggleTheFeatures(TheRowsToUse(TheDataGridViewOnTheSelectedTab(), RowsToUse.All))
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiUseToggleForAllFeatures_Click")
        End Try
    End Sub

    Private Sub smiUseToggleForAllFeaturesOfThisType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiUseToggleToLaserForAllFeaturesOfThisType.Click, smiUseToggleToContactForAllFeaturesOfThisType.Click
        Try
            ToggleTheFeatures(TheRowsToUse(TheDataGridViewOnTheSelectedTab(), RowsToUse.OfThisType))
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiUseToggleForAllFeaturesOfThisType_Click")
        End Try
    End Sub

    Private Sub smiUseToggleForAllMarkedFeatures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiUseToggleToLaserForAllMarkedFeatures.Click, smiUseToggleToContactForAllMarkedFeatures.Click
        Try
            ToggleTheFeatures(TheRowsToUse(TheDataGridViewOnTheSelectedTab(), RowsToUse.Selected))
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiUseToggleForAllMarkedFeatures_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Turns the feature of each row into its type of the other kind (Type and toggle 303); a type
    ''' without a pair keeps its type. The part program is then read again once.
    ''' </summary>
    Private Sub ToggleTheFeatures(ByVal rows As IEnumerable(Of DataGridViewRow))
        For Each row As DataGridViewRow In rows
            cmd = cmds.Item(row.Cells("FeatureName").Value.ToString)
            Dim iNewType As OBTYPE = GetFeaturetypeOfTheOtherKind(cmd.Type)
            cmd.Type = iNewType
            cmd.SetToggleString(1, CType(303, ENUM_FIELD_TYPES), iNewType)
        Next

        ToolStripButtonRefresh_Click(Me, EventArgs.Empty)
    End Sub

End Class
End Namespace
