' Copies one edited grid row back into the matching part-program command, then repaints that
' command. The row's HiUID and LoUID cells locate the command through the shared cmds collection,
' and the result is kept in the form-level cmd field for every later write. Each editable cell is
' written either as text into a numbered field with PutText, or as a numbered choice with
' SetToggleString. A cell is written only when its column is not read-only. Fields shared by
' contact and laser grids are written first, then those for the grid named, then the common
' trailing fields.
Imports PCDLRN

Namespace FeatureEdit
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deal with writing the changes for a single feature to the Feature
    ''' that is in the Part Program overview.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub WriteASingleFeatureToThePP(ByRef curDGV As DataGridView, ByVal iRowIndex As Integer)

        ' Read once because the grid shows localized labels; each toggle cell is matched against
        ' the resource text for this same language, so a language mismatch would select no toggle
        ' at all.
        Dim sLanguage As String = My.Settings.sSelectedLanguage

        Dim curFeat As FeatCmd
        Dim iHiUID As Integer
        Dim iLoUID As Integer
        Dim dRetrievedThickness As Double

        ' Every error below lands in the catch, including a missing column name, since looking up
        ' a cell by an unknown column name throws. Each grid passed in must therefore carry every
        ' column named outside the Select Case.
        Try
            'Determine if an update is necessary:

            If curDGV.Rows(iRowIndex).Cells("WasModified").Value.ToString = "False" Then
                ' Rows left unchanged are skipped without touching the command or calling ReDraw.
                ' A Nothing value in WasModified throws on ToString and is reported by the catch.
                Exit Sub
            End If

            iHiUID = CInt(curDGV.Rows(iRowIndex).Cells("HiUID").Value)
            iLoUID = CInt(curDGV.Rows(iRowIndex).Cells("LoUID").Value)
            ' The unique ID comes in two integer halves stored in separate hidden cells. The
            ' command found is written to cmd, which is shared form state, so it still holds this
            ' row's command after the method returns.
            cmd = cmds.FindByUniqueID(iHiUID, iLoUID)

            ' Kept for the property writes on Indent, InitHits and PermHits further down; if cmd
            ' came back as Nothing, this line throws and the catch reports it.
            curFeat = cmd.FeatureCommand()

            If curDGV.Rows(iRowIndex).Cells("F_THICKNESS").ReadOnly = False Then

                dRetrievedThickness = CDbl(curDGV.Rows(iRowIndex).Cells("F_THICKNESS").Value.ToString.Replace(",", "."))

                cmd.PutText(curDGV.Rows(iRowIndex).Cells("F_THICKNESS").Value.ToString, CType(77, ENUM_FIELD_TYPES), 0)
            End If

            If curDGV.Rows(iRowIndex).Cells("THICKNESS_TYPE").ReadOnly = False Then
                Dim ThickType As String = curDGV.Rows(iRowIndex).Cells("THICKNESS_TYPE").Value.ToString()

                ' The choice index comes from which localized label matches: the Actl label gives
                ' 2, for example. Text matching none of the three labels leaves field 41
                ' unchanged.
                If ThickType = res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.Thickness.Theo") Then
                    cmd.SetToggleString(1, CType(41, ENUM_FIELD_TYPES), 0)   'Theo
                ElseIf ThickType = res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.Thickness.Actl") Then
                    cmd.SetToggleString(2, CType(41, ENUM_FIELD_TYPES), 0)   'Actl
                ElseIf ThickType = res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.Thickness.None") Then
                    cmd.SetToggleString(3, CType(41, ENUM_FIELD_TYPES), 0)   'None
                End If
            End If

            If curDGV.Rows(iRowIndex).Cells("F_DEPTH").ReadOnly = False Then
                ' The same depth text goes into two separate field types, 78 and 555, so both
                ' always carry one value.
                cmd.PutText(curDGV.Rows(iRowIndex).Cells("F_DEPTH").Value.ToString, CType(78, ENUM_FIELD_TYPES), 0)
                cmd.PutText(curDGV.Rows(iRowIndex).Cells("F_DEPTH").Value.ToString, CType(555, ENUM_FIELD_TYPES), 0)
            End If

            If curDGV.Rows(iRowIndex).Cells("F_SPACER").ReadOnly = False Then
                Dim s As String = curDGV.Rows(iRowIndex).Cells("F_SPACER").Value.ToString()
                cmd.PutText(s, CType(75, ENUM_FIELD_TYPES), 0)
            End If

            If curDGV.Rows(iRowIndex).Cells("F_INDENT").ReadOnly = False Then
                ' The indent is set twice, once as a number on the feature object and once as text
                ' in field 36. Unlike the thickness, this conversion does not replace commas.
                curFeat.Indent = CDbl(curDGV.Rows(iRowIndex).Cells("F_INDENT").Value.ToString())
                cmd.PutText(curDGV.Rows(iRowIndex).Cells("F_INDENT").Value.ToString(), CType(36, ENUM_FIELD_TYPES), 0)
            End If

            'Probe Section:
            If curDGV.Rows(iRowIndex).Cells("Display_Probe_Parameters").ReadOnly = False Then
                ' For checkbox columns, a checked box maps to toggle index 2 and a cleared box to
                ' index 1. The cell value must convert with CBool, as "True" or "False" do.
                If CBool(curDGV.Rows(iRowIndex).Cells("Display_Probe_Parameters").Value.ToString()) Then
                    cmd.SetToggleString(2, CType(607, ENUM_FIELD_TYPES), 0)
                Else
                    cmd.SetToggleString(1, CType(607, ENUM_FIELD_TYPES), 0)
                End If
            End If

            'Toggle item these cannot be "Blank"
            If curDGV.Rows(iRowIndex).Cells("Display_Advanced_Parameters").ReadOnly = False Then
                If CBool(curDGV.Rows(iRowIndex).Cells("Display_Advanced_Parameters").Value.ToString()) Then
                    cmd.SetToggleString(2, CType(510, ENUM_FIELD_TYPES), 0)
                Else
                    cmd.SetToggleString(1, CType(510, ENUM_FIELD_TYPES), 0)
                End If
            End If

            ' Only these two grid names get extra fields; any other grid receives just the common
            ' fields written before and after this block.
            Select Case curDGV.Name
                Case "dgvContactFeatures"

                    'NOMS Mode
                    If curDGV.Rows(iRowIndex).Cells("FIND_NOMS_TYPE").ReadOnly = False Then
                        Dim NomsMode As String = curDGV.Rows(iRowIndex).Cells("FIND_NOMS_TYPE").Value.ToString()
                        ' The five noms modes map in order to indexes 1 to 5 of field 233. A cell
                        ' whose text matches no label writes nothing.
                        If NomsMode = res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.NomsMode.FindNoms") Then
                            cmd.SetToggleString(1, CType(233, ENUM_FIELD_TYPES), 0)    'Find Noms
                        ElseIf NomsMode = res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.NomsMode.Master") Then
                            cmd.SetToggleString(2, CType(233, ENUM_FIELD_TYPES), 0)   'Master
                        ElseIf NomsMode = res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.NomsMode.Nominals") Then
                            cmd.SetToggleString(3, CType(233, ENUM_FIELD_TYPES), 0)   'Nominals
                        ElseIf NomsMode = res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.NomsMode.Vector") Then
                            cmd.SetToggleString(4, CType(233, ENUM_FIELD_TYPES), 0)   'Vector
                        ElseIf NomsMode = res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.NomsMode.SetNomsAx") Then
                            cmd.SetToggleString(5, CType(233, ENUM_FIELD_TYPES), 0)   'SetNomsAx
                        End If
                    End If

                    'Move Type
                    If curDGV.Rows(iRowIndex).Cells("MOVE_TYPE").ReadOnly = False Then
                        Dim MoveType As String = curDGV.Rows(iRowIndex).Cells("MOVE_TYPE").Value.ToString()
                        ' Same pattern as noms mode: None, Both, Before and After map to indexes 1
                        ' to 4 of field 45.
                        If MoveType = res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.Movetype.None") Then 'None
                            cmd.SetToggleString(1, CType(45, ENUM_FIELD_TYPES), 0)    'None
                        ElseIf MoveType = res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.Movetype.Both") Then 'Both
                            cmd.SetToggleString(2, CType(45, ENUM_FIELD_TYPES), 0)   'Both
                        ElseIf MoveType = res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.Movetype.Before") Then  'Before
                            cmd.SetToggleString(3, CType(45, ENUM_FIELD_TYPES), 0)  'Before
                        ElseIf MoveType = res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.Movetype.After") Then   'After
                            cmd.SetToggleString(4, CType(45, ENUM_FIELD_TYPES), 0)  'After
                        End If
                    End If

                    ' dealing with the "Use pin checkbox
                    If curDGV.Rows(iRowIndex).Cells("UsePin").ReadOnly = False Then
                        ' A second FeatCmd is fetched from the same cmd here, rather than reusing
                        ' curFeat, and only UsePin is set on it.
                        Dim feat As FeatCmd = cmd.FeatureCommand()
                        Dim usePin As Boolean = CBool(curDGV.Rows(iRowIndex).Cells("UsePin").Value.ToString())
                        feat.UsePin = usePin
                    End If

                    If curDGV.Rows(iRowIndex).Cells("PERM_HITS").ReadOnly = False Then
                        ' One cell drives four targets: InitHits and PermHits on the feature
                        ' object, and text fields 73 and 72. A value of 5, for example, sets all
                        ' four to 5.
                        curFeat.InitHits = CDbl(curDGV.Rows(iRowIndex).Cells("PERM_HITS").Value.ToString())
                        curFeat.PermHits = CDbl(curDGV.Rows(iRowIndex).Cells("PERM_HITS").Value.ToString())
                        cmd.PutText(curDGV.Rows(iRowIndex).Cells("PERM_HITS").Value.ToString(), CType(73, ENUM_FIELD_TYPES), 0)
                        cmd.PutText(curDGV.Rows(iRowIndex).Cells("PERM_HITS").Value.ToString(), CType(72, ENUM_FIELD_TYPES), 0)
                    End If

                    If curDGV.Rows(iRowIndex).Cells("F_AUTOMOVE").ReadOnly = False Then
                        Dim s As String = curDGV.Rows(iRowIndex).Cells("F_AUTOMOVE").Value.ToString()
                        cmd.PutText(s, CType(79, ENUM_FIELD_TYPES), 0)
                    End If

                Case "dgvLaserFeatures"

                    'name
                    If curDGV.Rows(iRowIndex).Cells("COPName").ReadOnly = False Then
                        Dim s As String = curDGV.Rows(iRowIndex).Cells("COPName").Value.ToString()
                        cmd.PutText(s, CType(3, ENUM_FIELD_TYPES), 0)
                    End If

                    'pixel mode toggle
                    If curDGV.Rows(iRowIndex).Cells("LASER_PIXEL_TOGGLE").ReadOnly = False Then
                        Dim sValue As String = curDGV.Rows(iRowIndex).Cells("LASER_PIXEL_TOGGLE").Value.ToString()
                        ' PutText's Boolean result is used only to decide whether to trace; a
                        ' False result is not acted on otherwise.
                        If cmd.PutText(sValue, ENUM_FIELD_TYPES.LASER_PIXEL_TOGGLE, 0) Then
                            Trace.WriteLine("sValue: ", sValue)
                        End If
                    End If
            End Select

            'horizontal clipping
            If curDGV.Rows(iRowIndex).Cells("HORIZONTAL_CLIPPING").ReadOnly = False Then
                Dim s As String = curDGV.Rows(iRowIndex).Cells("HORIZONTAL_CLIPPING").Value.ToString()
                cmd.PutText(s, CType(899, ENUM_FIELD_TYPES), 0)
            End If

            'vertical clipping
            If curDGV.Rows(iRowIndex).Cells("VERTICAL_CLIPPING").ReadOnly = False Then
                Dim s As String = curDGV.Rows(iRowIndex).Cells("VERTICAL_CLIPPING").Value.ToString()
                cmd.PutText(s, CType(900, ENUM_FIELD_TYPES), 0)
            End If

            'radius type toggle
            If curDGV.Rows(iRowIndex).Cells("RADIUS_TYPE").ReadOnly = False Then
                ' CBool is applied to the raw cell value here, not to its text, which suits a
                ' checkbox cell holding a Boolean.
                If CBool(curDGV.Rows(iRowIndex).Cells("RADIUS_TYPE").Value) Then
                    cmd.SetToggleString(2, CType(171, ENUM_FIELD_TYPES), 0)
                Else
                    cmd.SetToggleString(1, CType(171, ENUM_FIELD_TYPES), 0)
                End If
            End If

            'outerspacer
            If curDGV.Rows(iRowIndex).Cells("OUTER_SPACER").ReadOnly = False Then
                Dim s As String = curDGV.Rows(iRowIndex).Cells("OUTER_SPACER").Value.ToString()
                cmd.PutText(s, CType(851, ENUM_FIELD_TYPES), 0)
            End If

            'innerspacer
            If curDGV.Rows(iRowIndex).Cells("INNER_SPACER").ReadOnly = False Then
                Dim s As String = curDGV.Rows(iRowIndex).Cells("INNER_SPACER").Value.ToString()
                cmd.PutText(s, CType(850, ENUM_FIELD_TYPES), 0)
            End If

            'bf math type
            If curDGV.Rows(iRowIndex).Cells("BF_MATH_TYPE").ReadOnly = False Then
                Dim s As String = curDGV.Rows(iRowIndex).Cells("BF_MATH_TYPE").Value.ToString()
                ' These named enum members take the cell text as it stands; no conversion or
                ' validation is done before PutText.
                cmd.PutText(s, ENUM_FIELD_TYPES.BF_MATH_TYPE, 0)
            End If

            'sensitivity mode
            If curDGV.Rows(iRowIndex).Cells("SENSITIVITY_MODE").ReadOnly = False Then
                Dim s As String = curDGV.Rows(iRowIndex).Cells("SENSITIVITY_MODE").Value.ToString()
                cmd.PutText(s, ENUM_FIELD_TYPES.SENSITIVITY_MODE, 0)
            End If

            'scan mode
            If curDGV.Rows(iRowIndex).Cells("SCAN_MODE").ReadOnly = False Then
                Dim s As String = curDGV.Rows(iRowIndex).Cells("SCAN_MODE").Value.ToString()
                cmd.PutText(s, ENUM_FIELD_TYPES.SCAN_MODE, 0)
            End If

            'reduction filter toggle
            If curDGV.Rows(iRowIndex).Cells("REDUCTION_FILTER").ReadOnly = False Then
                ' Checked maps to 2 and cleared to 1, matching the other checkbox toggles.
                If CBool(curDGV.Rows(iRowIndex).Cells("REDUCTION_FILTER").Value) Then
                    cmd.SetToggleString(2, CType(864, ENUM_FIELD_TYPES), 0)
                Else
                    cmd.SetToggleString(1, CType(864, ENUM_FIELD_TYPES), 0)
                End If
            End If

            'REDUCTION_FILTER_PERCENTAGE
            If curDGV.Rows(iRowIndex).Cells("REDUCTION_FILTER_PERCENTAGE").ReadOnly = False Then
                Dim s As String = curDGV.Rows(iRowIndex).Cells("REDUCTION_FILTER_PERCENTAGE").Value.ToString()
                cmd.PutText(s, ENUM_FIELD_TYPES.REDUCTION_FILTER_PERCENTAGE, 0)
            End If

            'filter lines toggle
            If curDGV.Rows(iRowIndex).Cells("FILTER_LINES_TOGGLE").ReadOnly = False Then
                Dim s As String = curDGV.Rows(iRowIndex).Cells("FILTER_LINES_TOGGLE").Value.ToString()
                cmd.PutText(s, ENUM_FIELD_TYPES.FILTER_LINES_TOGGLE, 0)
            End If

            'laser frequency
            If curDGV.Rows(iRowIndex).Cells("LASER_FREQUENCY").ReadOnly = False Then
                Dim s As String = curDGV.Rows(iRowIndex).Cells("LASER_FREQUENCY").Value.ToString()
                cmd.PutText(s, CType(560, ENUM_FIELD_TYPES), 0)
            End If

            ' Cleared only after every write has succeeded. If any step throws first, the flag
            ' stays True, so a later pass will try this row again.
            curDGV.Rows(iRowIndex).Cells("WasModified").Value = False

            ' A single repaint after all field writes, so the command is redrawn once with every
            ' change applied rather than after each field.
            cmd.ReDraw()

        Catch ex As Exception
            ' Errors are reported under this method's name and are not rethrown, so a caller
            ' looping over rows carries on with the next one.
            ModGlobalDeclarations.GenericExeptionMessage(ex, "WriteASingleFeatureToThePP")
        End Try

    End Sub

End Class

End Namespace
