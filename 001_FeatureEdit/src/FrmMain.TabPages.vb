' Builds tab pages on FeatureTypeTab, one per method, each hosting an existing grid that fills the
' page; any error goes to GenericExeptionMessage along with the method's name.
Namespace FeatureEdit
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    '===========================
    '= Attributes related to GUI Controls
    '===========================


#Region " DataGridView Related Functions "

    Sub AddNewTabPageForLaserFeatures()
        Try

            Dim oNewTabPage As New TabPage

            oNewTabPage.Name = "AutoLaserFeatures"
            oNewTabPage.Text = "Laser"
            FeatureTypeTab.TabPages.Add(oNewTabPage) 'New TabPage.

            ' A control has only one parent, so adding the grid here moves it; calling this method
            ' twice leaves the earlier Laser page empty.
            oNewTabPage.Controls.Add(dgvLaserFeatures)
            dgvLaserFeatures.Dock = DockStyle.Fill

        Catch ex As Exception
            GenericExeptionMessage(ex, "AddNewTabPageForLaserFeatures")
        End Try
    End Sub
    Sub AddNewTabPageForDimensions()
        Try

            Dim oNewTabPage As New TabPage

            oNewTabPage.Name = "Dimensions"
            oNewTabPage.Text = "Dimensions"
            FeatureTypeTab.TabPages.Add(oNewTabPage) 'New TabPage.
            ' The same single-parent rule applies to dgvDimensions.
            oNewTabPage.Controls.Add(dgvDimensions)
            dgvDimensions.Dock = DockStyle.Fill

        Catch ex As Exception
            GenericExeptionMessage(ex, "AddNewTabPageForDimensions")
        End Try

    End Sub

#End Region

End Class
End Namespace
