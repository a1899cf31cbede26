' Sets up the right-click menus of the features and dimensions grids, keeps the form laid over an
' external edit window on each timer tick, and writes the edited tolerances of one dimension row
' back to its command. Both setup methods work in the same order. They give some menu items
' images, fill each ContextMenuStrip, and then walk the grid's columns, attaching a strip to each
' column or header cell by column name. The write method relies on row i of dgvDimensions matching
' item i of myDimensionAxis, and on the WasModified and WasKFieldModified flags the grid carries
' for each row.
Option Explicit On
Imports System.ComponentModel
Imports FeatureEdit.ModGlobalDeclarations
Imports FeatureEdit.SubMatchingDimensions

Namespace FeatureEdit
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the per-column strips for a features grid and attaches them by column name.
    ''' curDGV.Name matters only for the FeatureTypeID column, which chooses between the two toggle
    ''' menus. Strips are shared objects, so calling this once per grid attaches the same strip
    ''' instances to matching columns of both grids.
    ''' </summary>
    Private Sub InitializeTheContextMenusForTheFeaturesDataGridViewCells(ByRef curDGV As DataGridView)

        Try

            ' Images are set on the item objects themselves, so the icon shows in whichever strip
            ' the item ends up in.
            smiApplyChangesToAllFeatures.Image = My.Resources.WriteAllFeatures
            smiApplyChangesToAllMarkedFeatures.Image = My.Resources.WriteSelectedFeatures
            smiApplyChangesToThisSingleFeature.Image = My.Resources.WriteSingleFeature

            smiUseThisSCAN_MODEForAllFeatures.Image = My.Resources.WriteAllFeatures
            smiUseThisSampleHitsForAllMarkedFeatures.Image = My.Resources.WriteSelectedFeatures


            smiUseThisCOPNameForAllFeatures.Image = My.Resources.WriteAllFeatures
            smiUseThisCOPNameForAllMarkedFeatures.Image = My.Resources.WriteSelectedFeatures

            smiUseThis_VALUE_ForAllFeatures.Image = My.Resources.WriteAllFeatures
            smiUseThis_VALUE_ForAllMarkedFeatures.Image = My.Resources.WriteSelectedFeatures

            smiUseThis_ColorForColumn.Image = My.Resources.SelectColor

            ' These are the generically valid context menus
            cmsGeneric.Items.Add(smiUseThis_VALUE_ForAllFeatures)
            ' One cmsGeneric instance is attached to every column mapped to it below, so any
            ' change to its items shows up on all of those columns at once.
            cmsGeneric.Items.Add(smiUseThis_VALUE_ForAllFeaturesOfThisType)
            cmsGeneric.Items.Add(smiUseThis_VALUE_ForAllMarkedFeatures)

            cmsChangeColor.Items.Add(smiUseThis_ColorForColumn)

            ' AutoSize lets both thickness strips grow to fit their item text instead of keeping a
            ' fixed size.
            cmsThicknessHeader.AutoSize = True
            cmsThicknessCells.AutoSize = True

            ' Add(String) creates a new item on every call, so the header strip is cleared first
            ' and holds exactly one text entry even after repeated setup.
            cmsThicknessHeader.Items.Clear()
            cmsThicknessHeader.Items.Add("Change Thickness Values")


            cmsThicknessCells.Items.Add(smiUseThisThicknessForAllFeatures)
            cmsThicknessCells.Items.Add(smiUseThisThicknessForAllMarkedFeatures)

            cmsFeatureNameCells.Items.Add(smiApplyChangesToThisSingleFeature)
            cmsFeatureNameCells.Items.Add(smiApplyChangesToAllFeatures) ' Use this featurename for all Features
            cmsFeatureNameCells.Items.Add(smiApplyChangesToAllMarkedFeatures)

            cmsThicknessTypeCells.Items.Add(smiUseThisThicknessTypeForAllFeatures)
            cmsThicknessTypeCells.Items.Add(smiUseThisThicknessTypeForAllMarkedFeatures)

            cmsMoveTypeCells.Items.Add(smiUseThisMoveTypeForAllFeatures)
            cmsMoveTypeCells.Items.Add(smiUseThisMoveTypeForAllMarkedFeatures)

            cmsF_AutomoveCells.Items.Add(smiUseThisAutomoveForAllFeatures)
            cmsF_AutomoveCells.Items.Add(smiUseThisAutomoveForAllMarkedFeatures)

            cmsF_DepthCells.Items.Add(smiUseThisDepthForAllFeatures)
            cmsF_DepthCells.Items.Add(smiUseThisDepthForAllMarkedFeatures)

            cmsLaserDepthCells.Items.Add(smiUseThisLaserDepthForAllFeatures)
            cmsLaserDepthCells.Items.Add(smiUseThisLaserDepthForAllMarkedFeatures)

            cmsDisplay_HitsCells.Items.Add(smiUseThisDisplayHitsForAllFeatures)
            cmsDisplay_HitsCells.Items.Add(smiUseThisDisplayHitsForAllMarkedFeatures)

            cmsUsePinCells.Items.Add(smiUseThisUsePinForAllFeatures)
            cmsUsePinCells.Items.Add(smiUseThisUsePinForAllMarkedFeatures)

            cmsShowDetailsCells.Items.Add(smiUseThisShowDetailsForAllFeatures)
            cmsShowDetailsCells.Items.Add(smiUseThisShowDetailsForAllMarkedFeatures)

            cmsSampleHitsCells.Items.Add(smiUseThisSampleHitsForAllFeatures)
            cmsSampleHitsCells.Items.Add(smiUseThisSampleHitsForAllMarkedFeatures)
            cmsSampleHitsCells.Items.Add(smiUseThisSampleHitsForAllFeaturesOfThisType)

            cmsSpacerCells.Items.Add(smiUseThisSpacerForAllFeatures)
            cmsSpacerCells.Items.Add(smiUseThisSpacerForAllFeaturesOfThisType)
            cmsSpacerCells.Items.Add(smiUseThisSpacerForAllMarkedFeatures)

            cmsIndent1Cells.Items.Add(smiUseThisIndent1ForAllFeatures)
            cmsIndent1Cells.Items.Add(smiUseThisIndent1ForAllFeaturesOfThisType)
            cmsIndent1Cells.Items.Add(smiUseThisIndent1ForAllMarkedFeatures)

            cmsNomsModeCells.Items.Add(smiUseThisNomsModeForAllFeatures)
            cmsNomsModeCells.Items.Add(smiUseThisNomsModeForAllFeaturesOfThisType)
            cmsNomsModeCells.Items.Add(smiUseThisNomsModeForAllMarkedFeatures)

            cmsCOPNameCells.Items.Add(smiUseThisCOPNameForAllFeatures)
            cmsCOPNameCells.Items.Add(smiUseThisCOPNameForAllFeaturesOfThisType)
            cmsCOPNameCells.Items.Add(smiUseThisCOPNameForAllMarkedFeatures)

            cmsToggleToLaserCells.Items.Add(smiUseToggleToLaserForThisFeatures)
            cmsToggleToLaserCells.Items.Add(smiUseToggleToLaserForAllFeatures)
            cmsToggleToLaserCells.Items.Add(smiUseToggleToLaserForAllFeaturesOfThisType)
            cmsToggleToLaserCells.Items.Add(smiUseToggleToLaserForAllMarkedFeatures)

            ' Clearing first keeps the items from being added twice when the menus are initialized
            ' again, and leaves the laser grid's type menu filled.
            cmsToggleToContactCells.Items.Clear()
            cmsToggleToContactCells.Items.Add(smiUseToggleToContactForThisFeatures)
            cmsToggleToContactCells.Items.Add(smiUseToggleToContactForAllFeatures)
            cmsToggleToContactCells.Items.Add(smiUseToggleToContactForAllFeaturesOfThisType)
            cmsToggleToContactCells.Items.Add(smiUseToggleToContactForAllMarkedFeatures)

            ' Only the column's own strip is set here; header cells of the features grid get no
            ' strip from this loop.
            For Each column As DataGridViewColumn In curDGV.Columns

                Dim colHeaderCell As DataGridViewColumnHeaderCell = column.HeaderCell
                ' A column whose name matches no case gets nothing from this loop and keeps any
                ' strip it already had.
                Select Case column.Name
                    Case "FeatureTypeID"
                        ' The laser grid offers a switch to contact and the contact grid offers a
                        ' switch to laser; a grid with any other name leaves FeatureTypeID without
                        ' a strip from here.
                        Select Case curDGV.Name
                            Case "dgvLaserFeatures"
                                column.ContextMenuStrip = cmsToggleToContactCells

                            Case "dgvContactFeatures"
                                column.ContextMenuStrip = cmsToggleToLaserCells
                        End Select


                    Case "F_THICKNESS"
                        column.ContextMenuStrip = cmsThicknessCells
                    Case "FeatureName"
                        column.ContextMenuStrip = cmsFeatureNameCells
                    Case "THICKNESS_TYPE"
                        column.ContextMenuStrip = cmsThicknessTypeCells
                    Case "MOVE_TYPE"
                        column.ContextMenuStrip = cmsMoveTypeCells
                    Case "F_AUTOMOVE"
                        column.ContextMenuStrip = cmsF_AutomoveCells
                    Case "F_DEPTH"
                        column.ContextMenuStrip = cmsF_DepthCells
                    ' Select Case runs only the first matching Case, so a THEO_DEPTH column
                    ' receives cmsLaserDepthCells here.
                    Case "THEO_DEPTH"
                        column.ContextMenuStrip = cmsLaserDepthCells
                    Case "UsePin"
                        column.ContextMenuStrip = cmsUsePinCells
                    Case "Display_Probe_Parameters"
                        column.ContextMenuStrip = cmsDisplay_HitsCells
                    Case "Display_Advanced_Parameters"
                        column.ContextMenuStrip = cmsShowDetailsCells
                    Case "PERM_HITS"
                        column.ContextMenuStrip = cmsSampleHitsCells
                    Case "F_SPACER"
                        column.ContextMenuStrip = cmsSpacerCells
                    Case "F_INDENT"
                        column.ContextMenuStrip = cmsIndent1Cells
                    Case "FIND_NOMS_TYPE"
                        column.ContextMenuStrip = cmsNomsModeCells
                    ' From here on every listed column shares the generic value menu rather than a
                    ' dedicated one.
                    Case "SENSITIVITY_MODE"
                        column.ContextMenuStrip = cmsGeneric
                    Case "SCAN_MODE"
                        column.ContextMenuStrip = cmsGeneric
                    Case "REDUCTION_FILTER"
                        column.ContextMenuStrip = cmsGeneric
                    Case "COPName"
                        column.ContextMenuStrip = cmsGeneric
                    Case "BF_MATH_TYPE"       ' MinMax/LSQ
                        column.ContextMenuStrip = cmsGeneric
                    Case "HORIZONTAL_CLIPPING"
                        column.ContextMenuStrip = cmsGeneric
                    Case "VERTICAL_CLIPPING"
                        column.ContextMenuStrip = cmsGeneric
                    Case "OUTER_SPACER"
                        column.ContextMenuStrip = cmsGeneric
                    Case "INNER_SPACER"
                        column.ContextMenuStrip = cmsGeneric
                    Case "RADIUS_TYPE"
                        column.ContextMenuStrip = cmsGeneric
                    Case "THEO_DEPTH"
                        column.ContextMenuStrip = cmsGeneric
                    Case "THEO_LENGHT"
                        column.ContextMenuStrip = cmsGeneric
                    Case "LASER_FREQUENCY"
                        column.ContextMenuStrip = cmsGeneric
                    Case "LASER_STRIPE_OVERLAP"
                        column.ContextMenuStrip = cmsGeneric
                    Case "LASER_STRIPE_OVERSCAN"
                        column.ContextMenuStrip = cmsGeneric
                    Case "LASER_EXPOSURE"
                        column.ContextMenuStrip = cmsGeneric
                    Case "LASER_FILTER_TOGGLE"
                        column.ContextMenuStrip = cmsGeneric
                    Case "LASER_PIXEL_TOGGLE"
                        column.ContextMenuStrip = cmsGeneric
                    Case "SUMMARY_MIN"
                        column.ContextMenuStrip = cmsGeneric
                    Case "SUMMARY_MAX"
                        column.ContextMenuStrip = cmsGeneric
                    Case "LASER_CLIP_UP_DIST"
                        column.ContextMenuStrip = cmsGeneric
                    Case "LASER_CLIP_LOW_DIST"
                        column.ContextMenuStrip = cmsGeneric
                    Case "LASER_CLIP_LEFT_DIST"
                        column.ContextMenuStrip = cmsGeneric
                    Case "LASER_CLIP_RIGHT_DIST"
                        column.ContextMenuStrip = cmsGeneric
                    Case "PTDENSITY_TOGGLE"
                        column.ContextMenuStrip = cmsGeneric
                    Case "REDUCTION_FILTER_PERCENTAGE"
                        column.ContextMenuStrip = cmsGeneric
                    Case "FILTER_LINES_TOGGLE"
                        column.ContextMenuStrip = cmsGeneric

                End Select
            Next
        Catch ex As Exception
            ' Restores pcd.Visible and the default cursor before the message is shown; columns the
            ' loop had not yet reached stay without their strip.
            pcd.Visible = True
            Me.Cursor = Cursors.Default
            GenericExeptionMessage(ex, "InitializeTheInitializeTheContextMenusForTheFeaturesDataGridViewCells")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the header and cell strips for the dimensions grid and attaches them by column name.
    ''' Unlike the features setup, header cells get strips here too, and the trace-command entries
    ''' depend on which default K-fields are set.
    ''' </summary>
    Private Sub InitializeTheContextMenusForTheDimensionsDataGridViewCells(ByRef curDGV As DataGridView)

        Try

            ' The plain header strip offers search and view customizing; the K-field header strip
            ' below repeats these and adds customize, load and save for K-fields.
            smiSearchFor.Image = My.Resources.Suchen
            cmsColumnHeaderCells.Items.Add(smiSearchFor)
            cmsColumnHeaderCells.Items.Add(New ToolStripSeparator)
            smiCustomizeCurrentView.Image = My.Resources.AnsichtAnpassen
            cmsColumnHeaderCells.Items.Add(smiCustomizeCurrentView)

            smiSearchForKField.Image = My.Resources.Suchen
            cmsKFieldHeaderCells.Items.Add(smiSearchForKField)
            cmsKFieldHeaderCells.Items.Add(New ToolStripSeparator)
            smiCustomizeCurrentViewOnKField.Image = My.Resources.AnsichtAnpassen
            cmsKFieldHeaderCells.Items.Add(smiCustomizeCurrentViewOnKField)
            smiCustomizeKFields.Image = My.Resources.KFelderAnpassen
            cmsKFieldHeaderCells.Items.Add(smiCustomizeKFields)
            smiLoadCustomizeKFields.Image = My.Resources.KFeldOpen
            cmsKFieldHeaderCells.Items.Add(smiLoadCustomizeKFields)
            smiSaveCustomizeKFields.Image = My.Resources.KFeldSave
            cmsKFieldHeaderCells.Items.Add(smiSaveCustomizeKFields)

            smiCustomizeCurrentViewTabPage.Image = My.Resources.AnsichtAnpassen
            cmsDimensionsTabpage.Items.Add(smiCustomizeCurrentViewTabPage)
            ' TabPages.Item with a key returns Nothing when no tab has that key, so the strip is
            ' attached only if a "Dimensions" tab exists.
            If (FeatureTypeTab.TabPages.Item("Dimensions") IsNot Nothing) Then FeatureTypeTab.TabPages.Item("Dimensions").ContextMenuStrip = cmsDimensionsTabpage

            cmsUppTolCells.AutoSize = True
            cmsLowTolCells.AutoSize = True

            cmsDimensionNameCells.Items.Add(smiApplyChangesToThisSingleDimension)
            cmsDimensionNameCells.Items.Add(smiApplyChangesToAllDimensions)
            cmsDimensionNameCells.Items.Add(smiApplyChangesToAllMarkedDimensions)

            cmsUppTolCells.Items.Add(smiUseThisUppTolForAllDimensionAxis)
            cmsUppTolCells.Items.Add(smiUseThisUppTolForAllDimensionAxisOfThisType)
            cmsUppTolCells.Items.Add(smiUseThisUppTolForAllSelectedDimensionAxis)

            cmsLowTolCells.Items.Add(smiUseThisLowTolForAllDimensionAxis)
            cmsLowTolCells.Items.Add(smiUseThisLowTolForAllDimensionAxisOfThisType)
            cmsLowTolCells.Items.Add(smiUseThisLowTolForAllSelectedDimensionAxis)

            cmsKFieldCells.Items.Add(smiUseThisKFieldValueForAllDimensionAxis)
            cmsKFieldCells.Items.Add(smiUseThisKFieldValueForAllDimensionAxisOfThisType)
            cmsKFieldCells.Items.Add(smiUseThisKFieldValueForAllSelectedDimensionAxis)

            ' Or evaluates all three tests; the separator and both trace entries are added if at
            ' least one default is set. Example: only sDefaultKField2006 set gives a separator
            ' plus two trace items on the name cells.
            If myKFields.sDefaultKField2005 IsNot Nothing Or myKFields.sDefaultKField2006 IsNot Nothing Or myKFields.sDefaultKField2434 IsNot Nothing Then
                cmsDimensionNameCells.Items.Add(New ToolStripSeparator)
                cmsDimensionNameCells.Items.Add(smiWriteExplicitTraceCommandsForThisDimensionCommand)
                cmsDimensionNameCells.Items.Add(smiWriteExplicitTraceCommandsForEachDimensionCommand)
            End If


            For Each column As DataGridViewColumn In curDGV.Columns

                Dim colHeaderCell As DataGridViewColumnHeaderCell = column.HeaderCell
                Select Case column.Name

                ' Name and tolerance columns get the shared header strip plus their own cell
                ' strip.
                Case "DimensionName"
                    colHeaderCell.ContextMenuStrip = cmsColumnHeaderCells ' The column has two types context menus depending on the selectedTab
                    column.ContextMenuStrip = cmsDimensionNameCells

                Case "UpperTol"
                    colHeaderCell.ContextMenuStrip = cmsColumnHeaderCells ' The column has two types context menus depending on the selectedTab
                    column.ContextMenuStrip = cmsUppTolCells

                Case "LowerTol"
                    colHeaderCell.ContextMenuStrip = cmsColumnHeaderCells ' The column has two types context menus depending on the selectedTab
                    column.ContextMenuStrip = cmsLowTolCells

                ' The three K-field columns share one cell strip and use the K-field header strip,
                ' which adds the K-field customize, load and save entries.
                Case "KField2005", "KField2006", "KField2434"
                    column.ContextMenuStrip = cmsKFieldCells
                    colHeaderCell.ContextMenuStrip = cmsKFieldHeaderCells

                ' Flag and image columns get the tab page strip on their cells and no header strip
                ' from this loop.
                Case "WasModified", "WasKFieldModified", "DimensionBitmapImage"
                    column.ContextMenuStrip = cmsDimensionsTabpage

                ' Every other column gets only the header strip; its cells keep whatever strip
                ' they already had.
                Case Else
                    colHeaderCell.ContextMenuStrip = cmsColumnHeaderCells

                End Select

            Next
        Catch ex As Exception
            ' Same recovery as the features setup: visibility and cursor are restored before
            ' reporting, and later columns stay without strips.
            pcd.Visible = True
            Me.Cursor = Cursors.Default
            GenericExeptionMessage(ex, "InitializeTheContextMenusForTheDimensionsDataGridViewCells")
        End Try
    End Sub

    ''' <summary>
    ''' Each tick re-aligns the form, but only while pcd is set; errors are reported and the timer
    ''' keeps ticking.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Try

            If pcd IsNot Nothing Then
                Call PositionTheFormRelativeToTheEditWindow()
            End If

        Catch ex As Exception
            GenericExeptionMessage(ex, "Timer1_Tick")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the edit window's position and size onto the form, so on repeated ticks the form
    ''' follows the window's moves and resizes. When pp or its edit window is Nothing, or the window
    ''' is hidden, the form keeps its last bounds.
    ''' </summary>
    Private Sub PositionTheFormRelativeToTheEditWindow()
        Try
            Dim ew As PCDLRN.EditWindow

            If pp IsNot Nothing Then
                ew = pp.EditWindow
                If ew IsNot Nothing Then
                    If ew.Visible = True Then
                        ' Top, Left, Width and Height are copied one at a time, so the form takes
                        ' exactly the edit window's rectangle.
                        Me.Top = ew.Top
                        Me.Left = ew.Left
                        Me.Width = ew.Width
                        Me.Height = ew.Height
                    End If
                End If
            End If
        Catch ex As Exception
            GenericExeptionMessage(ex, "PositionTheFormRelativeToTheEditWindow")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the edited tolerances, then the explicit trace commands, for one grid row to its
    ''' dimension command, clears the row's modified flag, and redraws the command. Failures are
    ''' reported and leave the flag set.
    ''' </summary>
    Private Sub WriteASingleDimensionToThePP(ByVal iRowIndex As Integer)

        Try

            ' Nothing is written unless at least one flag is set. Example: WasModified False and
            ' WasKFieldModified True still continues, and the tolerance cells are written again
            ' along with the trace commands. The Finally block runs on this early exit too.
            If Not CBool(dgvDimensions.Rows(iRowIndex).Cells("WasModified").Value) And Not CBool(dgvDimensions.Rows(iRowIndex).Cells("WasKFieldModified").Value) Then Exit Sub

            Dim curDimension As PCDLRN.DimensionCmd
            Dim curDimensionAxis As oDimensionAxis

            ' The grid row index is used directly as the index into myDimensionAxis, so both must
            ' list the axes in the same order.
            curDimensionAxis = myDimensionAxis.Item(iRowIndex)

            cmd = myDimensionAxis.Item(iRowIndex).PCDCmd

            ' The command is looked up by the axis's unique ID (Hi and Lo parts), and this
            ' lookup's result is the one used for the rest of the method.
            cmd = cmds.FindByUniqueID(curDimensionAxis.UID.Hi, curDimensionAxis.UID.Lo)
            curDimension = cmd.DimensionCommand

            ' Read-only tolerance cells are skipped, so only tolerances that are editable for this
            ' dimension are written. A comma is read as the decimal separator, as in validation,
            ' the same way on every system. Text that is not numeric throws. The exception then
            ' stops the write for this row, and WasModified stays True.
            If Not dgvDimensions.Rows(iRowIndex).Cells("UpperTol").ReadOnly Then
                Dim dPlus As Double
                dPlus = Double.Parse(CStr(dgvDimensions.Rows(iRowIndex).Cells("UpperTol").Value).Replace(",", "."), Globalization.CultureInfo.InvariantCulture)
                curDimension.Plus = dPlus

            End If
            If Not dgvDimensions.Rows(iRowIndex).Cells("LowerTol").ReadOnly Then
                Dim dMinus As Double
                ' The lower tolerance cell holds a magnitude that is negated before it is written.
                ' Example: "0,05" becomes "0.05", parses to 0.05, and Minus is set to -0.05; a
                ' typed "-0.05" would be written as +0.05.
                dMinus = Double.Parse(CStr(dgvDimensions.Rows(iRowIndex).Cells("LowerTol").Value).Replace(",", "."), Globalization.CultureInfo.InvariantCulture) * -1
                curDimension.Minus = dMinus
            End If


            ' Runs after the tolerances are set; if it throws, the tolerances already written
            ' stay, WasModified is not cleared, and ReDraw is skipped.
            WriteExplicitTraceCommandsForOneDimensionCommand(iRowIndex)

            ' Only WasModified is reset here; WasKFieldModified keeps its value.
            dgvDimensions.Rows(iRowIndex).Cells("WasModified").Value = False

            ' Redraw comes last so the command shows the new tolerances and trace values together.
            cmd.ReDraw()

        Catch ex As Exception
            GenericExeptionMessage(ex, "WriteASingleDimensionToThePP")
        Finally
            ' Finally runs on success, on failure and on the early exit, so pcd.Visible and the
            ' cursor are restored even when the row had nothing to write.
            pcd.Visible = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
End Namespace
