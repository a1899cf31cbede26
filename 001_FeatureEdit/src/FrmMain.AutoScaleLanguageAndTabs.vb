' Handles three form events that tie the feature tabs to the toolbar and the UI language. Tab
' selection enables or disables the auto-scale and change-feature buttons depending on whether the
' page's grid has exactly one selected row. The auto-scale click looks up that row's feature name
' in cmds and asks the CAD model from pp to fit it. Language clicks save a language code to
' settings and relocalize, with bUserSelectedOtherLanguage raised only around that call. All
' errors are passed to GenericExeptionMessage with the handler's name.
Imports SPB
Imports System.IO

Namespace FeatureEdit
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Find the corresponding feature and let it scale in order to be 
    ''' filled the screen
    ''' </summary>
    Private Sub ToolStripButton_AutoScaleSelectedFeature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_AutoScaleSelectedFeature.Click

        Try
            ' Dimensions are not supported yet
            Dim sTabName As String = FeatureTypeTab.SelectedTab.Name

            ' Only the "AutoContactFeatures" and "AutoLaserFeatures" tabs do any work; any other
            ' tab name passes through without effect.
            Select Case sTabName
                Case "AutoContactFeatures"

                    ' With zero or several selected rows the target is ambiguous, so the button is
                    ' disabled and the click ends. FeatureTypeTab_Selecting enables it again when
                    ' a tab is entered with exactly one row selected.
                    If dgvContactFeatures.SelectedRows.Count <> 1 Then
                        ToolStripButton_AutoScaleSelectedFeature.Enabled = False
                        Return
                    End If

                    Dim row As DataGridViewRow = dgvContactFeatures.SelectedRows(0)
                    ' The "FeatureName" cell holds the key into cmds. A Nothing cell value makes
                    ' ToString throw, and the Catch then reports it.
                    Dim ElementName As String = dgvContactFeatures.Rows(row.Index).Cells("FeatureName").Value.ToString

                    ' cmd and cadMod are form-level fields, so the last looked-up feature and
                    ' model stay assigned after the click.
                    cmd = cmds.Item(ElementName)

                    If cmd IsNot Nothing Then
                        ' The model is read again from pp on every click rather than being kept
                        ' from earlier.
                        cadMod = pp.CadModel
                        ' cadMod Is defined As global variable
                        If cadMod IsNot Nothing Then
                            ' maximize feature
                            cadMod.ScaleToFit(cmd)
                            ' Contact features are also highlighted by ID after scaling; the laser
                            ' branch below only scales.
                            cadMod.HighlightElement(cmd.ID, True)

                        End If
                    End If


                ' Follows the same steps as the contact branch, but reads from dgvLaserFeatures.
                Case "AutoLaserFeatures"


                    If dgvLaserFeatures.SelectedRows.Count <> 1 Then
                        ToolStripButton_AutoScaleSelectedFeature.Enabled = False
                        Return
                    End If

                    Dim r As DataGridViewRow = dgvLaserFeatures.SelectedRows(0)
                    Dim sElementName As String = dgvLaserFeatures.Rows(r.Index).Cells("FeatureName").Value.ToString

                    cmd = cmds.Item(sElementName)
                    If cmd IsNot Nothing Then
                        cadMod = pp.CadModel
                        ' cadMod Is defined As global variable
                        If cadMod IsNot Nothing Then
                            ' maximize feature
                            cadMod.ScaleToFit(cmd)
                        End If
                    End If

                Case "Dimensions"

            End Select
        Catch ex As Exception
            GenericExeptionMessage(ex, "ToolStripButton_AutoScaleSelectedFeature_Click")
        End Try

    End Sub

   
    ''' <summary>
    ''' Set the language selected by user
    ''' </summary>
    Private Sub ToolStripMenuItems_Language_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_En.Click, ToolStripMenuItem_Cn.Click, ToolStripMenuItem_De.Click, ToolStripMenuItem_Sp.Click
        Try

            Me.Cursor = Cursors.WaitCursor
            ' The cast relies on the event coming from one of the four menu items listed in
            ' Handles.
            Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

            ' Maps item names to codes: En to "en", De to "de", Cn to "cn", Sp to "es". An
            ' unmatched name leaves the earlier setting, which is then saved unchanged.
            Select Case item.Name
                Case "ToolStripMenuItem_En"
                    My.Settings.sSelectedLanguage = "en"

                Case "ToolStripMenuItem_De"
                    My.Settings.sSelectedLanguage = "de"

                Case "ToolStripMenuItem_Cn"
                    My.Settings.sSelectedLanguage = "cn"

                Case "ToolStripMenuItem_Sp"
                    My.Settings.sSelectedLanguage = "es"

            End Select
            '  save into cfg-file 
            My.Settings.Save()

            '  change language
            bUserSelectedOtherLanguage = True
            ' The flag is True only while LocalizeTheApplication runs, so that method can tell a
            ' user-requested switch from other calls.
            LocalizeTheApplication()
            bUserSelectedOtherLanguage = False

        Catch ex As Exception
            GenericExeptionMessage(ex, "ToolStripMenuItem_Click")
        Finally
            ' The cursor is restored here even when saving or localizing throws.
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    Private Sub FeatureTypeTab_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles FeatureTypeTab.Selecting
        ' Stellt fest welche FEaturen selektiert wurden 
        ' um die Toolbar Buttons entsprechend zu steuern
        ' bzw welcher Button "Feature Special" overgenommen wird

        Try
            Dim tc As TabControl = CType(sender, TabControl)
            If tc IsNot Nothing Then
                Dim tp As TabPage = tc.SelectedTab
                If tp IsNot Nothing Then
                    Dim sTabName As String = tp.Name
                    Select Case sTabName
                        ' On the "Dimensions" page both toolbar buttons are disabled, whatever
                        ' rows are selected.
                        Case "Dimensions"
                            ' DImensions werden noch nicht unterstützt
                            ToolStripButton_AutoScaleSelectedFeature.Enabled = False
                            ChangeFeature_ToolStripDropDownButton.Enabled = False


                        Case Else
                            ' Only controls placed directly on the page and named
                            ' "dgvContactFeatures" or "dgvLaserFeatures" are checked. If the page
                            ' has no such grid, the buttons keep their previous state.
                            For Each ctrl As Control In tp.Controls
                                Select Case ctrl.Name
                                    Case "dgvContactFeatures", "dgvLaserFeatures"
                                        Dim dgv As DataGridView = CType(ctrl, DataGridView)
                                        ' This is the same single-row rule as in the auto-scale
                                        ' click. Zero or several selected rows disable both
                                        ' buttons.
                                        If dgv.SelectedRows.Count = 1 Then
                                            ToolStripButton_AutoScaleSelectedFeature.Enabled = True
                                            ChangeFeature_ToolStripDropDownButton.Enabled = True
                                        Else
                                            ToolStripButton_AutoScaleSelectedFeature.Enabled = False
                                            ChangeFeature_ToolStripDropDownButton.Enabled = False
                                        End If
                                End Select
                            Next


                    End Select
                End If
            End If

        Catch ex As Exception
            GenericExeptionMessage(ex, "FeatureTypeTab_Selecting")
        End Try

    End Sub

End Class
End Namespace
