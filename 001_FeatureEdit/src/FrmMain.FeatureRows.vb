' Copies the properties of an auto feature object into a row of one of the main form's feature
' grids, and fills the drop-down lists of that row's combo-box cells in the selected language. The
' fill method writes the FeatureNumberInPP cell, and the list builder reads it back to find the
' same object in myAutoFeatures, so a row must be filled before its lists are built. The list
' builder also reads the form's COP arrays, the resource reader and the bUserSelectedOtherLanguage
' flag. When that flag is set, each edited combo cell is re-selected by position in its new,
' translated list. Both methods report any exception through GenericExeptionMessage.
Imports System.Math
Imports PCDLRN
Namespace FeatureEdit
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

    'Selection of Features or member of PP


#Region "Fill and Create the Datagridview Row"

    ''' <summary>
    ''' Cells are addressed by column name, so every name used here must exist in the target grid; a
    ''' missing column or a rejected value throws, the Catch reports it, and the cells after the
    ''' failing one stay unfilled.
    ''' </summary>
    Private Sub FillTheCellsOfTheDGVRowWithDataFromFeature(ByVal curDGV As System.Windows.Forms.DataGridView, ByRef NewRow As System.Windows.Forms.DataGridViewRow, ByVal curAutoFeature As oAutoFeature)
        Try
            NewRow.Cells("IMAGE").Value = curAutoFeature.Image 'this is an array of bytes
            ' The command type is stored as the text of its integer value;
            ' CreateTheComboboxItemsInCurrentRow turns it back with CInt to compare it against
            ' OBTYPE members.
            NewRow.Cells("FeatureTypeID").Value = CInt(curAutoFeature.PCDCmd.Type).ToString
            NewRow.Cells("FeatureName").Value = curAutoFeature.PCDCmd.ID
            NewRow.Cells("ShowF9Dialog").Value = "F9" 'Beschriftung Button
            ' This position is read back later and one is subtracted from it to index
            ' myAutoFeatures, so a stored 3 selects item 2 of the list.
            NewRow.Cells("FeatureNumberInPP").Value = curAutoFeature.FeatureIndexInPp
            NewRow.Cells("F_THICKNESS").Value = curAutoFeature.F_THICKNESS
            NewRow.Cells("THICKNESS_TYPE").Value = curAutoFeature.sTHICKNESS_TYPE           '<--- (Nominals) (Master)
            NewRow.Cells("F_AUTOMOVE").Value = curAutoFeature.F_AUTOMOVE
            NewRow.Cells("MOVE_TYPE").Value = curAutoFeature.sMOVE_TYPE                     '<--- (None) (Before) (After) (Both)
            NewRow.Cells("F_DEPTH").Value = curAutoFeature.F_DEPTH
            NewRow.Cells("UsePin").Value = curAutoFeature.bUSEPIN_TYPE
            NewRow.Cells("Display_Probe_Parameters").Value = curAutoFeature.bDISPLAY_PROBE_PARAMETERS
            NewRow.Cells("Display_Advanced_Parameters").Value = curAutoFeature.bDISPLAY_ADVANCED_PARAMETERS
            NewRow.Cells("PERM_HITS").Value = curAutoFeature.PERM_HITS
            NewRow.Cells("WasModified").Value = False
            NewRow.Cells("F_SPACER").Value = curAutoFeature.F_SPACER
            NewRow.Cells("F_INDENT").Value = curAutoFeature.F_INDENT
            NewRow.Cells("FIND_NOMS_TYPE").Value = curAutoFeature.sFIND_NOMS_TYPE            '<--- (Nominals) (Master) (Nominal) (Vector) (Set_Nom_Ax)
            NewRow.Cells("THEO_DEPTH").Value = curAutoFeature.THEO_DEPTH
            NewRow.Cells("THEO_LENGHT").Value = curAutoFeature.THEO_LENGHT
            NewRow.Cells("COPName").Value = curAutoFeature.REF_ID 'Something like "CENTERFRO-Cl"
            'Laser Part
            NewRow.Cells("LASER_FREQUENCY").Value = curAutoFeature.LASER_FREQUENCY
            NewRow.Cells("LASER_STRIPE_OVERLAP").Value = curAutoFeature.LASER_STRIPE_OVERLAP
            NewRow.Cells("LASER_STRIPE_OVERSCAN").Value = curAutoFeature.LASER_STRIPE_OVERSCAN
            NewRow.Cells("LASER_EXPOSURE").Value = curAutoFeature.LASER_EXPOSURE
            NewRow.Cells("LASER_FILTER_TOGGLE").Value = curAutoFeature.sLASER_FILTER_TOGGLE
            NewRow.Cells("LASER_PIXEL_TOGGLE").Value = curAutoFeature.sLASER_PIXEL_TOGGLE
            NewRow.Cells("SUMMARY_MIN").Value = curAutoFeature.SUMMARY_MIN
            NewRow.Cells("SUMMARY_MAX").Value = curAutoFeature.SUMMARY_MAX
            NewRow.Cells("LASER_CLIP_UP_DIST").Value = curAutoFeature.LASER_CLIP_UP_DIST
            NewRow.Cells("LASER_CLIP_LOW_DIST").Value = curAutoFeature.LASER_CLIP_LOW_DIST
            NewRow.Cells("LASER_CLIP_LEFT_DIST").Value = curAutoFeature.LASER_CLIP_LEFT_DIST
            NewRow.Cells("LASER_CLIP_RIGHT_DIST").Value = curAutoFeature.LASER_CLIP_RIGHT_DIST
            NewRow.Cells("PTDENSITY_TOGGLE").Value = curAutoFeature.PTDENSITY_TOGGLE
            NewRow.Cells("HIUid").Value = curAutoFeature.UIDHiPart
            NewRow.Cells("LOUid").Value = curAutoFeature.UIDLoPart
            'Unused Data
            NewRow.Cells("HORIZONTAL_CLIPPING").Value = curAutoFeature.HORIZONTAL_CLIPPING
            NewRow.Cells("VERTICAL_CLIPPING").Value = curAutoFeature.VERTICAL_CLIPPING
            NewRow.Cells("RADIUS_TYPE").Value = curAutoFeature.RADIUS_TYPE
            NewRow.Cells("OUTER_SPACER").Value = curAutoFeature.OUTER_SPACER
            NewRow.Cells("INNER_SPACER").Value = curAutoFeature.INNER_SPACER
            NewRow.Cells("BF_MATH_TYPE").Value = curAutoFeature.BF_MATH_TYPE
            NewRow.Cells("SENSITIVITY_MODE").Value = curAutoFeature.SENSITIVITY_MODE
            NewRow.Cells("SCAN_MODE").Value = curAutoFeature.SCAN_MODE
            NewRow.Cells("REDUCTION_FILTER").Value = curAutoFeature.REDUCTION_FILTER
            NewRow.Cells("REDUCTION_FILTER_PERCENTAGE").Value = curAutoFeature.REDUCTION_FILTER_PERCENTAGE
            NewRow.Cells("FILTER_LINES_TOGGLE").Value = curAutoFeature.FILTER_LINES_TOGGLE
            'WICHTIG !!!!! VectorCheck muss JEDES MAL nach dem Flippen auf False gesetzt werden
            'auch wenn die Ausrichtung der Features wechselt muss diese "Flag" zurückgesetzt werden
            'wird eine Verschiebung eines Parameters vorgenommen - wird ausgecheckt. (dann stimmt die Verschiebung
            'Richtung Feature Start auf True setzen
            NewRow.Cells("FlipVector").Value = False
            ' Written as the last step, this leaves the freshly filled row marked unmodified, even
            ' though the earlier cell assignments may have raised grid change events.
            NewRow.Cells("WasModified").Value = False
        Catch ex As Exception
            GenericExeptionMessage(ex, "CreateDGVRowFromFeature")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the item lists of the row's editable combo cells from localized resources or from
    ''' the feature command's toggle strings. Which cells are rebuilt depends on the grid's Name; a
    ''' grid with any other name gets no changes. Before a list is cleared, the position of the
    ''' current value is remembered. After the refill, that value is replaced by the item at the
    ''' same position only when bUserSelectedOtherLanguage is set.
    ''' </summary>
    Private Sub CreateTheComboboxItemsInCurrentRow(ByRef Row As System.Windows.Forms.DataGridViewRow)
        'Holt sich die curautofeature nummer aus der Datagridview und generiert die für 
        'die fields die entsprechenden Toggle Strings.
        Try
            ' The row must already belong to a grid, because its name chooses the branch below.
            Dim curDGV As DataGridView = Row.DataGridView
            'der momentan zu verwendende String wird aus den settings geholt
            Dim sLanguage As String = My.Settings.sSelectedLanguage
            ' FeatureNumberInPP holds a 1-based position, so a cell value of 1 reads
            ' myAutoFeatures item 0; an empty or non-numeric cell makes CInt throw, which ends in
            ' the Catch.
            Dim curAutoFeature As oAutoFeature = Me.myAutoFeatures.Item(CInt(Row.Cells("FeatureNumberInPP").Value) - 1)
            If curAutoFeature Is Nothing Then Throw New Exception("curAutoFeature Is Nothing")
            'andere stellen in denen die itemsources eingestellt werden müssen
            'dgvlaserfeatures
            'insp-img-map
            'bl-alg-etl
            'Laser
            'BF_MATH_TYPE
            'SENSITIVITY_MODE
            'SCAN_MODE
            'REDUCTION_FILTER_PERCENTAGE (List Nur Values In 5% Steps) 0-100 %
            'FILTER_LINES_TOGGLE
            Select Case curDGV.Name
                ' The contact grid lists fixed, translated choices for thickness, nominal search
                ' and move type.
                Case "dgvContactFeatures"
                    'THICKNESS_TYPE (Nominals) (Master)
                    Dim Thickness_TypeCelIndex As Integer = 0
                    Dim Thickness_TypeCombocell As DataGridViewComboBoxCell
                    Thickness_TypeCombocell = Row.Cells("THICKNESS_TYPE") 'Thickness_Type
                    ' Read-only combo cells are skipped and keep both their items and their value.
                    If Not Thickness_TypeCombocell Is Nothing And Thickness_TypeCombocell.ReadOnly = False Then
                        ' If the list is still empty, the remembered position stays 0, so a
                        ' language switch selects the first item. If the value is absent from the
                        ' list, IndexOf gives -1, and the later Items.Item call throws into the
                        ' Catch.
                        If Thickness_TypeCombocell.Items.Count <> 0 Then Thickness_TypeCelIndex = Thickness_TypeCombocell.Items.IndexOf(Row.Cells("THICKNESS_TYPE").Value)
                        Thickness_TypeCombocell.Items.Clear()
                        ' The position-based re-selection works only while this item order stays
                        ' the same in every language; here the order is Theo, Actl, None.
                        Thickness_TypeCombocell.Items.AddRange(New String() {res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.Thickness.Theo"), res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.Thickness.Actl"), res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.Thickness.None")})
                        ' Example: the old list held the value at position 1, so after a language
                        ' change the cell gets the translated string at position 1 of the new
                        ' list.
                        If bUserSelectedOtherLanguage Then Row.Cells("THICKNESS_TYPE").Value = Thickness_TypeCombocell.Items.Item(Thickness_TypeCelIndex).ToString
                    End If
                    'FIND_NOMS_TYPE
                    Dim Find_Nom_TypeCellIndex As Integer = 0
                    Dim FindNomTypeCombocell As DataGridViewComboBoxCell
                    FindNomTypeCombocell = Row.Cells("FIND_NOMS_TYPE") 'Find_Noms_Type
                    If Not FindNomTypeCombocell Is Nothing And FindNomTypeCombocell.ReadOnly = False Then
                        'Selektierten index merken
                        If FindNomTypeCombocell.Items.Count <> 0 Then Find_Nom_TypeCellIndex = FindNomTypeCombocell.Items.IndexOf(Row.Cells("FIND_NOMS_TYPE").Value)
                        FindNomTypeCombocell.Items.Clear()
                        ' The numeric type text written by the fill method decides the list length
                        ' here: vector and surface points get a fifth choice, and all other types
                        ' get the first four.
                        Select Case CInt(Row.Cells("FeatureTypeID").Value)
                            Case OBTYPE.AUTO_VECTOR_POINT, OBTYPE.AUTO_SURFACE_POINT
                                FindNomTypeCombocell.Items.AddRange(New String() {res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.NomsMode.FindNoms"), res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.NomsMode.Master"), res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.NomsMode.Nominals"), res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.NomsMode.Vector"), res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.NomsMode.SetNomsAx")})
                            Case Else
                                FindNomTypeCombocell.Items.AddRange(New String() {res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.NomsMode.FindNoms"), res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.NomsMode.Master"), res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.NomsMode.Nominals"), res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.NomsMode.Vector")})
                        End Select
                        If bUserSelectedOtherLanguage Then Row.Cells("FIND_NOMS_TYPE").Value = FindNomTypeCombocell.Items.Item(Find_Nom_TypeCellIndex).ToString
                    End If
                    'MOVE_TYPE (None) (Before) (After) (Both)
                    Dim MoveTypeCellIndex As Integer = 0
                    Dim MoveTypeCombocell As DataGridViewComboBoxCell
                    MoveTypeCombocell = Row.Cells("MOVE_TYPE")
                    If Not MoveTypeCombocell Is Nothing And MoveTypeCombocell.ReadOnly = False Then
                        ' The position is captured before Clear, because after the refill the old
                        ' strings no longer match once the language has changed.
                        If MoveTypeCombocell.Items.Count <> 0 Then MoveTypeCellIndex = MoveTypeCombocell.Items.IndexOf(Row.Cells("MOVE_TYPE").Value)
                        MoveTypeCombocell.Items.Clear()
                        'MOVE_TYPE definition    
                        MoveTypeCombocell.Items.AddRange(New String() {res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.Movetype.None"), res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.Movetype.Both"), res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.Movetype.Before"), res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.Movetype.After")})
                        If bUserSelectedOtherLanguage Then Row.Cells("MOVE_TYPE").Value = MoveTypeCombocell.Items.Item(MoveTypeCellIndex).ToString
                    End If
                ' The laser grid also lists the COP names defined up to this feature, and it takes
                ' its laser and filter choices from the feature command itself.
                Case "dgvLaserFeatures"
                    'COPName
                    Dim myCOPs() As String = {""}
                    If Not i_iCOP Is Nothing Then
                        For i As Integer = 0 To i_iCOP.Length - 1
                            ' The loop stops at the first COP whose position is past this feature,
                            ' so it relies on i_iCOP being in ascending order. Example: positions
                            ' {2,5,9} for feature 6 keep the first two names, and the loop exits
                            ' at index 2.
                            If i_iCOP(i) > CInt(Row.Cells("FeatureNumberInPP").Value) Then Exit For
                            ' Growing the array to index i overwrites the initial empty entry at
                            ' index 0 with the first qualifying name.
                            ReDim Preserve myCOPs(i)
                            myCOPs(i) = i_sCOP(i)
                        Next
                    End If
                    If Not myCOPs Is Nothing Then
                        Dim copCell As DataGridViewComboBoxCell
                        copCell = Row.Cells("COPName")
                        copCell.Items.Clear()
                        copCell.Items.AddRange(myCOPs)
                    End If
                    'Thickness_Type
                    Dim Thickness_TypeCelIndex As Integer = 0
                    Dim Thickness_TypeCombocell As DataGridViewComboBoxCell
                    Thickness_TypeCombocell = Row.Cells("THICKNESS_TYPE")
                    If Not Thickness_TypeCombocell Is Nothing And Thickness_TypeCombocell.ReadOnly = False Then
                        If Thickness_TypeCombocell.Items.Count <> 0 Then Thickness_TypeCelIndex = Thickness_TypeCombocell.Items.IndexOf(Row.Cells("THICKNESS_TYPE").Value)
                        Thickness_TypeCombocell.Items.Clear()
                        'THICKNESS_TYPE()
                        Thickness_TypeCombocell.Items.AddRange(New String() {res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.Thickness.None"), res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.Thickness.Theo"), res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.Thickness.Actl")})
                        If bUserSelectedOtherLanguage Then Row.Cells("THICKNESS_TYPE").Value = Thickness_TypeCombocell.Items.Item(Thickness_TypeCelIndex).ToString
                    End If
                    'FIND_NOMS_TYPE (Nominals) (Master)
                    Dim Find_Nom_TypeCellIndex As Integer = 0
                    Dim FindNomTypeCombocell As DataGridViewComboBoxCell
                    FindNomTypeCombocell = Row.Cells("FIND_NOMS_TYPE")
                    If Not FindNomTypeCombocell Is Nothing And FindNomTypeCombocell.ReadOnly = False Then
                        If FindNomTypeCombocell.Items.Count <> 0 Then Find_Nom_TypeCellIndex = FindNomTypeCombocell.Items.IndexOf(Row.Cells("FIND_NOMS_TYPE").Value)
                        FindNomTypeCombocell.Items.Clear()
                        ' The laser grid offers only the first three nominal search choices.
                        FindNomTypeCombocell.Items.AddRange(New String() {res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.NomsMode.FindNoms"), res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.NomsMode.Master"), res.Read_ResX(sLanguage, "dgvPPFeaturesColumn.NomsMode.Nominals")})
                        If bUserSelectedOtherLanguage Then Row.Cells("FIND_NOMS_TYPE").Value = FindNomTypeCombocell.Items.Item(Find_Nom_TypeCellIndex).ToString
                    End If
                    'Für alle Stellen wird hier die Information aus der Curautofeature geholt
                    'da dort sowieo schon in Get ToggleStrings eine aufbereitung erfolgt
                    If Not curAutoFeature Is Nothing Then
                        'LASER_FILTER_TOGGLE
                        Dim FilterDataCell As DataGridViewComboBoxCell
                        FilterDataCell = Row.Cells("LASER_FILTER_TOGGLE")
                        If Not FilterDataCell Is Nothing And FilterDataCell.ReadOnly = False Then
                            Dim sToggles() As String
                            ' The toggle string for the field comes from the PCDLRN command with
                            ' index 0; its choices are separated by "|", and each piece becomes
                            ' one combo item.
                            Dim sToggleValue As String = curAutoFeature.PCDCmd.GetToggleString(ENUM_FIELD_TYPES.LASER_FILTER_TOGGLE, 0)
                            sToggles = sToggleValue.Split("|".ToCharArray)
                            FilterDataCell.Items.Clear()
                            FilterDataCell.Items.AddRange(sToggles)
                            ' The feature stores the current toggle as a 1-based number, so a
                            ' stored 1 selects item 0; a value of 0 or one above the item count
                            ' throws into the Catch.
                            If bUserSelectedOtherLanguage Then Row.Cells("LASER_FILTER_TOGGLE").Value = FilterDataCell.Items.Item(curAutoFeature.iLASER_FILTER_TOGGLE - 1).ToString
                        End If
                        'LASER_PIXEL_TOGGLE
                        Dim PixelDataCell As DataGridViewComboBoxCell
                        PixelDataCell = Row.Cells("LASER_PIXEL_TOGGLE")
                        If Not PixelDataCell Is Nothing And PixelDataCell.ReadOnly = False Then
                            Dim sToggles() As String
                            Dim sToggleValue As String = curAutoFeature.PCDCmd.GetToggleString(ENUM_FIELD_TYPES.LASER_PIXEL_TOGGLE, 0)
                            sToggles = sToggleValue.Split("|".ToCharArray)
                            PixelDataCell.Items.Clear()
                            PixelDataCell.Items.AddRange(sToggles)
                            ' The pixel toggle follows the same 1-based mapping as the filter
                            ' toggle above.
                            If bUserSelectedOtherLanguage Then Row.Cells("LASER_PIXEL_TOGGLE").Value = PixelDataCell.Items.Item(curAutoFeature.iLASER_PIXEL_TOGGLE - 1).ToString
                        End If
                    End If
                    'Laser
                    'BF_MATH_TYPE
                    'SENSITIVITY_MODE
                    'SCAN_MODE
                    'REDUCTION_FILTER_PERCENTAGE (List Nur Values In 5% Steps) 0-100 %
                    'FILTER_LINES_TOGGLE
                    Dim FeldListe() As String = {"BF_MATH_TYPE", "SENSITIVITY_MODE", "SCAN_MODE", "REDUCTION_FILTER_PERCENTAGE", "FILTER_LINES_TOGGLE"}
                    ' Each column name equals the name of its ENUM_FIELD_TYPES member; a new name
                    ' added to FeldListe also needs a matching Case below. Otherwise FieldType
                    ' keeps its default value.
                    For Each Feld As String In FeldListe
                        Dim sToggles() As String
                        Dim ToggleDataCell As DataGridViewComboBoxCell
                        ToggleDataCell = Row.Cells(Feld)
                        If Not ToggleDataCell Is Nothing And ToggleDataCell.ReadOnly = False Then
                            Dim selIndex As Integer 'Not neccessary to set the current selected index
                            ' Without existing items, selIndex stays at its default of 0, so a
                            ' language change selects the first toggle.
                            If (ToggleDataCell.Items.Count <> 0) Then selIndex = ToggleDataCell.Items.IndexOf(Row.Cells(Feld).Value)
                            Dim FieldType As ENUM_FIELD_TYPES
                            Select Case Feld
                                Case "BF_MATH_TYPE"
                                    FieldType = ENUM_FIELD_TYPES.BF_MATH_TYPE
                                Case "SENSITIVITY_MODE"
                                    FieldType = ENUM_FIELD_TYPES.SENSITIVITY_MODE
                                Case "SCAN_MODE"
                                    FieldType = ENUM_FIELD_TYPES.SCAN_MODE
                                Case "REDUCTION_FILTER_PERCENTAGE"
                                    FieldType = ENUM_FIELD_TYPES.REDUCTION_FILTER_PERCENTAGE
                                Case "FILTER_LINES_TOGGLE"
                                    FieldType = ENUM_FIELD_TYPES.FILTER_LINES_TOGGLE
                            End Select
                            ' The choices are read fresh from the command on every call, so they
                            ' follow whatever the command reports for this field.
                            Dim sToggleValue As String = curAutoFeature.PCDCmd.GetToggleString(FieldType, 0)
                            sToggles = sToggleValue.Split("|".ToCharArray)
                            ToggleDataCell.Items.Clear()
                            ToggleDataCell.Items.AddRange(sToggles)
                            ' The re-selection goes by the old position only, so it assumes the
                            ' command returns its choices in the same order in every language.
                            If bUserSelectedOtherLanguage Then Row.Cells(Feld).Value = ToggleDataCell.Items.Item(selIndex).ToString
                        End If
                    Next
            End Select
        Catch ex As Exception
            ' Any failure leaves the row partly relisted; lists already rebuilt before the error
            ' keep their new items.
            GenericExeptionMessage(ex, "CreateTheComboboxItemsInCurrentRow")
        End Try
    End Sub


#End Region

End Class
End Namespace
