' Handles editing and toolbar events for the form's three feature grids: dgvContactFeatures,
' dgvLaserFeatures and dgvDimensions. During an edit, CellBeginEdit saves the cell's colour in
' myBackColor and CellEndEdit puts it back. CellValidating checks the typed text for each column,
' and CellValueChanged marks the edited row as modified. Right-clicking a laser cell or header
' fills in the text of the context menus. The toolbar can reload the part program into freshly
' built tabs, store its visibility and docking choices, and turn selected contact features into
' auto circles through the shared cmd and cmds fields. Every handler except CellEndEdit passes its
' exceptions to GenericExeptionMessage with its own name.
Option Strict On
Imports PCDLRN
Imports System.Windows.Forms
Imports PCDConnect
Imports System.Drawing
Imports SPB

Namespace FeatureEdit
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the arguments of the last cell the mouse entered in any of the three grids; header
    ''' cells give RowIndex -1.
    ''' </summary>
    Dim mouseLocation As DataGridViewCellEventArgs

    ''' <summary>
    ''' Runs before an edit is committed; setting e.Cancel keeps the editor open so the user must
    ''' correct the text. Checks are chosen by column name, and a column not listed is accepted as
    ''' typed.
    ''' </summary>
    Private Sub dgvPPFeatures_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvLaserFeatures.CellValidating, dgvContactFeatures.CellValidating, dgvDimensions.CellValidating
        Try
            ' Commas become dots first, so "1,5" is checked as "1.5".
            Dim userEnteredValue As String = e.FormattedValue.ToString.Replace(",", ".")

            Dim myDataGridView As DataGridView = DirectCast(sender, DataGridView)
            Dim MyCell As DataGridViewCell = myDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex)
            If Not myDataGridView Is Nothing Then
                ' An empty entry skips every check, so a cell can always be cleared.
                If Not userEnteredValue = "" Then
                    Select Case myDataGridView.Columns(e.ColumnIndex).Name
                        Case "F_THICKNESS"
                            Dim doThicknessTest As Double
                            ' The dot form is read the same way on every system, whatever its
                            ' decimal separator.
                            If Not Double.TryParse(userEnteredValue, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, doThicknessTest) Then
                                e.Cancel = True
                            Else
                                ' A thickness outside [-10,10], such as 12, is not cancelled: the
                                ' value is written back in dot form and both the cell and the row
                                ' carry the error text until a valid value clears it.
                                If doThicknessTest <= 10 And doThicknessTest >= -10 Then
                                    MyCell.ErrorText = ""
                                    myDataGridView.Rows(e.RowIndex).ErrorText = ""
                                    MyCell.Value = userEnteredValue
                                Else
                                    MyCell.ErrorText = "Please enter a valid Thickness value [-10,10]"
                                    myDataGridView.Rows(e.RowIndex).ErrorText = "Please enter a valid Thickness value [-10,10]"
                                    MyCell.Value = userEnteredValue
                                End If
                            End If

                        Case "PERM_HITS"
                            Dim inPerm_hits As Short
                            ' Text that is not a whole number, or that overflows Short (for
                            ' example "40000"), cancels the edit. A failed parse leaves 0, which
                            ' passes the sign test below, but the cancel has already been set.
                            If Not Short.TryParse(userEnteredValue, inPerm_hits) Then
                                e.Cancel = True
                            End If
                            ' A parsed value such as "-3" is still refused because hit counts may
                            ' not be negative.
                            If inPerm_hits < 0 Then
                                e.Cancel = True
                            End If
                        Case "THEO_DEPTH", "F_DEPTH", "F_SPACER", "F_INDENT", "F_AUTOMOVE", "LASER_FREQUENCY", "LASER_STRIPE_OVERLAP", "LASER_STRIPE_OVERSCAN", "LASER_EXPOSURE", "UpperTol", "LowerTol"
                            Dim inFeatureValues As Double
                            ' These columns only need to parse as a Double; no range is enforced.
                            If Not Double.TryParse(userEnteredValue, inFeatureValues) Then
                                e.Cancel = True
                            End If

                        Case "LASER_CLIP_UP_DIST", "LASER_CLIP_LOW_DIST", "LASER_CLIP_LEFT_DIST", "LASER_CLIP_RIGHT_DIST"
                            Dim inClipValues As Short
                            If Not Short.TryParse(userEnteredValue, inClipValues) Then
                                e.Cancel = True
                            End If
                            ' Clip distances must lie in 0..100; "150" parses but is cancelled
                            ' here.
                            If (inClipValues <= 100) And (inClipValues >= 0) Then

                            Else
                                e.Cancel = True
                            End If
                        Case "SUMMARY_MIN", "SUMMARY_MAX"
                            Dim inSummaryMinMax As Short
                            If Not Short.TryParse(userEnteredValue, inSummaryMinMax) Then
                                e.Cancel = True
                            End If
                            ' Summary limits must lie in 0..10000. "20000" fits in a Short and
                            ' parses, but it is cancelled by this range test.
                            If (inSummaryMinMax <= 10000) And (inSummaryMinMax >= 0) Then
                            Else
                                e.Cancel = True
                            End If

                    End Select
                End If
            End If
        Catch ex As Exception
            GenericExeptionMessage(ex, "dgvPPFeatures_CellValidating")
        End Try
    End Sub
    Private Sub dgvPPFeatures_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvContactFeatures.CellMouseEnter, dgvLaserFeatures.CellMouseEnter, dgvDimensions.CellMouseEnter
        Try
            mouseLocation = e
        Catch ex As Exception
            GenericExeptionMessage(ex, "dgvPPFeatures_CellMouseEnter")
        End Try
    End Sub
    Private Sub dgvDimensions_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDimensions.CellMouseDown
        Try
            If e.RowIndex = -1 Then

            End If
        Catch ex As Exception
            GenericExeptionMessage(ex, "dgvContactFeatures_CellMouseClick")
        End Try
    End Sub
    ''' <summary>
    ''' Runs after a value is committed and records the edit in flag columns of the same row. The
    ''' thickness check is repeated here so that error text is also set for values that did not
    ''' arrive through the editor.
    ''' </summary>
    Private Sub dgvPPFeatures_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvContactFeatures.CellValueChanged, dgvDimensions.CellValueChanged, dgvLaserFeatures.CellValueChanged
        Try
            Dim myDataGridView As DataGridView = DirectCast(sender, DataGridView)
            If Not myDataGridView Is Nothing Then
                ' Header changes have RowIndex -1 and are ignored.
                If e.RowIndex >= 0 Then
                    Select Case myDataGridView.Columns(e.ColumnIndex).Name
                        Case "F_THICKNESS"
                            ' Same comma-to-dot rule as in validation. Writing the value back
                            ' makes every later reader see the dot form. Val reads the dot form on
                            ' every system and an emptied cell as 0.
                            Dim MyThickness As String = myDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Replace(",", ".")
                            myDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = MyThickness
                            If Val(MyThickness) <= 10 And Val(MyThickness) >= -10 Then
                                myDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = ""
                                myDataGridView.Rows(e.RowIndex).ErrorText = ""
                                myDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = MyThickness
                            Else
                                myDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "Please enter a valid Thickness value [-10,10]"
                                myDataGridView.Rows(e.RowIndex).ErrorText = "Please enter a valid Thickness value [-10,10]"
                                myDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = MyThickness
                            End If
                            ' Thickness edits set WasModified whatever bUserSelectedOtherLanguage
                            ' is, unlike the other columns.
                            myDataGridView.Rows(e.RowIndex).Cells(myDataGridView.Columns("WasModified").Index).Value = True
                        Case "KField2005"
                            ' The value is copied into the myDimensionAxis item with the same
                            ' index as the grid row, so this relies on the row order matching that
                            ' list's order.
                            If bUserSelectedOtherLanguage = False Then
                                myDimensionAxis.Item(e.RowIndex).KField2005Value = myDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                                myDimensionAxis.Item(e.RowIndex).IsModifiedKField2005Value = True
                                myDataGridView.Rows(e.RowIndex).Cells(myDataGridView.Columns("WasKFieldModified").Index).Value = True
                            End If
                        Case "KField2006"
                            If bUserSelectedOtherLanguage = False Then
                                myDimensionAxis.Item(e.RowIndex).KField2006Value = myDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                                myDimensionAxis.Item(e.RowIndex).IsModifiedKField2006Value = True
                                myDataGridView.Rows(e.RowIndex).Cells(myDataGridView.Columns("WasKFieldModified").Index).Value = True
                            End If
                        Case "KField2434"
                            If bUserSelectedOtherLanguage = False Then
                                myDimensionAxis.Item(e.RowIndex).KField2434Value = myDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                                myDimensionAxis.Item(e.RowIndex).IsModifiedKField2434Value = True
                                myDataGridView.Rows(e.RowIndex).Cells(myDataGridView.Columns("WasKFieldModified").Index).Value = True
                            End If
                        ' The two flag columns have empty cases, so writing them above lands in no
                        ' branch and starts no further writes.
                        Case "WasKFieldModified"

                        Case "WasModified"
                        Case Else
                            ' While bUserSelectedOtherLanguage is True, value changes are not
                            ' marked as modifications.
                            If bUserSelectedOtherLanguage = True Then
                                'Do Nothing
                            Else
                                myDataGridView.Rows(e.RowIndex).Cells(myDataGridView.Columns("WasModified").Index).Value = True
                            End If
                    End Select
                End If
            End If
        Catch ex As Exception
            GenericExeptionMessage(ex, "dgvPPFeatures_CellValueChanged")
        End Try
    End Sub
    ''' <summary>
    ''' The change-feature and auto-scale buttons act on a single feature. They are enabled only
    ''' when exactly one row is selected and disabled for zero or several.
    ''' </summary>
    Private Sub dgvPPFeatures_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvContactFeatures.SelectionChanged, dgvDimensions.SelectionChanged, dgvLaserFeatures.SelectionChanged
        Try
            Dim myDataGridView As DataGridView = DirectCast(sender, DataGridView)
            If Not myDataGridView Is Nothing Then
                If Not myDataGridView.SelectedRows.Count = 1 Then
                    ChangeFeature_ToolStripDropDownButton.Enabled = False
                    ToolStripButton_AutoScaleSelectedFeature.Enabled = False
                Else
                    ChangeFeature_ToolStripDropDownButton.Enabled = True
                    ToolStripButton_AutoScaleSelectedFeature.Enabled = True
                End If
            End If
        Catch ex As Exception
            GenericExeptionMessage(ex, "dgvPPFeatures_SelectionChanged")
        End Try

    End Sub
    ''' <summary>
    ''' myBackColor is one field shared by all three grids. This works because only one cell is in
    ''' edit mode at a time. The cell shows yellow until CellEndEdit restores the saved colour.
    ''' </summary>
    Private Sub dgvPPFeatures_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvContactFeatures.CellBeginEdit, dgvDimensions.CellBeginEdit, dgvLaserFeatures.CellBeginEdit
        Try
            Dim myDataGridView As DataGridView = DirectCast(sender, DataGridView)
            myBackColor = myDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor
            myDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = Color.Yellow
        Catch ex As Exception
            GenericExeptionMessage(ex, "dgvPPFeatures_CellBeginEdit")
        End Try
    End Sub
    Private Sub dgvPPFeatures_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvContactFeatures.CellEndEdit, dgvDimensions.CellEndEdit, dgvLaserFeatures.CellEndEdit

        Dim myDataGridView As DataGridView = DirectCast(sender, DataGridView)
        myDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = myBackColor

    End Sub
    ''' <summary>
    ''' Prepares context menus on a right-click, before the menu opens, so that their text fits the
    ''' cell or header that was clicked.
    ''' </summary>
    Private Sub dgvLaserFeatures_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvLaserFeatures.CellMouseDown
        Try
            Dim myDataGridView As DataGridView = DirectCast(sender, DataGridView)
            Dim sSelectedLanguage As String = My.Settings.sSelectedLanguage

            ' A right-click on the header of a listed column attaches cmsChangeColor to that
            ' header cell, and the menu caption names the column. The menu stays attached after
            ' the click.
            If e.Button = MouseButtons.Right AndAlso e.RowIndex = -1 Then
                Dim hitHead As DataGridViewHeaderCell _
                    = myDataGridView.Columns(e.ColumnIndex).HeaderCell

                Select Case myDataGridView.Columns(e.ColumnIndex).Name
                    Case "SCAN_MODE", "BF_MATH_TYPE", "SENSITIVITY_MODE", "REDUCTION_FILTER", "FILTER_LINES_TOGGLE", "HORIZONTAL_CLIPPING", "VERTICAL_CLIPPING", "RADIUS_TYPE", "OUTER_SPACER", "INNER_SPACER", "LASER_CLIP_LEFT_DIST", "LASER_CLIP_LOW_DIST", "LASER_CLIP_RIGHT_DIST", "LASER_CLIP_UP_DIST", "SUMMARY_MIN", "SUMMARY_MAX", "LASER_STRIPE_OVERLAP", "LASER_STRIPE_OVERSCAN", "F_THICKNESS", "F_DEPTH", "F_SPACER", "F_INDENT"
                        smiUseThis_ColorForColumn.Text = " Select Color for '" & myDataGridView.Columns(e.ColumnIndex).Name & "'"
                        hitHead.ContextMenuStrip = cmsChangeColor
                End Select
            End If

            If e.Button = MouseButtons.Right AndAlso e.RowIndex >= 0 Then
                ' An empty cell leaves the menu texts from the previous right-click in place.
                If myDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                    Exit Sub
                Else
                    Dim sCellValue As String = myDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                    ' The row's FeatureTypeID is read as an OBTYPE and used to choose the icon
                    ' shown on the per-type menu items.
                    Dim nFeatureTypeID As OBTYPE = CType(myDataGridView.Rows(e.RowIndex).Cells("FeatureTypeID").Value, OBTYPE)
                    smiUseThisCOPNameForAllFeaturesOfThisType.Image = GetImageFromFeaturetype(nFeatureTypeID)
                    smiUseThisSCAN_MODEForAllFeaturesOfThisType.Image = GetImageFromFeaturetype(nFeatureTypeID)

                    'READ CONTEXT MENUES
                    Dim sColumnToolTip As String = myDataGridView.Columns(e.ColumnIndex).HeaderCell.ToolTipText
                    With Me.smiUseThis_VALUE_ForAllFeaturesOfThisType
                        .Image = GetImageFromFeaturetype(nFeatureTypeID)
                        ' A cell whose value prints as "True" or "False" gets check or uncheck
                        ' wording. Any other value is quoted: with tooltip "Scan mode" and value
                        ' "Fast" the text is the smiUse string, then " Scan mode 'Fast' ", then
                        ' the smiToAllFeaturesOfThatType string.
                        Select Case sCellValue
                            Case "True"
                                .Text = res.Read_ResX(sSelectedLanguage, "smiCheck") & " '" & sColumnToolTip & "' " & res.Read_ResX(sSelectedLanguage, "smiForAllFeaturesOfThatType")
                            Case "False"
                                .Text = res.Read_ResX(sSelectedLanguage, "smiUncheck") & " '" & sColumnToolTip & "' " & res.Read_ResX(sSelectedLanguage, "smiForAllFeaturesOfThatType")
                            Case Else
                                .Text = res.Read_ResX(sSelectedLanguage, "smiUse") & " " & sColumnToolTip & " '" & sCellValue & "' " & res.Read_ResX(sSelectedLanguage, "smiToAllFeaturesOfThatType")
                        End Select
                    End With

                    ' The same three-way wording applies to every feature, without a type filter.
                    With Me.smiUseThis_VALUE_ForAllFeatures
                        Select Case sCellValue
                            Case "True"
                                .Text = res.Read_ResX(sSelectedLanguage, "smiCheck") & " '" & sColumnToolTip & "' " & res.Read_ResX(sSelectedLanguage, "smiForAllFeatures")
                            Case "False"
                                .Text = res.Read_ResX(sSelectedLanguage, "smiUncheck") & " '" & sColumnToolTip & "' " & res.Read_ResX(sSelectedLanguage, "smiForAllFeatures")
                            Case Else
                                .Text = res.Read_ResX(sSelectedLanguage, "smiUse") & " " & sColumnToolTip & " '" & sCellValue & "' " & res.Read_ResX(sSelectedLanguage, "smiToAllFeatures")
                        End Select
                    End With

                    ' The same wording again, applied to the marked features.
                    With Me.smiUseThis_VALUE_ForAllMarkedFeatures
                        Select Case sCellValue
                            Case "True"
                                .Text = res.Read_ResX(sSelectedLanguage, "smiCheck") & " '" & sColumnToolTip & "' " & res.Read_ResX(sSelectedLanguage, "smiForAllMarkedFeatures")
                            Case "False"
                                .Text = res.Read_ResX(sSelectedLanguage, "smiUncheck") & " '" & sColumnToolTip & "' " & res.Read_ResX(sSelectedLanguage, "smiForAllMarkedFeatures")
                            Case Else
                                .Text = res.Read_ResX(sSelectedLanguage, "smiUse") & " " & sColumnToolTip & " '" & sCellValue & "' " & res.Read_ResX(sSelectedLanguage, "smiToAllMarkedFeatures")
                        End Select
                    End With

                End If
            End If
        Catch ex As Exception
            GenericExeptionMessage(ex, "dgvLaserFeatures_CellMouseDown")
        End Try

    End Sub
    ''' <summary>
    ''' Only ConstraintException is handled here. Its message is shown on both the row and the cell,
    ''' and ThrowException is cleared so the grid does not raise it. Any other exception returns
    ''' with the event arguments unchanged.
    ''' </summary>
    Private Sub dgv_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvContactFeatures.DataError, dgvLaserFeatures.DataError, dgvDimensions.DataError
        Try
            If Not TypeOf e.Exception Is ConstraintException Then
                Return
            Else
                Dim myDataGrid As DataGridView = CType(sender, DataGridView)
                myDataGrid.Rows(e.RowIndex).ErrorText = e.Exception.Message
                myDataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = e.Exception.Message
                e.ThrowException = False
            End If
        Catch ex As Exception
            GenericExeptionMessage(ex, "dgvDimensions_DataError")

        End Try
    End Sub
    ''' <summary>
    ''' Both refresh buttons rebuild everything from the active part program. myAutoFeatures is
    ''' replaced with an empty collection first. When there are no tab pages at the start, nothing
    ''' is reloaded.
    ''' </summary>
    Private Sub ToolStripButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonRefresh.Click, ToolStripButton_Refresh.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            myAutoFeatures = New oAutoFeatures
            If Not FeatureTypeTab.TabPages.Count = 0 Then
                Dim iSelectedTabIndex As Integer = FeatureTypeTab.SelectedIndex
                ' Under Mono, clearing the pages moves the focus of a grid in edit mode onto the
                ' emptied tab control, which then throws; so the tab control takes it first.
                FeatureTypeTab.Focus()
                FeatureTypeTab.TabPages.Clear()
                ReadTheCommandsFromTheActivePartProgramm()
                FillTheDimensionsDataGridViewWithPCDDimensions()
                ' The previous tab is reselected only if it still exists. For example, index 3 is
                ' dropped when the reload produces only two pages.
                If iSelectedTabIndex >= 0 AndAlso iSelectedTabIndex < FeatureTypeTab.TabPages.Count Then
                    FeatureTypeTab.SelectedIndex = iSelectedTabIndex
                End If
            End If
        Catch ex As Exception
            GenericExeptionMessage(ex, "ToolStripButtonRefresh_Click")
        Finally
            ' The wait cursor is reset in Finally, so a failed reload also restores it.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub ToolStripButtonSuchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSuchen.Click
        Try
            ' Show returns at once, so the main form is disabled to keep input on the search
            ' dialog while it is open.
            Dim f As New DialogElementSuchen
            f.Show()
            Me.Enabled = False
        Catch ex As Exception
            GenericExeptionMessage(ex, "ToolStripButtonSuchen_Click")
        End Try
    End Sub
    Private Sub ToolStripButtonVisible_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonVisible.CheckedChanged
        Try
            Dim sSelectedLanguage As String = My.Settings.sSelectedLanguage
            ' The image and tooltip describe what the next click will do. The choice is saved to
            ' bVisibleImport at once, so it persists without a separate save step.
            If ToolStripButtonVisible.Checked Then
                ToolStripButtonVisible.Image = My.Resources.visible
                ToolStripButtonVisible.ToolTipText = res.Read_ResX(sSelectedLanguage, "ToolStripButtonVisible.ToolTipText_ClickToMakeInvisible")
                My.Settings.bVisibleImport = True
            Else
                ToolStripButtonVisible.Image = My.Resources.invisible
                ToolStripButtonVisible.ToolTipText = res.Read_ResX(sSelectedLanguage, "ToolStripButtonVisible.ToolTipText_ClickToMakeVisible")
                My.Settings.bVisibleImport = False
            End If
            My.Settings.Save()
            Me.Refresh()
        Catch ex As Exception
            GenericExeptionMessage(ex, "ToolStripButtonVisible_CheckedChanged")

        End Try
    End Sub
    Private Sub ToolStripButtonDockToPCDEditWindow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDockToPCDEditWindow.CheckedChanged
        Try
            Dim sSelectedLanguage As String = My.Settings.sSelectedLanguage
            ' Timer1 runs only while the dock button is checked, and unchecking it stops the
            ' timer.
            If (ToolStripButtonDockToPCDEditWindow.Checked = True) Then
                ToolStripButtonDockToPCDEditWindow.Image = My.Resources.Frm_linkEW
                ToolStripButtonDockToPCDEditWindow.ToolTipText = res.Read_ResX(sSelectedLanguage, "ToolStripButtonDockToPCDEditWindow.ToolTipText_ClickToUndock")
                Timer1.Start()
            Else
                ToolStripButtonDockToPCDEditWindow.Image = My.Resources.Frm_goEW
                ToolStripButtonDockToPCDEditWindow.ToolTipText = res.Read_ResX(sSelectedLanguage, "ToolStripButtonDockToPCDEditWindow.ToolTipText_ClickToDock")
                Timer1.Stop()

            End If
            Me.Refresh()

        Catch ex As Exception
            GenericExeptionMessage(ex, "ToolStripButtonDockToPCDEditWindow_CheckedChanged")
        End Try
    End Sub
    ''' <summary>
    ''' Turns every selected contact feature into an AUTO_CIRCLE, looking each command up by
    ''' the name in its row.
    ''' </summary>
    Private Sub CircleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CircleToolStripMenuItem.Click
        Try
            Dim bAutoElementDialogFound As Boolean = False
            ' Each selected row's FeatureName must match a command name in cmds. The shared cmd
            ' field is left pointing at the last command processed.
            For Each row As DataGridViewRow In dgvContactFeatures.SelectedRows
                Dim sFeatureName As String = dgvContactFeatures.Rows(row.Index).Cells("FeatureName").Value.ToString

                cmd = cmds.Item(sFeatureName)
                ' The type is set first, then OBTYPE.AUTO_CIRCLE is written as toggle value 1 of
                ' the field type given by 303.
                cmd.Type = OBTYPE.AUTO_CIRCLE
                cmd.SetToggleString(1, CType(303, ENUM_FIELD_TYPES), OBTYPE.AUTO_CIRCLE)
                Try
                    ' AppActivate throws when no window titled "Auto Element" exists. The empty
                    ' Catch then leaves bAutoElementDialogFound as it was. When the window is found, Alt+F4
                    ' is sent to it and the wait flag blocks until the keys are processed.
                    AppActivate("Auto Element")
                    bAutoElementDialogFound = True
                    My.Computer.Keyboard.SendKeys("%{F4}", True)
                Catch
                End Try

                ' bAutoElementDialogFound is not reset for each row. Once a window has been found, Dialog
                ' is also opened for every later selected row.
                If bAutoElementDialogFound = True Then
                    cmd.Dialog()
                End If

            Next
        Catch ex As Exception
            GenericExeptionMessage(ex, "CircleToolStripMenuItem_Click")
        End Try
    End Sub


End Class
End Namespace
