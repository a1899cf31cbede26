Namespace FeatureEdit
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Searches the dimension column whose header was right-clicked: mouseLocation still holds
    ''' that header cell while the header menu is open.
    ''' </summary>
    Private Sub smiSearchFor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiSearchFor.Click, smiSearchForKField.Click
        Try
            Dim f As New DialogElementSuchen(dgvDimensions.Columns(mouseLocation.ColumnIndex))
            f.Show()
            ' The search dialog enables this form again when it closes.
            Me.Enabled = False
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiSearchFor_Click")
        End Try
    End Sub

    ''' <summary>
    ''' AnsichtAnpassen disables this form while it is open and changes dgvDimensions at once.
    ''' </summary>
    Private Sub smiCustomizeCurrentView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiCustomizeCurrentView.Click, smiCustomizeCurrentViewOnKField.Click, smiCustomizeCurrentViewTabPage.Click
        Try
            Dim f As New AnsichtAnpassen
            f.Show()
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiCustomizeCurrentView_Click")
        End Try
    End Sub

    Private Sub smiCustomizeKFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiCustomizeKFields.Click
        Try
            Dim f As New KFelderAnpassen
            f.Show()
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiCustomizeKFields_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Applies a K-field customization file to the list by position and name, then reads the part
    ''' program again so the grids show the new texts.
    ''' </summary>
    Private Sub smiLoadCustomizeKFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiLoadCustomizeKFields.Click
        Try
            Dim dlg As New OpenFileDialog With {.Filter = "XML (*.xml)|*.xml", .FileName = My.Settings.sKFieldCustomization}
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                mySupportedKFelder = SupportedKFields.AddKFieldCustomization(dlg.FileName, mySupportedKFelder)
                ToolStripButtonRefresh_Click(sender, e)
            End If
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiLoadCustomizeKFields_Click")
        End Try
    End Sub

    Private Sub smiSaveCustomizeKFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiSaveCustomizeKFields.Click
        Try
            Dim dlg As New SaveFileDialog With {.Filter = "XML (*.xml)|*.xml", .FileName = My.Settings.sKFieldCustomization}
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                mySupportedKFelder.XMLSerialize(dlg.FileName)
            End If
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiSaveCustomizeKFields_Click")
        End Try
    End Sub

    ''' <summary>
    ''' The colour menu is attached to a laser column header on a right-click, so mouseLocation
    ''' holds that header cell. The dialog's OK colours it.
    ''' </summary>
    Private Sub smiUseThis_ColorForColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles smiUseThis_ColorForColumn.Click
        Try
            Dim hitHead As DataGridViewHeaderCell = dgvLaserFeatures.Columns(mouseLocation.ColumnIndex).HeaderCell
            Dim f As New frmColorSelectDialog(hitHead)
            f.ShowDialog(Me)
            ' Mono's grid does not repaint a header whose style changed, so it is redrawn here.
            dgvLaserFeatures.Refresh()
        Catch ex As Exception
            GenericExeptionMessage(ex, "smiUseThis_ColorForColumn_Click")
        End Try
    End Sub

End Class
End Namespace
