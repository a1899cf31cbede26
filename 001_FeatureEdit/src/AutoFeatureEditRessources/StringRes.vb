Namespace FeatureEdit.AutoFeatureEditRessources
''' <summary>
''' Holds the interface texts of four languages as code and writes them to .resx files next to the
''' executable. It reads a single text back by language code and key. Apart from the fixed paths and
''' the version string it keeps no state, so each call stands on its own.
''' </summary>
Public Class StringRes

    ''' <summary>
    ''' The file names carry culture-style suffixes, but Read_ResX opens the files directly by full
    ''' path rather than through satellite-assembly lookup. The suffixes are therefore plain file
    ''' names and need not be valid culture names. For example, "cn-CN" and "es-SP" work here only
    ''' because this class builds and opens these exact paths. Basing them on StartupPath puts the
    ''' files next to the executable whatever the current working directory is.
    ''' </summary>
    Dim MakeRESX_de As String = System.Windows.Forms.Application.StartupPath & "\AutoFeatureEdit.de-DE.resx"
    ''' <summary>
    ''' Class-level Dim fields are Private. Each path is built once, when a StringRes instance is
    ''' created, by joining StartupPath, a backslash and a fixed file name. Any two instances
    ''' therefore hold the same strings. Make_ResX("gb") writes to this path.
    ''' </summary>
    Dim MakeRESX_gb As String = System.Windows.Forms.Application.StartupPath & "\AutoFeatureEdit.en-GB.resx"
    ''' <summary>
    ''' Make_ResX("cn") writes its file here. Only the file name differs from the other three paths;
    ''' the folder is the same.
    ''' </summary>
    Dim MakeRESX_cn As String = System.Windows.Forms.Application.StartupPath & "\AutoFeatureEdit.cn-CN.resx"
    ''' <summary>
    ''' The field name ends in "sp", but the code that selects this path in Make_ResX is "es".
    ''' Anyone searching by language code will not find this field by that code.
    ''' </summary>
    Dim MakeRESX_sp As String = System.Windows.Forms.Application.StartupPath & "\AutoFeatureEdit.es-SP.resx"
    ''' <summary>
    ''' Each Read path is the same string as the Make path for its language. That is the only link
    ''' between writing and reading, so the two must be changed together. If one of them is renamed
    ''' alone, Read_ResX reads a file that Make_ResX never writes.
    ''' </summary>
    Dim ReadRESX_de As String = System.Windows.Forms.Application.StartupPath & "\AutoFeatureEdit.de-DE.resx"
    ''' <summary>
    ''' Read_ResX opens this path for "gb" and for every code it does not recognise. Far more inputs
    ''' end up reading this file than any other.
    ''' </summary>
    Dim ReadRESX_gb As String = System.Windows.Forms.Application.StartupPath & "\AutoFeatureEdit.en-GB.resx"
    ''' <summary>
    ''' Make_ResX("cn") writes this file and Read_ResX("cn") reads it. Reading in Chinese gives ""
    ''' until that write has succeeded at least once.
    ''' </summary>
    Dim ReadRESX_cn As String = System.Windows.Forms.Application.StartupPath & "\AutoFeatureEdit.cn-CN.resx"
    ''' <summary>
    ''' Read_ResX reaches this path only through the code "es", the same code that makes Make_ResX
    ''' write to MakeRESX_sp.
    ''' </summary>
    Dim ReadRESX_sp As String = System.Windows.Forms.Application.StartupPath & "\AutoFeatureEdit.es-SP.resx"

    ''' <summary>
    ''' Only Major, Minor and Build are used, joined with dots; the Revision part is left out. The
    ''' &amp; operator turns each integer into text. With Major 1, Minor 2, Build 3 and Revision 4
    ''' the result is "1.2.3". The value is fixed when the instance is created, and only the
    ''' lblProduct texts in Make_ResX use it.
    ''' </summary>
    Private sVersion As String = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build

    ''' <summary>
    ''' Returns the text stored under key in the resource file for language. It returns "" when the
    ''' key is absent, when the file is missing or unreadable, or when any exception occurs. The
    ''' file is opened anew on each call, so the texts seen are whatever Make_ResX last wrote, with
    ''' no caching in between. For example, Read_ResX("es", "btn_MoveUp.Text") returns "Subir" and
    ''' Read_ResX("gb", "Yes_Button.Text") returns "Yes".
    ''' </summary>
    Public Function Read_ResX(ByVal language As String, ByVal key As String) As String
        ' The Try covers choosing the file, enumerating it and closing it. A file that cannot be
        ' opened or parsed therefore never raises an exception to the caller.
        Try
            ' The variable has no initial value. Every branch of the Select below assigns it, and
            ' the Case Else branch covers all other codes, so it is always set when the loop
            ' begins.
            Dim reader As Resources.ResXResourceReader
            ' The codes are short, fixed strings: "de", "gb", "cn" and "es". The English code is
            ' "gb" and not "en", and the Spanish code is "es" although its file is named es-SP.
            Select Case language
                ' The language code is compared as a whole string. Only these four exact values
                ' pick a file of their own; anything else falls through to Case Else.
                Case "de"
                    ' A missing or broken file can fail either here or when the loop starts
                    ' enumerating. Both places are inside the Try, so either way the caller gets
                    ' "".
                    reader = New Resources.ResXResourceReader(ReadRESX_de)
                ' This branch and Case Else open the same en-GB path. For English, the code "gb"
                ' and any unknown code give the same result.
                Case "gb"
                    ' The reader is only created here and not yet used. The loop below does all
                    ' the reading.
                    reader = New Resources.ResXResourceReader(ReadRESX_gb)
                ' "cn" matches only this exact string, so a code such as "zh" falls to Case Else
                ' and gets English texts.
                Case "cn"
                    ' This reads the Chinese file that Make_ResX("cn") writes. For example,
                    ' Read_ResX("cn", "Yes_Button.Text") returns "是".
                    reader = New Resources.ResXResourceReader(ReadRESX_cn)
                ' The code is "es" even though the path field is named with "sp". The language
                ' code and the field name are not spelled alike.
                Case "es"
                    ' Read_ResX("es", "btn_MoveDown.Text") returns "Bajar" once Make_ResX("es")
                    ' has written the file.
                    reader = New Resources.ResXResourceReader(ReadRESX_sp)
                ' Any language code other than the four above falls back to the en-GB file. For
                ' example, "en", "fr" or a full culture name such as "de-DE" all get English
                ' texts. So Read_ResX("fr", "btn_MoveUp.Text") returns "Move Up", and
                ' Read_ResX("de-DE", "btn_MoveUp.Text") returns "Move Up" as well, not "Nach
                ' Oben".
                Case Else
                    ' This branch keeps the reader from being left unassigned, whatever string the
                    ' caller passes as the language.
                    reader = New Resources.ResXResourceReader(ReadRESX_gb)
            End Select

            ' element receives each DictionaryEntry in turn, and its Key and Value are both
            ' converted with ToString for the comparison and the result.
            Dim element As DictionaryEntry
            ' The whole file is loaded and walked on every call, and the loop stops at the first
            ' key that matches. Looking up many texts in a row means parsing the file once for
            ' each text.
            For Each element In reader
                ' The key has to be spelled exactly as it was written by AddResource, because no
                ' normalisation is done. For example, "lbl_CustomizeKFieldDisplayValue.text" is
                ' stored with a lowercase ".text", and "bnt_Add.Text" is stored with "bnt". A
                ' caller that uses a different spelling gets "".
                If element.Key.ToString = key Then
                    ' Assigning to the function name sets the return value, and Exit Function
                    ' leaves at once, skipping any remaining entries. Each case of Make_ResX
                    ' writes a key only once, so the first match is also the only match.
                    Read_ResX = element.Value.ToString
                    Exit Function
                End If
            Next element
            ' This line runs only after every entry has been compared without a match.
            reader.Close()
            ' This point is reached only when the file was read completely and no entry had a
            ' matching key.
            Read_ResX = ""
        Catch ex As Exception
            ' Every failure lands here, including a file that Make_ResX has not yet written for
            ' that language and a file that cannot be parsed. The caller gets "", which is the
            ' same result as for a key that does not exist. An empty return value therefore does
            ' not tell a missing key apart from a missing or broken file.
            GenericExeptionMessage(ex, "Read_ResX")
            ' Returning "" here gives a failure the same value as an unknown key, after
            ' GenericExeptionMessage has been given the exception.
            Read_ResX = ""
        End Try
    End Function

    ''' <summary>
    ''' Writes the resource file for one language, holding every interface text of that language. It
    ''' uses the same language codes as Read_ResX, and each call writes exactly one file. A
    ''' successful call must have happened for a language before Read_ResX can return any text in
    ''' it. Errors are not returned to the caller; they are passed to GenericExeptionMessage.
    ''' </summary>
    Public Sub Make_ResX(ByVal language As String)
        ' Despite its name, this variable holds a ResXResourceWriter. It is declared before the
        ' Try and only assigned inside a matching case, so a call with an unknown code never
        ' creates one.
        Dim reader As Resources.ResXResourceWriter
        ' The Try covers creating the writer, every AddResource call and the final Close. An
        ' exception at any step skips the steps after it and goes straight to the Catch.
        Try
            ' There is no Case Else here, unlike in Read_ResX. Any code other than the four listed
            ' writes no file and raises no error, so the call does nothing at all.
            Select Case language
                ' Each case does the same three things in order: it creates a writer on its own
                ' path, adds that language's texts, and closes the writer. Nothing is shared
                ' between cases except sVersion.
                Case "de"
                    ' The writer only ever receives the keys added in this case, so the file holds
                    ' exactly the German key set.
                    reader = New Resources.ResXResourceWriter(MakeRESX_de)
                    ' Each case writes its own complete key set into its own file, and there is no
                    ' fallback from one language file to another for a single key. A key written
                    ' in only some cases makes Read_ResX return "" for it in the other languages.
                    ' A new text therefore needs the same key added in all four cases. Within one
                    ' case every key is written once, so the file holds one entry per key.
                    reader.AddResource("msgPCDMISCaption", "Auto-Elemente Editor")
                    ' Each vbCrLf starts a new line in the stored text, and two of them in a row
                    ' leave an empty line between paragraphs. This line layout is repeated in the
                    ' same message in every language.
                    reader.AddResource("msgPCDMISIsNotRunning", "PC-DMIS läuft nicht auf diesem Rechner." & vbCrLf & vbCrLf & "Die Anwendung AutoFeatureEdit benutzt die PC-DMIS Automation" & vbCrLf & "und kann nicht ausgeführt werden ohne das PC-DMIS läuft." & vbCrLf & vbCrLf & "Bitte starten Sie PC-DMIS.")
                    ' In German this message has seven lines: the first sentence, an empty line,
                    ' three lines of explanation, another empty line and the request. The English
                    ' version of the same key has six lines, so the line count of a message can
                    ' differ between languages.
                    reader.AddResource("msgPCDMISNoActivePP", "Kein aktives Messprogramm geöffnet." & vbCrLf & vbCrLf & "Die Anwendung AutoFeatureEdit benutzt die PC-DMIS Automation" & vbCrLf & "und setzt voraus, dass ein Messprogramm geöffnet ist in das" & vbCrLf & "geschrieben werden kann." & vbCrLf & vbCrLf & "Öffnen Sie ein Messprogramm.")
                    ' The three tab keys share the "FeatureTypeTab." prefix and end in ".Text".
                    ' "Laser" is stored with the same text in the German, English and Spanish
                    ' files.
                    reader.AddResource("FeatureTypeTab.Contact.Text", "Kontakt")
                    reader.AddResource("FeatureTypeTab.Laser.Text", "Laser")
                    ' This is the third tab key. Its text here is "Merkmal", which is also used in
                    ' dimension-related texts further down in this case.
                    reader.AddResource("FeatureTypeTab.Dimensions.Text", "Merkmal")
                    ' This key ends in ".Tooltip", not in ".ToolTipText" like the grid and button
                    ' keys. A lookup has to use this exact ending.
                    reader.AddResource("ToolStripDropDownButton_Language.Tooltip", "Sprache")
                    ' In Windows Forms menu text, "&" marks the next character as the access key,
                    ' so "&Deutsch" underlines D and is reached with Alt+D. A literal ampersand in
                    ' a menu text has to be written as "&&".
                    reader.AddResource("ToolStripMenuItem_De.Text", "&Deutsch")
                    ' Together with the menu item key above it, this key exists in all four files.
                    ' The Chinese menu key below it exists only in this German case.
                    reader.AddResource("ToolStripMenuItem_En.Text", "&Englisch")
                    ' This key is written only in the German case. In the other languages
                    ' Read_ResX returns "" for it.
                    reader.AddResource("ToolStripMenuItem_Cn.Text", "&Chinesisch")
                    ' Two keys share this button prefix and differ only in the suffix after the
                    ' underscore. Each one is a separate entry and is looked up by its full key.
                    reader.AddResource("ToolStripButtonDockToPCDEditWindow.ToolTipText_ClickToUndock", "Die Anwendung ist momentan an das PC-DMIS Bearbeitungsfenster geankert." & vbCrLf & "Klicken Sie diese Taste um den Anker zum PC-DMIS Bearbeitungsfenster aufzuheben.")
                    ' Both dock texts have two lines: the first states the current state and the
                    ' second names what the click will do. The key suffix names the action, not
                    ' the state.
                    reader.AddResource("ToolStripButtonDockToPCDEditWindow.ToolTipText_ClickToDock", "Die Anwendung ist momentan nicht an das PC-DMIS Bearbeitungsfenster geankert." & vbCrLf & "Klicken Sie diese Taste die Anwendung an das PC-DMIS Bearbeitungsfenster zu ankern.")
                    ' This key ends in ".ToolTipText" and has no suffix. Read_ResX matches the
                    ' whole key, so it is not confused with the longer dock keys above.
                    reader.AddResource("ToolStripButtonRefresh.ToolTipText", "Aktualisieren der Auto Elemente Liste")
                    ' The key keeps this exact spelling in all four files. Only the stored text
                    ' changes from one language to another.
                    reader.AddResource("ToolStripButtonSuchen.ToolTipText", "Auto Elemente nach Namen suchen")
                    ' As with the dock keys, the suffix names what a click does, while the text
                    ' first states the current state. For example, _ClickToMakeInvisible holds the
                    ' text for the state in which the window is visible.
                    reader.AddResource("ToolStripButtonVisible.ToolTipText_ClickToMakeInvisible", "Momentan ist PC-DMIS beim Einlesen der Auto Elemente sichtbar" & vbCrLf & "Klicken Sie diese Taste um PC-DMIS nicht sichbar zu machen.")
                    ' This is the counterpart of the key above. The two keys differ only after the
                    ' underscore, and each holds the text for the opposite state.
                    reader.AddResource("ToolStripButtonVisible.ToolTipText_ClickToMakeVisible", "Momentan ist PC-DMIS beim Einlesen der Auto Elemente nicht sichtbar (schnell)." & vbCrLf & "Klicken Sie diese Taste um PC-DMIS sichbar zu machen.")
                    ' OK_Button.Text and btn_OK.Text are two separate keys. A lookup of one never
                    ' returns the other's value, even where both hold the same text.
                    reader.AddResource("OK_Button.Text", "Ok")
                    ' Cancel_Button.Text holds "Abbrechen", while btn_Cancel.Text further down
                    ' holds "Abbruch". Keeping the keys separate lets the two buttons show
                    ' different German words.
                    reader.AddResource("Cancel_Button.Text", "Abbrechen")
                    reader.AddResource("lblSearchFor.Text", "Suchen nach")
                    ' This key has no ".Text" or ".ToolTipText" ending. Read_ResX treats every key
                    ' as a plain string, so short names like this are looked up in the same way.
                    reader.AddResource("like", "wie")
                    ' This key, the two button keys after it and the long label key make up the
                    ' texts of one question about an open dialog.
                    reader.AddResource("DialogIsTheAFDialogOpen.Text", "AF Dialog geöffnet?")
                    reader.AddResource("Yes_Button.Text", "Ja")
                    ' Yes_Button.Text and No_Button.Text exist in all four files. In German,
                    ' Read_ResX("de", "No_Button.Text") returns "Nein".
                    reader.AddResource("No_Button.Text", "Nein")
                    ' The stored label has six lines: two lines of statement, an empty line, the
                    ' request, another empty line and the question. The English, Chinese and
                    ' Spanish versions keep the same layout.
                    reader.AddResource("lblIsAFDialogOpen.Text", "Wenn der AF Dialog geöffnet ist kann das im Dialog" & vbCrLf & "angezeigte Element nicht geschrieben werden" & vbCrLf & vbCrLf & "In diesem Fall bitte den AF Dialog schliessen." & vbCrLf & vbCrLf & "Ist der AF Dialog offen?")
                    ' The key is used as written. It is a single identifier followed by ".Text",
                    ' with no control prefix such as "lbl_" or "btn_".
                    reader.AddResource("AnsichtAnpassen.Text", "Felder anpassen")
                    ' This key is spelled "Availabe" and the K-field key below is spelled
                    ' "Available". Each one must be looked up exactly as written here.
                    reader.AddResource("lbl_AvailabeFields.Text", "Verfügbare Felder")
                    reader.AddResource("lbl_ShowThisFieldsInThisOrder.Text", "Diese Felder in dieser Reihenfolge anzeigen")
                    ' The button keys from here to btn_OK.Text follow the pattern
                    ' "btn_<name>.Text". The next key uses "bnt_" instead.
                    reader.AddResource("btn_Remove.Text", "Entfernen")
                    reader.AddResource("bnt_Add.Text", "Hinzugügen")
                    reader.AddResource("btn_MoveUp.Text", "Nach Oben")
                    reader.AddResource("btn_MoveDown.Text", "Nach Unten")
                    ' Read_ResX("de", "btn_ResetAllColumns.Text") returns "Alle Felder
                    ' zurücksetzen" once this file exists.
                    reader.AddResource("btn_ResetAllColumns.Text", "Alle Felder zurücksetzen")
                    reader.AddResource("btn_Cancel.Text", "Abbruch")
                    reader.AddResource("btn_OK.Text", "OK")
                    ' Because this key contains "Available", it does not match the "Availabe"
                    ' spelling used in lbl_AvailabeFields.Text above.
                    reader.AddResource("lbl_AvailableKFields.Text", "Vefügbare K-Felder")
                    reader.AddResource("lbl_CustomizeKFieldDisplayValue.text", "K-Felder Anzeigewert anpassen")
                    ' The version is added to the text when the file is generated, not when it is
                    ' read. The file keeps the number of the build that last ran Make_ResX. If a
                    ' newer build reads an older file, the older number is shown until Make_ResX
                    ' runs again for that language. With version 4.2.17 this text becomes
                    ' "CommandEditor für V4.2.17 startet...".
                    reader.AddResource("lblProduct.Text", "CommandEditor für V" & sVersion & " startet...")

                    ' Grid column tooltips use the key pattern "<grid>Column.<column
                    ' name>.ToolTipText". The entries for list values reuse the same prefix
                    ' without the ToolTipText part, for example
                    ' "dgvPPFeaturesColumn.Thickness.None". Capitalisation differs between related
                    ' keys, such as "MoveType.ToolTipText" and "Movetype.None", and each key is
                    ' matched as written.
                    reader.AddResource("dgvPPFeaturesColumn.FeatureType.ToolTipText", "Elementtyp als Bild")
                    ' Each grid column has its own tooltip key. FeatureType and FeatureTypeID are
                    ' different columns, so they have separate entries.
                    reader.AddResource("dgvPPFeaturesColumn.FeatureTypeID.ToolTipText", "Elementtyp Nummer")
                    reader.AddResource("dgvPPFeaturesColumn.FeatureName.ToolTipText", "Element ID")
                    ' The key contains "F9" as part of its column name, and the text names the
                    ' same F9 dialog.
                    reader.AddResource("dgvPPFeaturesColumn.ShowF9Dialog.ToolTipText", "Öffne den F9 Dialog")
                    reader.AddResource("dgvPPFeaturesColumn.FeatureNumberInPP.ToolTipText", "Laufende Nummer im Messprogramm")
                    ' This is the column tooltip. The three list values for the same column appear
                    ' further down under "dgvPPFeaturesColumn.Thickness.None", ".Theo" and
                    ' ".Actl".
                    reader.AddResource("dgvPPFeaturesColumn.Thickness.ToolTipText", "Materialstärke")
                    reader.AddResource("dgvPPFeaturesColumn.ThicknessType.ToolTipText", "Materialstärketyp")
                    ' F_Automove and Spacer both hold "Abstand" in German. They are separate keys,
                    ' so a change to one does not change the other.
                    reader.AddResource("dgvPPFeaturesColumn.F_Automove.ToolTipText", "Abstand")
                    ' The tooltip key is written "MoveType" and its list values are written
                    ' "Movetype". A lookup of "dgvPPFeaturesColumn.MoveType.None" returns "".
                    reader.AddResource("dgvPPFeaturesColumn.MoveType.ToolTipText", "Relativbewegung")
                    ' F_DEPTH and THEO_DEPTH below both hold "Tiefe" in German. They are separate
                    ' entries that happen to store the same text.
                    reader.AddResource("dgvPPFeaturesColumn.F_DEPTH.ToolTipText", "Tiefe")
                    reader.AddResource("dgvPPFeaturesColumn.UsePin.ToolTipText", "Stiftvektor")
                    reader.AddResource("dgvPPFeaturesColumn.Display_Probe_Parameters.ToolTipText", "Zeige Kontaktparameter")
                    reader.AddResource("dgvPPFeaturesColumn.Display_Advanced_Parameters.ToolTipText", "Zeige erweiterte Messoptionen")
                    reader.AddResource("dgvPPFeaturesColumn.Sample_Hits.ToolTipText", "Anzahl der Messpunkte")
                    ' A "WasModified" tooltip exists under both the feature grid prefix and the
                    ' dimension grid prefix. The prefix decides which text is returned.
                    reader.AddResource("dgvPPFeaturesColumn.WasModified.ToolTipText", "Element wurde geändert")
                    reader.AddResource("dgvPPFeaturesColumn.Spacer.ToolTipText", "Abstand")
                    ' Indent and THEO_LENGHT below both hold "Einzug" in German. Each key is
                    ' looked up on its own.
                    reader.AddResource("dgvPPFeaturesColumn.Indent.ToolTipText", "Einzug")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.ToolTipText", "Nennwertsuchmodus")
                    reader.AddResource("dgvPPFeaturesColumn.FlipSurfaceVector.ToolTipText", "Oberflächenvektor umkehren")
                    ' Movetype has four list values: None, Before, After and Both. Each language
                    ' file stores all four under the same keys.
                    reader.AddResource("dgvPPFeaturesColumn.Movetype.None", "Keine")
                    reader.AddResource("dgvPPFeaturesColumn.Movetype.Before", "Vor")
                    reader.AddResource("dgvPPFeaturesColumn.Movetype.After", "Nach")
                    reader.AddResource("dgvPPFeaturesColumn.Movetype.Both", "Beide")
                    ' NomsMode has five list values. "SetNomsAx" is stored unchanged in all four
                    ' files, so a lookup returns the same text whatever the language code.
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.FindNoms", "NW-Suche")
                    ' "Master" is the same in German, English and Chinese. Only the Spanish file
                    ' stores a different word for this key.
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.Master", "Master")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.Nominals", "Nennwerte")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.SetNomsAx", "SetNomsAx")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.Vector", "Vektor")
                    ' Thickness.None and Movetype.None are separate keys. In German both happen to
                    ' store "Keine".
                    reader.AddResource("dgvPPFeaturesColumn.Thickness.None", "Keine")
                    reader.AddResource("dgvPPFeaturesColumn.Thickness.Theo", "Nennw")
                    reader.AddResource("dgvPPFeaturesColumn.Thickness.Actl", "Istw")
                    ' FlipVector and FlipSurfaceVector are different column names with separate
                    ' tooltip keys.
                    reader.AddResource("dgvPPFeaturesColumn.FlipVector.ToolTipText", "Vector Umkehren")
                    ' Both clipping tooltips store the same English text in all four files.
                    reader.AddResource("dgvPPFeaturesColumn.HORIZONTAL_CLIPPING.ToolTipText", "Horizontal Clipping")
                    reader.AddResource("dgvPPFeaturesColumn.VERTICAL_CLIPPING.ToolTipText", "Vertical Clipping")
                    ' "Ringband" is stored for this key in every language file, so every language
                    ' code returns that word.
                    reader.AddResource("dgvPPFeaturesColumn.RADIUS_TYPE.ToolTipText", "Ringband")
                    reader.AddResource("dgvPPFeaturesColumn.OUTER_SPACER.ToolTipText", "Outer Spacer")
                    reader.AddResource("dgvPPFeaturesColumn.INNER_SPACER.ToolTipText", "Inner Spacer")
                    ' The key segments THEO_DEPTH and THEO_LENGHT are upper case with underscores,
                    ' unlike the mixed-case column names above. They must be matched exactly as
                    ' written.
                    reader.AddResource("dgvPPFeaturesColumn.THEO_DEPTH.ToolTipText", "Tiefe")
                    ' "THEO_LENGHT" is spelled this way in all four cases, and a lookup has to use
                    ' that same spelling.
                    reader.AddResource("dgvPPFeaturesColumn.THEO_LENGHT.ToolTipText", "Einzug")


                    ' The laser grid keys use the "dgvLaserFeaturesColumn." prefix. Several values
                    ' are the same in all four languages, and a lookup in any of them returns that
                    ' text unchanged.
                    reader.AddResource("dgvLaserFeaturesColumn.PointCloud.ToolTipText", "Punktwolke ID")
                    ' The laser column names are written in upper case with underscores, except
                    ' PointCloud, and are matched exactly.
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_FREQUENCY.ToolTipText", "Sensor Frequenz")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_STRIPE_OVERLAP.ToolTipText", "Reihenüberlappung")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_STRIPE_OVERSCAN.ToolTipText", "Überscan")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_EXPOSURE.ToolTipText", "Belichtung")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_FILTER_TOGGLE.ToolTipText", "Filtertyp")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_PIXEL_TOGGLE.ToolTipText", "Pixel Suchtype")
                    ' SUMMARY_MIN and SUMMARY_MAX store "Min" and "Max" in all four files.
                    reader.AddResource("dgvLaserFeaturesColumn.SUMMARY_MIN.ToolTipText", "Min")
                    reader.AddResource("dgvLaserFeaturesColumn.SUMMARY_MAX.ToolTipText", "Max")
                    ' The four clip-distance keys differ only in UP, LOW, LEFT and RIGHT. German
                    ' stores the position words; the Spanish file stores the English ones.
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_CLIP_UP_DIST.ToolTipText", "Oben")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_CLIP_LOW_DIST.ToolTipText", "Unten")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_CLIP_LEFT_DIST.ToolTipText", "Links")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_CLIP_RIGHT_DIST.ToolTipText", "Rechts")

                    ' The stored text is the same string as the column segment of the key. This
                    ' holds in all four language files.
                    reader.AddResource("dgvLaserFeaturesColumn.PTDENSITY_TOGGLE.ToolTipText", "PTDENSITY_TOGGLE")
                    ' The seven keys from PTDENSITY_TOGGLE to FILTER_LINES_TOGGLE store identical
                    ' English texts in all four cases. Changing one of them in one case leaves the
                    ' other three files with the old text.
                    reader.AddResource("dgvLaserFeaturesColumn.BF_MATH_TYPE.ToolTipText", "Best Fit Math Type")
                    reader.AddResource("dgvLaserFeaturesColumn.SENSITIVITY_MODE.ToolTipText", "Gain")
                    reader.AddResource("dgvLaserFeaturesColumn.SCAN_MODE.ToolTipText", "Density")
                    reader.AddResource("dgvLaserFeaturesColumn.REDUCTION_FILTER.ToolTipText", "Reduction Filter")
                    reader.AddResource("dgvLaserFeaturesColumn.REDUCTION_FILTER_PERCENTAGE.ToolTipText", "Reduction Filter Percentage")
                    ' This is the last laser key in this case. Every case writes the same
                    ' seven-key tail with the same English texts.
                    reader.AddResource("dgvLaserFeaturesColumn.FILTER_LINES_TOGGLE.ToolTipText", "Stripe Filter")

                    ' The dimension grid keys use the "dgvDimensionsColumn." prefix. The numbers
                    ' in the K-field keys also appear in their texts, and they are the same in
                    ' every language.
                    reader.AddResource("dgvDimensionsColumn.DimensionNumberInPP.ToolTipText", "Laufende Nummer der Merkmalachse")
                    ' Both the bitmap tooltip and the DimensionTypeID tooltip describe the
                    ' dimension type, one as an image and one as a number. They are two separate
                    ' columns.
                    reader.AddResource("dgvDimensionsColumn.DimensionBitmapImage.ToolTipText", "Merkmalstype als Bild")
                    reader.AddResource("dgvDimensionsColumn.DimensionTypeID.ToolTipText", "Merkmalstype als Nummer")
                    reader.AddResource("dgvDimensionsColumn.AxisLetter.ToolTipText", "Merkmalachse")
                    reader.AddResource("dgvDimensionsColumn.DimensionName.ToolTipText", "Merkmalname")
                    ' The long column segment is matched as a whole. A shorter form of the key
                    ' returns "".
                    reader.AddResource("dgvDimensionsColumn.FeatureIDForMultiAxisDimensions.ToolTipText", "Name der Elements")
                    reader.AddResource("dgvDimensionsColumn.WasModified.ToolTipText", "Merkmal wurde geändert")
                    ' Nominal, UpperTol and LowerTol are three separate column keys, each with one
                    ' tooltip per language.
                    reader.AddResource("dgvDimensionsColumn.Nominal.ToolTipText", "Nennwert")
                    reader.AddResource("dgvDimensionsColumn.UpperTol.ToolTipText", "Obere Toleranz")
                    reader.AddResource("dgvDimensionsColumn.LowerTol.ToolTipText", "Untere Toleranz")
                    ' WasKFieldModified is a separate key from dgvDimensionsColumn.WasModified, so
                    ' the two flags can show different tooltips.
                    reader.AddResource("dgvDimensionsColumn.WasKFieldModified.ToolTipText", "K-Feld wurde geändert")
                    reader.AddResource("dgvDimensionsColumn.KField2005.ToolTipText", "K-Feld 2005")
                    reader.AddResource("dgvDimensionsColumn.KField2006.ToolTipText", "K-Feld 2006")
                    reader.AddResource("dgvDimensionsColumn.KField2434.ToolTipText", "K-Feld 2434")
                    'Menu
                    reader.AddResource("smiCheck", "Aktiviere")
                    reader.AddResource("smiUncheck", "Deaktiviere")

                    ' These three endings match the scopes used throughout the menu keys: features
                    ' of one type, all features and the selected features.
                    reader.AddResource("smiForAllFeaturesOfThatType", "für alle Elemente dieses Typs")
                    reader.AddResource("smiForAllFeatures", "für alle Elemente")
                    reader.AddResource("smiForAllMarkedFeatures", "für alle selektierten Elemente")

                    ' smiUse goes with the "smiTo..." endings in the same way that smiCheck and
                    ' smiUncheck go with the "smiFor..." endings. The two sets use different
                    ' prepositions.
                    reader.AddResource("smiUse", "Übertrage")
                    reader.AddResource("smiToAllFeaturesOfThatType", "auf alle Elemente dieses Typs")
                    reader.AddResource("smiToAllFeatures", "auf alle Elemente")
                    reader.AddResource("smiToAllMarkedFeatures", "auf alle selektierten Elemente")

                    ' The three apply keys cover one feature, all features and the selected
                    ' features. Dimensions have their own set further down.
                    reader.AddResource("smiApplyChangesToThisSingleFeature.Text", "Schreibe dieses Element")
                    reader.AddResource("smiApplyChangesToAllFeatures.Text", "Schreibe alle Elemente")
                    reader.AddResource("smiApplyChangesToAllMarkedFeatures.Text", "Schreibe die selektierten Elemente")

                    ' FlipSurfaceVector has only two scopes, all and selected, with no per-type
                    ' key.
                    reader.AddResource("smiUseThisFlipSurfaceVectorForAllFeatures.Text", "Übertrage diese Oberflächenvektor Umkehren auf alle Elemente")
                    reader.AddResource("smiUseThisFlipSurfaceVectorForAllMarkedFeatures.Text", "Übertrage diese Oberflächenvektor Umkehren auf die selektierten Elemente")

                    ' The thickness group has three keys. One of them resets the value to 0
                    ' instead of copying it to other features.
                    reader.AddResource("smiUseThisThicknessForAllFeatures.Text", "Übertrage diese Materialstärke auf alle Elemente")
                    reader.AddResource("smiSetThicknessOfThisFeatureToZero.Text", "Materialstärke auf 0 zurücksetzen")
                    ' This key ends in "ForMarkedFeatures" without "All", unlike the other
                    ' "ForAllMarkedFeatures" keys. A lookup must use this shorter form.
                    reader.AddResource("smiUseThisThicknessForMarkedFeatures.Text", "Übertrage diese Materialstärke auf die selektierten Elemente")

                    ' The thickness type keys follow the usual two-scope pattern "ForAllFeatures"
                    ' and "ForAllMarkedFeatures".
                    reader.AddResource("smiUseThisThicknessTypeForAllFeatures.Text", "Übertrage diesen Materialstärketyp auf alle Elemente")
                    reader.AddResource("smiUseThisThicknessTypeForAllMarkedFeatures.Text", "Übertrage diesen Materialstärketyp auf die selektierten Elemente")

                    ' The move type and move distance groups each have the same two scopes.
                    reader.AddResource("smiUseThisMoveTypeForAllFeatures.Text", "Übertrage diese Relativbewegung auf alle Elemente")
                    reader.AddResource("smiUseThisMoveTypeForAllMarkedFeatures.Text", "Übertrage diese Relativbewegung auf die selektierten Elemente")

                    ' "Automove" in this key corresponds to the F_Automove column tooltip above.
                    reader.AddResource("smiUseThisAutomoveForAllFeatures.Text", "Übertrage diesen Relativabstand auf alle Elemente")
                    reader.AddResource("smiUseThisAutomoveForAllMarkedFeatures.Text", "Übertrage diesen Relativabstand auf die selektierten Elemente")

                    ' The Depth and LaserDepth keys below store the same German texts. Being
                    ' separate entries, they can be given different texts later without changing
                    ' the other.
                    reader.AddResource("smiUseThisDepthForAllFeatures.Text", "Übertrage diese Tiefe auf alle Elemente")
                    reader.AddResource("smiUseThisDepthForAllMarkedFeatures.Text", "Übertrage diese Tiefe auf die selektierten Elemente")

                    ' These two keys are the laser counterparts of the two above. Each is written
                    ' in all four cases.
                    reader.AddResource("smiUseThisLaserDepthForAllFeatures.Text", "Übertrage diese Tiefe auf alle Elemente")
                    reader.AddResource("smiUseThisLaserDepthForAllMarkedFeatures.Text", "Übertrage diese Tiefe auf die selektierten Elemente")

                    ' The UsePin group has the usual two scopes.
                    reader.AddResource("smiUseThisUsePinForAllFeatures.Text", "Übertrage diesen Stiftvektor auf alle Elemente")
                    reader.AddResource("smiUseThisUsePinForAllMarkedFeatures.Text", "Übertrage diesen Stiftvektor auf die selektierten Elemente")

                    ' The single quotes inside the text are ordinary characters in a VB string and
                    ' need no escaping. They are stored and returned as part of the text.
                    reader.AddResource("smiUseThisDisplayHitsForAllFeatures.Text", "Übertrage diese 'Kontaktparameter anzeigen' Option auf alle Elemente")
                    reader.AddResource("smiUseThisDisplayHitsForAllMarkedFeatures.Text", "Übertrage diese 'Kontaktparameter anzeigen' Option auf die selektierten Elemente")
                    ' ShowDetails corresponds to the Display_Advanced_Parameters column, and
                    ' DisplayHits above to Display_Probe_Parameters.
                    reader.AddResource("smiUseThisShowDetailsForAllFeatures.Text", "Übertrage diese 'Erweiterte Messparameter anzeigen' Option auf alle Elemente")
                    reader.AddResource("smiUseThisShowDetailsForAllMarkedFeatures.Text", "Übertrage diese 'Erweiterte Messparameter anzeigen' Option auf die selektierten Elemente")

                    ' SampleHits adds a third scope, "ForAllFeaturesOfThisType", beside all and
                    ' selected. The English case writes these three keys in a different order,
                    ' which does not matter because every lookup is by key.
                    reader.AddResource("smiUseThisSampleHitsForAllFeatures.Text", "Übertrage diese Anzahl von Stützpunkten auf alle Elemente")
                    reader.AddResource("smiUseThisSampleHitsForAllFeaturesOfThisType.Text", "Übertrage diese Anzahl von Stützpunkten auf alle Elemente dieses Typs")
                    reader.AddResource("smiUseThisSampleHitsForAllMarkedFeatures.Text", "Übertrage diese Anzahl von Stützpunkten auf die selektierten Elemente")

                    ' Spacer, Indent1 and NomsMode below each have the same three scopes as
                    ' SampleHits.
                    reader.AddResource("smiUseThisSpacerForAllFeatures.Text", "Übertrage diesen Spacer auf alle Elemente")
                    reader.AddResource("smiUseThisSpacerForAllFeaturesOfThisType.Text", "Übertrage diesen Spacer auf alle Elemente dieses Typs")
                    reader.AddResource("smiUseThisSpacerForAllMarkedFeatures.Text", "Übertrage diesen Spacer auf die selektierten Elemente")

                    ' The key contains "Indent1", while the column key is "Indent". A lookup has
                    ' to use this exact form.
                    reader.AddResource("smiUseThisIndent1ForAllFeatures.Text", "Übertrage diesen Einzug auf alle Elemente")
                    reader.AddResource("smiUseThisIndent1ForAllFeaturesOfThisType.Text", "Übertrage diesen Einzug auf alle Elemente dieses Typs")
                    reader.AddResource("smiUseThisIndent1ForAllMarkedFeatures.Text", "Übertrage diesen Einzug auf die selektierten Elemente")

                    ' Read_ResX("de", "smiUseThisNomsModeForAllFeaturesOfThisType.Text") returns
                    ' the full sentence stored here.
                    reader.AddResource("smiUseThisNomsModeForAllFeatures.Text", "Übertrage diese Nennwertsuchen Option auf alle Elemente")
                    reader.AddResource("smiUseThisNomsModeForAllFeaturesOfThisType.Text", "Übertrage diese Nennwertsuchen Option auf alle Elemente dieses Typs")
                    reader.AddResource("smiUseThisNomsModeForAllMarkedFeatures.Text", "Übertrage diese Nennwertsuchen Option auf die selektierten Elemente")

                    ' The key segment is "COPName", and the German text refers to it as a
                    ' point-cloud ID.
                    reader.AddResource("smiUseThisCOPNameForAllFeatures.Text", "Übertrage diese Punktewolke ID auf alle Elemente")
                    reader.AddResource("smiUseThisCOPNameForAllFeaturesOfThisType.Text", "Übertrage diese Punktewolke ID auf alle Elemente dieses Typs")
                    reader.AddResource("smiUseThisCOPNameForAllMarkedFeatures.Text", "Übertrage diese Punktewolke ID auf die selektierten Elemente")

                    ' The key reads "ForThisFeatures" in plural even though the text covers one
                    ' feature. It must be matched as written.
                    reader.AddResource("smiUseToggleToLaserForThisFeatures.Text", "Wandele diese Element in LASER Element")
                    reader.AddResource("smiUseToggleToLaserForAllFeatures.Text", "Wandele alle Elemente in LASER Elemente")
                    reader.AddResource("smiUseToggleToLaserForAllFeaturesOfThisType.Text", "Wandele alle Elemente dieses Typs in LASER Elemente")
                    reader.AddResource("smiUseToggleToLaserForAllMarkedFeatures.Text", "Wandele alle selektierten Elemente in LASER Elemente")

                    ' The contact toggle keys mirror the four laser toggle keys above: this
                    ' feature, all, this type and selected.
                    reader.AddResource("smiUseToggleToContactForThisFeatures.Text", "Wandele diese Element in KONTAKT Element")
                    reader.AddResource("smiUseToggleToContactForAllFeatures.Text", "Wandele alle Elemente in KONTAKT Elemente")
                    reader.AddResource("smiUseToggleToContactForAllFeaturesOfThisType.Text", "Wandele alle Elemente dieses Typs in KONTAKT Elemente")
                    reader.AddResource("smiUseToggleToContactForAllMarkedFeatures.Text", "Wandele alle selektierten Elemente in KONTAKT Elemente")

                    ' These dimension apply keys end in "Dimension", "Dimensions" and
                    ' "MarkedDimensions". They do not share a key with the feature apply keys.
                    reader.AddResource("smiApplyChangesToThisSingleDimension.Text", "Schreibe dieses Merkmal")
                    reader.AddResource("smiApplyChangesToAllDimensions.Text", "Schreibe alle Merkmale")
                    reader.AddResource("smiApplyChangesToAllMarkedDimensions.Text", "Schreibe die selektierten Merkmale")

                    ' The two trace-command keys cover one dimension command and each dimension
                    ' command. There is no key for a selected-only scope.
                    reader.AddResource("smiWriteExplicitTraceCommandsForThisDimensionCommand.Text", "Schreibe für dieses Merkmal explizit die QDAS-KFelder")
                    reader.AddResource("smiWriteExplicitTraceCommandsForEachDimensionCommand.Text", "Schreibe für alle Merkmale explizit die QDAS-KFelder")

                    ' The dimension-axis groups use "AllSelected" where the feature groups use
                    ' "AllMarked". The two forms are different keys.
                    reader.AddResource("smiUseThisUppTolForAllDimensionAxis.Text", "Übertrage diese Obere Toleranz auf alle Merkmalachsen")
                    reader.AddResource("smiUseThisUppTolForAllDimensionAxisOfThisType.Text", "Übertrage diese Obere Toleranz auf alle Merkmalachses dieses Typs")
                    reader.AddResource("smiUseThisUppTolForAllSelectedDimensionAxis.Text", "Übertrage diese Obere Toleranz auf alle selektierten Merkmalachsen")

                    ' The lower-tolerance group uses the same three scopes as the upper-tolerance
                    ' group above.
                    reader.AddResource("smiUseThisLowTolForAllDimensionAxis.Text", "Übertrage diese Untere Toleranz auf alle Merkmalachsen")
                    reader.AddResource("smiUseThisLowTolForAllDimensionAxisOfThisType.Text", "Übertrage diese Untere Toleranz auf alle Merkmalachses dieses Typs")
                    reader.AddResource("smiUseThisLowTolForAllSelectedDimensionAxis.Text", "Übertrage diese Untere Toleranz auf alle selektierten Merkmalachsen")

                    ' This K-field value group completes the three tolerance-style groups, each
                    ' with all, this type and selected.
                    reader.AddResource("smiUseThisKFieldValueForAllDimensionAxis.Text", "Übertrage diesen KFeld-Wert auf alle Merkmalachsen")
                    reader.AddResource("smiUseThisKFieldValueForAllDimensionAxisOfThisType.Text", "Übertrage diesen KFeld-Wert auf alle Merkmalachsen dieses Typs")
                    reader.AddResource("smiUseThisKFieldValueForAllSelectedDimensionAxis.Text", "Übertrage diesen KFeld-Wert auf alle selektierten Merkmalachsen")


                    ' The hyphens are part of the key and are matched like any other character, so
                    ' "InvalidKFieldNumber" without them would return "".
                    reader.AddResource("InvalidK-FieldNumber", "Ungültige K-Feld Nummer")
                    reader.AddResource("InvalidDefaultK-FieldNumberInTracefield", "Üngültige Standard K-Feld Nummer im Überwachungsfeld")
                    ' The text ends in "für", so it reads as the middle of a sentence. Any words
                    ' before or after it are not stored under this key.
                    reader.AddResource("IsNoAValidNumberForK-Field", "ist keine gültige K-Feld Nummer für")
                    ' This key stores a full sentence with a closing full stop, unlike the
                    ' fragment above.
                    reader.AddResource("TheApplicationWillTerminate", "Die Anwendung wird beendet.")
                    ' The five menu texts from here on end in "...". The dots are stored as part
                    ' of the text.
                    reader.AddResource("smiCustomizeCurrentView.Text", "Aktuelle Ansicht anpassen...")
                    reader.AddResource("smiSearchFor.Text", "Suche nach...")
                    reader.AddResource("smiCustomizeKField.Text", "Aktuelle K-Felder anpassen...")
                    reader.AddResource("smiLoadCustomizeKFields.Text", "K-Felder Anpassungen Lesen...")
                    ' This is the last key of the German case. The Close call after it runs only
                    ' if every AddResource before it succeeded.
                    reader.AddResource("smiSaveCustomizeKFields.Text", "K-Felder Anpassungen Schreiben...")
                    ' Close finishes the file for this language. Each case creates and closes its
                    ' own writer, so the files of the other languages are not touched by this
                    ' call.
                    reader.Close()
                ' As in Read_ResX, the English case is selected by "gb", not by "en".
                Case "gb"
                    ' Read_ResX uses this file for every language code it does not recognise, so
                    ' these English texts are also what any unknown code gets.
                    reader = New Resources.ResXResourceWriter(MakeRESX_gb)

                    ' The English case writes the same keys as the German case, apart from
                    ' ToolStripMenuItem_Cn.Text.
                    reader.AddResource("msgPCDMISCaption", "Auto-Feature Edit")
                    ' In English this message has six lines: the first sentence, an empty line,
                    ' two lines of explanation, another empty line and the request.
                    reader.AddResource("msgPCDMISIsNotRunning", "PC-DMIS is not running on this machine." & vbCrLf & vbCrLf & "The AutoFeatureEdit application is using PC-DMIS automation" & vbCrLf & "and can not execute without having PC-DMIS running." & vbCrLf & vbCrLf & "Start PC-DMIS first and try again.")
                    ' This English text has one line fewer than the German text for the same key.
                    reader.AddResource("msgPCDMISNoActivePP", "No active part program found." & vbCrLf & vbCrLf & "The AutoFeatureEdit application is using PC-DMIS automation" & vbCrLf & "and expects that a part program is active to write to." & vbCrLf & vbCrLf & "Open a part program.")

                    reader.AddResource("FeatureTypeTab.Contact.Text", "Contact")
                    reader.AddResource("FeatureTypeTab.Laser.Text", "Laser")
                    reader.AddResource("FeatureTypeTab.Dimensions.Text", "Dimension")
                    reader.AddResource("ToolStripDropDownButton_Language.Tooltip", "Language")
                    ' "&German" makes G the access key, and "&English" below makes E the access
                    ' key.
                    reader.AddResource("ToolStripMenuItem_De.Text", "&German")
                    reader.AddResource("ToolStripMenuItem_En.Text", "&English")
                    reader.AddResource("ToolStripButtonDockToPCDEditWindow.ToolTipText_ClickToUndock", "Currently this dialog is docked to the PC-DMIS edit window." & vbCrLf & "Click this button to undock the dialog from the edit window.")
                    reader.AddResource("ToolStripButtonDockToPCDEditWindow.ToolTipText_ClickToDock", "Currently this dialog is undocked form the PC-DMIS edit window." & vbCrLf & "Click this button to dock the dialog to the PC-DMIS edit window.")
                    reader.AddResource("ToolStripButtonRefresh.ToolTipText", "Refresh the auto features list")
                    reader.AddResource("ToolStripButtonSuchen.ToolTipText", "Search auto features by name")
                    reader.AddResource("ToolStripButtonVisible.ToolTipText_ClickToMakeInvisible", "Now PC-DMIS is visible during feature import (slow)." & vbCrLf & "Click this button to make PC-DMIS invisible.")
                    reader.AddResource("ToolStripButtonVisible.ToolTipText_ClickToMakeVisible", "Now PC-DMIS is invisible during feature import (fast)." & vbCrLf & "Click this button to make PC-DMIS visible.")
                    ' "Ok" is stored for OK_Button.Text, and "OK" for btn_OK.Text further down.
                    ' The two keys hold different letter case.
                    reader.AddResource("OK_Button.Text", "Ok")
                    reader.AddResource("Cancel_Button.Text", "Cancel")
                    reader.AddResource("lblSearchFor.Text", "Search for")
                    ' "like" is stored unchanged in the English, Chinese and Spanish files, and
                    ' only German stores a different word.
                    reader.AddResource("like", "like")
                    reader.AddResource("DialogIsTheAFDialogOpen.Text", "AF dialog opened?")
                    reader.AddResource("Yes_Button.Text", "Yes")
                    reader.AddResource("No_Button.Text", "No")
                    ' This English label keeps the six-line layout of the German label: two lines,
                    ' an empty line, the request, an empty line and the question.
                    reader.AddResource("lblIsAFDialogOpen.Text", "If the AF dialog is open then the feature" & vbCrLf & "shown in the dialog can not get written." & vbCrLf & vbCrLf & "In this case please close the AF dialog." & vbCrLf & vbCrLf & "Is the AF dialog opened?")
                    reader.AddResource("AnsichtAnpassen.Text", "Customize Fields")
                    ' The key is spelled exactly as in the German case, so both files answer the
                    ' same lookup.
                    reader.AddResource("lbl_AvailabeFields.Text", "Availabe Fields")
                    reader.AddResource("lbl_ShowThisFieldsInThisOrder.Text", "Show these Fields in this order")
                    reader.AddResource("btn_Remove.Text", "Remove")
                    reader.AddResource("bnt_Add.Text", "Add")
                    reader.AddResource("btn_MoveUp.Text", "Move Up")
                    reader.AddResource("btn_MoveDown.Text", "Move Down")
                    reader.AddResource("btn_ResetAllColumns.Text", "Reset all Fields")
                    reader.AddResource("btn_Cancel.Text", "Cancel")
                    reader.AddResource("btn_OK.Text", "OK")
                    reader.AddResource("lbl_AvailableKFields.Text", "Available K-Fields")
                    ' The key ends in a lowercase ".text" here too, matching the German case, so
                    ' one lookup works in both files.
                    reader.AddResource("lbl_CustomizeKFieldDisplayValue.text", "Customize K-Field Display Value")
                    ' With Major 1, Minor 2 and Build 3 the stored text is "Command Editor for
                    ' V1.2.3 is launching...".
                    reader.AddResource("lblProduct.Text", "Command Editor for V" & sVersion & " is launching...")

                    ' The English grid tooltips use the same keys, in the same order, as the
                    ' German case, up to the NomsMode values.
                    reader.AddResource("dgvPPFeaturesColumn.FeatureType.ToolTipText", "Featuretype as image")
                    reader.AddResource("dgvPPFeaturesColumn.FeatureTypeID.ToolTipText", "Featuretype ID")
                    reader.AddResource("dgvPPFeaturesColumn.FeatureName.ToolTipText", "Feature ID")
                    reader.AddResource("dgvPPFeaturesColumn.ShowF9Dialog.ToolTipText", "Open the F9 dialog")
                    reader.AddResource("dgvPPFeaturesColumn.FeatureNumberInPP.ToolTipText", "Feature number in the pp")
                    reader.AddResource("dgvPPFeaturesColumn.Thickness.ToolTipText", "Thickness")
                    reader.AddResource("dgvPPFeaturesColumn.ThicknessType.ToolTipText", "Thicknesstype")
                    reader.AddResource("dgvPPFeaturesColumn.F_Automove.ToolTipText", "Move distance")
                    reader.AddResource("dgvPPFeaturesColumn.MoveType.ToolTipText", "Move type")
                    reader.AddResource("dgvPPFeaturesColumn.F_DEPTH.ToolTipText", "Depth")
                    reader.AddResource("dgvPPFeaturesColumn.UsePin.ToolTipText", "Use Pin")
                    reader.AddResource("dgvPPFeaturesColumn.Display_Probe_Parameters.ToolTipText", "Show hits")
                    reader.AddResource("dgvPPFeaturesColumn.Display_Advanced_Parameters.ToolTipText", "Show details")
                    reader.AddResource("dgvPPFeaturesColumn.Sample_Hits.ToolTipText", "Number of Sample hits")
                    reader.AddResource("dgvPPFeaturesColumn.WasModified.ToolTipText", "Feature was modified")
                    reader.AddResource("dgvPPFeaturesColumn.Spacer.ToolTipText", "Spacer")
                    reader.AddResource("dgvPPFeaturesColumn.Indent.ToolTipText", "Indent")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.ToolTipText", "Noms Mode")
                    reader.AddResource("dgvPPFeaturesColumn.FlipSurfaceVector.ToolTipText", "Flip Surface Vector")
                    ' The Movetype and Thickness list values are short English words such as
                    ' "None" and "Theo". Each list value is looked up with its full key.
                    reader.AddResource("dgvPPFeaturesColumn.Movetype.None", "None")
                    reader.AddResource("dgvPPFeaturesColumn.Movetype.Before", "Before")
                    reader.AddResource("dgvPPFeaturesColumn.Movetype.After", "After")
                    reader.AddResource("dgvPPFeaturesColumn.Movetype.Both", "Both")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.FindNoms", "Find Noms")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.Master", "Master")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.Nominals", "Nominals")
                    ' Here Vector is written before SetNomsAx, the reverse of the German order.
                    ' The order of AddResource calls does not affect a lookup by key.
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.Vector", "Vector")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.SetNomsAx", "SetNomsAx")
                    reader.AddResource("dgvPPFeaturesColumn.Thickness.None", "None")
                    reader.AddResource("dgvPPFeaturesColumn.Thickness.Theo", "Theo")
                    reader.AddResource("dgvPPFeaturesColumn.Thickness.Actl", "Actl")
                    ' The English tooltip for this key is "Flip Vector", which the Chinese and
                    ' Spanish cases also store.
                    reader.AddResource("dgvPPFeaturesColumn.FlipVector.ToolTipText", "Flip Vector")
                    reader.AddResource("dgvPPFeaturesColumn.HORIZONTAL_CLIPPING.ToolTipText", "Horizontal Clipping")
                    reader.AddResource("dgvPPFeaturesColumn.VERTICAL_CLIPPING.ToolTipText", "Vertical Clipping")
                    reader.AddResource("dgvPPFeaturesColumn.RADIUS_TYPE.ToolTipText", "Ringband")
                    reader.AddResource("dgvPPFeaturesColumn.OUTER_SPACER.ToolTipText", "Outer Spacer")
                    reader.AddResource("dgvPPFeaturesColumn.INNER_SPACER.ToolTipText", "Inner Spacer")
                    reader.AddResource("dgvPPFeaturesColumn.THEO_DEPTH.ToolTipText", "Depth")
                    reader.AddResource("dgvPPFeaturesColumn.THEO_LENGHT.ToolTipText", "Indent")

                    ' The laser column keys are the same as in the German case, with English
                    ' texts.
                    reader.AddResource("dgvLaserFeaturesColumn.PointCloud.ToolTipText", "Point Cloud ID")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_FREQUENCY.ToolTipText", "Sensor Frequency")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_STRIPE_OVERLAP.ToolTipText", "Row Overlap")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_STRIPE_OVERSCAN.ToolTipText", "Overscan")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_EXPOSURE.ToolTipText", "Exposure")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_FILTER_TOGGLE.ToolTipText", "Filter Type")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_PIXEL_TOGGLE.ToolTipText", "Pixel Locator Type")
                    reader.AddResource("dgvLaserFeaturesColumn.SUMMARY_MIN.ToolTipText", "Min")
                    reader.AddResource("dgvLaserFeaturesColumn.SUMMARY_MAX.ToolTipText", "Max")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_CLIP_UP_DIST.ToolTipText", "Top")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_CLIP_LOW_DIST.ToolTipText", "Bottom")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_CLIP_LEFT_DIST.ToolTipText", "Left")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_CLIP_RIGHT_DIST.ToolTipText", "Right")

                    ' These seven laser keys store the same texts as in the German case.
                    reader.AddResource("dgvLaserFeaturesColumn.PTDENSITY_TOGGLE.ToolTipText", "PTDENSITY_TOGGLE")
                    reader.AddResource("dgvLaserFeaturesColumn.BF_MATH_TYPE.ToolTipText", "Best Fit Math Type")
                    reader.AddResource("dgvLaserFeaturesColumn.SENSITIVITY_MODE.ToolTipText", "Gain")
                    reader.AddResource("dgvLaserFeaturesColumn.SCAN_MODE.ToolTipText", "Density")
                    reader.AddResource("dgvLaserFeaturesColumn.REDUCTION_FILTER.ToolTipText", "Reduction Filter")
                    reader.AddResource("dgvLaserFeaturesColumn.REDUCTION_FILTER_PERCENTAGE.ToolTipText", "Reduction Filter Percentage")
                    reader.AddResource("dgvLaserFeaturesColumn.FILTER_LINES_TOGGLE.ToolTipText", "Stripe Filter")

                    ' The dimension column keys follow the German case, with English texts.
                    reader.AddResource("dgvDimensionsColumn.DimensionNumberInPP.ToolTipText", "Running Dimension axis number")
                    reader.AddResource("dgvDimensionsColumn.DimensionBitmapImage.ToolTipText", "Dimensiontype as image")
                    reader.AddResource("dgvDimensionsColumn.DimensionTypeID.ToolTipText", "Dimensiontype as number")
                    reader.AddResource("dgvDimensionsColumn.AxisLetter.ToolTipText", "Dimensionaxis")
                    reader.AddResource("dgvDimensionsColumn.DimensionName.ToolTipText", "Dimension name")
                    reader.AddResource("dgvDimensionsColumn.FeatureIDForMultiAxisDimensions.ToolTipText", "Name of the feature")
                    reader.AddResource("dgvDimensionsColumn.WasModified.ToolTipText", "Dimension was modified")
                    reader.AddResource("dgvDimensionsColumn.Nominal.ToolTipText", "Nominal")
                    reader.AddResource("dgvDimensionsColumn.UpperTol.ToolTipText", "Upper tolerance")
                    reader.AddResource("dgvDimensionsColumn.LowerTol.ToolTipText", "Lower tolerance")
                    reader.AddResource("dgvDimensionsColumn.WasKFieldModified.ToolTipText", "K-Field was modified")
                    reader.AddResource("dgvDimensionsColumn.KField2005.ToolTipText", "K-Field 2005")
                    reader.AddResource("dgvDimensionsColumn.KField2006.ToolTipText", "K-Field 2006")
                    reader.AddResource("dgvDimensionsColumn.KField2434.ToolTipText", "K-Field 2434")
                    'Menu
                    reader.AddResource("smiCheck", "Enable")
                    reader.AddResource("smiUncheck", "Disable")

                    reader.AddResource("smiForAllFeaturesOfThatType", "for all features of this type")
                    reader.AddResource("smiForAllFeatures", "for all features")
                    reader.AddResource("smiForAllMarkedFeatures", "for all selected features")

                    ' "Assign" is the verb that the English "to ..." endings below go with.
                    reader.AddResource("smiUse", "Assign")
                    reader.AddResource("smiToAllFeaturesOfThatType", "to all features of this type")
                    reader.AddResource("smiToAllFeatures", "to all features")
                    reader.AddResource("smiToAllMarkedFeatures", "to all selected features")

                    ' The English apply texts start with "Write", like the dimension apply texts
                    ' further down.
                    reader.AddResource("smiApplyChangesToThisSingleFeature.Text", "Write this feature")
                    reader.AddResource("smiApplyChangesToAllFeatures.Text", "Write all features")
                    reader.AddResource("smiApplyChangesToAllMarkedFeatures.Text", "Write the selected features")

                    ' These two English keys have only the all and selected scopes, as in German.
                    reader.AddResource("smiUseThisFlipSurfaceVectorForAllFeatures.Text", "Use this Flip Surface Vector for all features")
                    reader.AddResource("smiUseThisFlipSurfaceVectorForAllMarkedFeatures.Text", "Use this Flip Surface Vector for the selected features")

                    reader.AddResource("smiUseThisThicknessForAllFeatures.Text", "Use this thickness for all features")
                    reader.AddResource("smiSetThicknessOfThisFeatureToZero.Text", "Reset thickness to 0")
                    ' The key again ends in "ForMarkedFeatures" without "All", the same spelling
                    ' as in the German case.
                    reader.AddResource("smiUseThisThicknessForMarkedFeatures.Text", "Use this Thickness for the selected features")

                    reader.AddResource("smiUseThisThicknessTypeForAllFeatures.Text", "Use this thickness type for all features")
                    reader.AddResource("smiUseThisThicknessTypeForAllMarkedFeatures.Text", "Use this thickness type for the selected features")

                    reader.AddResource("smiUseThisMoveTypeForAllFeatures.Text", "Use this move type for all features")
                    reader.AddResource("smiUseThisMoveTypeForAllMarkedFeatures.Text", "Use this move type for the selected features")

                    reader.AddResource("smiUseThisAutomoveForAllFeatures.Text", "Use this move distance for all features")
                    reader.AddResource("smiUseThisAutomoveForAllMarkedFeatures.Text", "Use this move distance for the selected features")

                    reader.AddResource("smiUseThisDepthForAllFeatures.Text", "Use this Depth for all features")
                    reader.AddResource("smiUseThisDepthForAllMarkedFeatures.Text", "Use this Depth for the selected features")

                    ' The laser depth texts are the same as the depth texts above it, as in
                    ' German.
                    reader.AddResource("smiUseThisLaserDepthForAllFeatures.Text", "Use this Depth for all features")
                    reader.AddResource("smiUseThisLaserDepthForAllMarkedFeatures.Text", "Use this Depth for the selected features")

                    reader.AddResource("smiUseThisUsePinForAllFeatures.Text", "Use this UsePin setting for all features")
                    reader.AddResource("smiUseThisUsePinForAllMarkedFeatures.Text", "Use this UsePin setting for the selected features")

                    ' The English texts again contain quoted option names in single quotes.
                    reader.AddResource("smiUseThisDisplayHitsForAllFeatures.Text", "Use this 'Show contact parameters' option for all features")
                    reader.AddResource("smiUseThisDisplayHitsForAllMarkedFeatures.Text", "Use this 'Show contact parameters' option for the selected features")
                    reader.AddResource("smiUseThisShowDetailsForAllFeatures.Text", "Use this 'Show advanced parameters' option for all features")
                    reader.AddResource("smiUseThisShowDetailsForAllMarkedFeatures.Text", "Use this 'Show advanced parameters' option for the selected features")

                    ' SampleHits is written here in the order all, selected, this type. German
                    ' writes all, this type, selected. Both files hold the same three keys.
                    reader.AddResource("smiUseThisSampleHitsForAllFeatures.Text", "Use this number of sample hits for all features")
                    reader.AddResource("smiUseThisSampleHitsForAllMarkedFeatures.Text", "Use this number of sample hits for the selected features")
                    reader.AddResource("smiUseThisSampleHitsForAllFeaturesOfThisType.Text", "Use this number of sample hits for all features of this type")

                    reader.AddResource("smiUseThisSpacerForAllFeatures.Text", "Use this Spacer for all features")
                    reader.AddResource("smiUseThisSpacerForAllFeaturesOfThisType.Text", "Use this Spacer for all features of this type")
                    reader.AddResource("smiUseThisSpacerForAllMarkedFeatures.Text", "Use this Spacer for the selected features")

                    reader.AddResource("smiUseThisIndent1ForAllFeatures.Text", "Use this Indent for all features")
                    reader.AddResource("smiUseThisIndent1ForAllFeaturesOfThisType.Text", "Use this Indent for all features of this type")
                    reader.AddResource("smiUseThisIndent1ForAllMarkedFeatures.Text", "Use this Indent for the selected features")

                    reader.AddResource("smiUseThisNomsModeForAllFeatures.Text", "Use this NomsMode option for all features")
                    reader.AddResource("smiUseThisNomsModeForAllFeaturesOfThisType.Text", "Use this NomsMode option for all features of this type")
                    reader.AddResource("smiUseThisNomsModeForAllMarkedFeatures.Text", "Use this NomsMode option for the selected features")

                    ' The English texts call this value "COP ID", with the same key segment
                    ' "COPName".
                    reader.AddResource("smiUseThisCOPNameForAllFeatures.Text", "Use this COP ID for all features")
                    reader.AddResource("smiUseThisCOPNameForAllFeaturesOfThisType.Text", "Use this COP ID for all features of this type")
                    reader.AddResource("smiUseThisCOPNameForAllMarkedFeatures.Text", "Use this COP ID for the selected features")

                    ' The eight toggle keys are the same as in German. The English case writes
                    ' them without a blank line between the laser and contact groups.
                    reader.AddResource("smiUseToggleToLaserForThisFeatures.Text", "Toggle this feature to LASER feature")
                    reader.AddResource("smiUseToggleToLaserForAllFeatures.Text", "Toggle all features to LASER features")
                    reader.AddResource("smiUseToggleToLaserForAllFeaturesOfThisType.Text", "Toggle all features of this type to LASER features")
                    reader.AddResource("smiUseToggleToLaserForAllMarkedFeatures.Text", "Toggle all selected features to LASER features")
                    reader.AddResource("smiUseToggleToContactForThisFeatures.Text", "Toggle this feature to CONTACT feature")
                    reader.AddResource("smiUseToggleToContactForAllFeatures.Text", "Toggle all features to CONTACT features")
                    reader.AddResource("smiUseToggleToContactForAllFeaturesOfThisType.Text", "Toggle all features of this type to CONTACT features")
                    reader.AddResource("smiUseToggleToContactForAllMarkedFeatures.Text", "Toggle all selected features to CONTACT features")

                    ' The dimension apply texts use "dimension" where the feature apply texts use
                    ' "feature".
                    reader.AddResource("smiApplyChangesToThisSingleDimension.Text", "Write this dimension")
                    reader.AddResource("smiApplyChangesToAllDimensions.Text", "Write all dimensions")
                    reader.AddResource("smiApplyChangesToAllMarkedDimensions.Text", "Write the selected dimensions")

                    ' The English texts keep the "QDAS-KFields" term unchanged in both
                    ' trace-command keys.
                    reader.AddResource("smiWriteExplicitTraceCommandsForThisDimensionCommand.Text", "Write explicit QDAS-KFields for this dimension")
                    reader.AddResource("smiWriteExplicitTraceCommandsForEachDimensionCommand.Text", "Write explicit QDAS-KFields for each dimension")

                    ' In English the three scopes read "all dimension axis", "of this type" and
                    ' "all selected dimension axis".
                    reader.AddResource("smiUseThisUppTolForAllDimensionAxis.Text", "Use this Upper Tolerance for all dimension axis")
                    reader.AddResource("smiUseThisUppTolForAllDimensionAxisOfThisType.Text", "Use this Upper Tolerance for all dimension axis of this type")
                    reader.AddResource("smiUseThisUppTolForAllSelectedDimensionAxis.Text", "Use this Upper Tolerance for all selected dimension axis")

                    reader.AddResource("smiUseThisLowTolForAllDimensionAxis.Text", "Use this Lower Tolerance for all dimension axis")
                    reader.AddResource("smiUseThisLowTolForAllDimensionAxisOfThisType.Text", "Use this Lower Tolerance for all dimension axis of this type")
                    reader.AddResource("smiUseThisLowTolForAllSelectedDimensionAxis.Text", "Use this Lower Tolerance for all selected dimension axis")

                    ' The K-field value group follows the same three English scopes as the
                    ' tolerance groups above.
                    reader.AddResource("smiUseThisKFieldValueForAllDimensionAxis.Text", "Use this K-Field value for all dimension axis")
                    reader.AddResource("smiUseThisKFieldValueForAllDimensionAxisOfThisType.Text", "Use this K-Field value for all dimension axis of this type")
                    reader.AddResource("smiUseThisKFieldValueForAllSelectedDimensionAxis.Text", "Use this K-Field value for all selected dimension axis")

                    ' The hyphenated keys are the same strings as in the German case.
                    reader.AddResource("InvalidK-FieldNumber", "Invalid K-Field number")
                    reader.AddResource("InvalidDefaultK-FieldNumberInTracefield", "Invalid Default K-Field number in tracefield")
                    ' Like the German text, this English text ends in "for" and is not a full
                    ' sentence by itself.
                    reader.AddResource("IsNoAValidNumberForK-Field", "is not a valid number for K-Field for")
                    reader.AddResource("TheApplicationWillTerminate", "The application will terminate.")

                    ' smiSearchFor comes before smiCustomizeCurrentView here, the reverse of the
                    ' German order. Order does not matter for lookups.
                    reader.AddResource("smiSearchFor.Text", "Search for...")
                    reader.AddResource("smiCustomizeCurrentView.Text", "Customize current view...")
                    reader.AddResource("smiCustomizeKField.Text", "Custimize current K-Fields...")
                    reader.AddResource("smiLoadCustomizeKFields.Text", "Read K-Fields Customization...")
                    reader.AddResource("smiSaveCustomizeKFields.Text", "Write K-Fields Customization...")
                    ' This Close finishes only the English file, so any unknown language code in
                    ' Read_ResX reads what this case wrote.
                    reader.Close()
                ' The Chinese case is selected by "cn" and writes the same keys as the English
                ' case.
                Case "cn"
                    ' The file name uses "cn-CN", matching the path in MakeRESX_cn and
                    ' ReadRESX_cn, and not a standard culture name.
                    reader = New Resources.ResXResourceWriter(MakeRESX_cn)

                    ' The Chinese texts are ordinary .NET strings passed as written. Read_ResX
                    ' returns them with the same characters.
                    reader.AddResource("msgPCDMISCaption", "自动特征编辑器")
                    ' The Chinese message keeps the six-line layout with two empty lines, like the
                    ' English one.
                    reader.AddResource("msgPCDMISIsNotRunning", "PC-DMIS 未运行" & vbCrLf & vbCrLf & "自动特征编辑器需要使用PC-DMIS" & vbCrLf & "如果没有PC-DMIS将不会运行" & vbCrLf & vbCrLf & "启动PC-DMIS然后重试")
                    reader.AddResource("msgPCDMISNoActivePP", "未发现激活的零件程序" & vbCrLf & vbCrLf & "自动特征编辑器正在使用PC-DMIS" & vbCrLf & "激活一个零件程序以便自动编辑器" & vbCrLf & vbCrLf & "打开一个零件程序")

                    reader.AddResource("FeatureTypeTab.Contact.Text", "接触")
                    reader.AddResource("FeatureTypeTab.Laser.Text", "激光")
                    reader.AddResource("FeatureTypeTab.Dimensions.Text", "尺寸")
                    ' This tooltip key keeps its ".Tooltip" ending in the Chinese file too.
                    reader.AddResource("ToolStripDropDownButton_Language.Tooltip", "语言")
                    ' The access-key marker also works before a Chinese character. Here the first
                    ' character of each language name becomes the access key.
                    reader.AddResource("ToolStripMenuItem_De.Text", "&德语")
                    reader.AddResource("ToolStripMenuItem_En.Text", "&英语")
                    ' The two dock texts keep the two-line layout of the other languages.
                    reader.AddResource("ToolStripButtonDockToPCDEditWindow.ToolTipText_ClickToUndock", "当前这个对话框和PC-DMIS编辑窗口锁定" & vbCrLf & "点击这个按钮使其和PC-DMIS编辑窗口分离")
                    reader.AddResource("ToolStripButtonDockToPCDEditWindow.ToolTipText_ClickToDock", "当前这个对话框和PC-DMIS编辑窗口分离" & vbCrLf & "点击这个按钮使其和PC-DMIS编辑窗口锁定")
                    reader.AddResource("ToolStripButtonRefresh.ToolTipText", "刷新自动特征列表")
                    reader.AddResource("ToolStripButtonSuchen.ToolTipText", "按名称搜索自动特征")
                    ' These visibility texts are split into two lines with vbCrLf, like the other
                    ' languages.
                    reader.AddResource("ToolStripButtonVisible.ToolTipText_ClickToMakeInvisible", "在自动特征导入的过程中PC-DMIS是可见的(速度慢)." & vbCrLf & "点击这个按钮使PC-DMIS不可见")
                    reader.AddResource("ToolStripButtonVisible.ToolTipText_ClickToMakeVisible", "在自动特征导入的过程中PC-DMIS是不可见的(速度快)" & vbCrLf & "点击这个按钮使PC-DMIS可见.")
                    ' In Chinese, OK_Button.Text and btn_OK.Text store the same characters. They
                    ' are still two separate keys.
                    reader.AddResource("OK_Button.Text", "确认")
                    reader.AddResource("Cancel_Button.Text", "取消")
                    reader.AddResource("lblSearchFor.Text", "搜索下列名称")
                    ' "like" is stored in English here as well.
                    reader.AddResource("like", "like")
                    reader.AddResource("DialogIsTheAFDialogOpen.Text", "自动特征对话框打开了吗？")
                    ' Read_ResX("cn", "Yes_Button.Text") returns this single character.
                    reader.AddResource("Yes_Button.Text", "是")
                    reader.AddResource("No_Button.Text", "否")
                    ' The Chinese label keeps the same six-line layout as the German and English
                    ' labels.
                    reader.AddResource("lblIsAFDialogOpen.Text", "如果自动特征对话框打开了" & vbCrLf & "特征显示在对话框中，不能被写入" & vbCrLf & vbCrLf & "在这种情况下请关闭自动测量对话框" & vbCrLf & vbCrLf & "自动特征对话框打开了吗？")
                    reader.AddResource("AnsichtAnpassen.Text", "自定义域")
                    reader.AddResource("lbl_AvailabeFields.Text", "有效的域")
                    reader.AddResource("lbl_ShowThisFieldsInThisOrder.Text", "按此顺序显示这些域")
                    reader.AddResource("btn_Remove.Text", "删除")
                    reader.AddResource("bnt_Add.Text", "增加")
                    reader.AddResource("btn_MoveUp.Text", "上移")
                    reader.AddResource("btn_MoveDown.Text", "下移")
                    reader.AddResource("btn_ResetAllColumns.Text", "重置所有的域")
                    reader.AddResource("btn_Cancel.Text", "取消")
                    reader.AddResource("btn_OK.Text", "确认")
                    reader.AddResource("lbl_AvailableKFields.Text", "可用的 K-Fields")
                    ' The key ends in lowercase ".text" as in the other cases, and the value mixes
                    ' Chinese with "K-Field".
                    reader.AddResource("lbl_CustomizeKFieldDisplayValue.text", "自定义的K-Field 显示值")
                    ' In this language the version sits in the middle of the sentence. With
                    ' version 4.2.17 the text becomes "正在启动V4.2.17的自动特征...".
                    reader.AddResource("lblProduct.Text", "正在启动V" & sVersion & "的自动特征...")

                    ' The Chinese grid tooltips use the same keys as the English case.
                    reader.AddResource("dgvPPFeaturesColumn.FeatureType.ToolTipText", "特征类型使用位图文件")
                    reader.AddResource("dgvPPFeaturesColumn.FeatureTypeID.ToolTipText", "特征类型 ID")
                    reader.AddResource("dgvPPFeaturesColumn.FeatureName.ToolTipText", "特征ID")
                    reader.AddResource("dgvPPFeaturesColumn.ShowF9Dialog.ToolTipText", "打开F9对话框")
                    reader.AddResource("dgvPPFeaturesColumn.FeatureNumberInPP.ToolTipText", "程序中的特征数目")
                    reader.AddResource("dgvPPFeaturesColumn.Thickness.ToolTipText", "料厚")
                    reader.AddResource("dgvPPFeaturesColumn.ThicknessType.ToolTipText", "料厚类型")
                    reader.AddResource("dgvPPFeaturesColumn.F_Automove.ToolTipText", "移动距离")
                    reader.AddResource("dgvPPFeaturesColumn.MoveType.ToolTipText", "移动类型")
                    reader.AddResource("dgvPPFeaturesColumn.F_DEPTH.ToolTipText", "深度")
                    reader.AddResource("dgvPPFeaturesColumn.UsePin.ToolTipText", "使用销")
                    reader.AddResource("dgvPPFeaturesColumn.Display_Probe_Parameters.ToolTipText", "显示触测")
                    reader.AddResource("dgvPPFeaturesColumn.Display_Advanced_Parameters.ToolTipText", "显示详细")
                    reader.AddResource("dgvPPFeaturesColumn.Sample_Hits.ToolTipText", "样例点数")
                    reader.AddResource("dgvPPFeaturesColumn.WasModified.ToolTipText", "特征被修改")
                    reader.AddResource("dgvPPFeaturesColumn.Spacer.ToolTipText", "间隙")
                    reader.AddResource("dgvPPFeaturesColumn.Indent.ToolTipText", "增量")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.ToolTipText", "理论值类型")
                    reader.AddResource("dgvPPFeaturesColumn.FlipSurfaceVector.ToolTipText", "翻转曲面矢量")
                    ' Movetype.None and Thickness.None both store the same character here. They
                    ' are separate entries.
                    reader.AddResource("dgvPPFeaturesColumn.Movetype.None", "无")
                    reader.AddResource("dgvPPFeaturesColumn.Movetype.Before", "之前")
                    reader.AddResource("dgvPPFeaturesColumn.Movetype.After", "之后")
                    reader.AddResource("dgvPPFeaturesColumn.Movetype.Both", "两者")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.FindNoms", "查找理论值")
                    ' "Master" and "Vector" are stored in English in this Chinese case, as is
                    ' SetNomsAx.
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.Master", "Master")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.Nominals", "理论值")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.Vector", "Vector")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.SetNomsAx", "SetNomsAx")
                    reader.AddResource("dgvPPFeaturesColumn.Thickness.None", "无")
                    reader.AddResource("dgvPPFeaturesColumn.Thickness.Theo", "理论")
                    reader.AddResource("dgvPPFeaturesColumn.Thickness.Actl", "实测")
                    ' From here to THEO_LENGHT the Chinese case stores English texts, which
                    ' Read_ResX returns as stored.
                    reader.AddResource("dgvPPFeaturesColumn.FlipVector.ToolTipText", "Flip Vector")
                    reader.AddResource("dgvPPFeaturesColumn.HORIZONTAL_CLIPPING.ToolTipText", "Horizontal Clipping")
                    reader.AddResource("dgvPPFeaturesColumn.VERTICAL_CLIPPING.ToolTipText", "Vertical Clipping")
                    reader.AddResource("dgvPPFeaturesColumn.RADIUS_TYPE.ToolTipText", "Ringband")
                    reader.AddResource("dgvPPFeaturesColumn.OUTER_SPACER.ToolTipText", "Outer Spacer")
                    reader.AddResource("dgvPPFeaturesColumn.INNER_SPACER.ToolTipText", "Inner Spacer")
                    reader.AddResource("dgvPPFeaturesColumn.THEO_DEPTH.ToolTipText", "Depth")
                    reader.AddResource("dgvPPFeaturesColumn.THEO_LENGHT.ToolTipText", "Indent")

                    ' The laser keys repeat the English key set. Some texts are Chinese and some
                    ' are English.
                    reader.AddResource("dgvLaserFeaturesColumn.PointCloud.ToolTipText", "点云ID")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_FREQUENCY.ToolTipText", "传感器频率")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_STRIPE_OVERLAP.ToolTipText", "Row Overlap")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_STRIPE_OVERSCAN.ToolTipText", "Overscan")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_EXPOSURE.ToolTipText", "曝光")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_FILTER_TOGGLE.ToolTipText", "过滤器类型")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_PIXEL_TOGGLE.ToolTipText", "像素定位类型")
                    ' "Min" and "Max" are the same in all four files.
                    reader.AddResource("dgvLaserFeaturesColumn.SUMMARY_MIN.ToolTipText", "Min")
                    reader.AddResource("dgvLaserFeaturesColumn.SUMMARY_MAX.ToolTipText", "Max")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_CLIP_UP_DIST.ToolTipText", "顶部")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_CLIP_LOW_DIST.ToolTipText", "底部")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_CLIP_LEFT_DIST.ToolTipText", "左")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_CLIP_RIGHT_DIST.ToolTipText", "右")

                    ' The seven-key tail stores the same English texts as every other case.
                    reader.AddResource("dgvLaserFeaturesColumn.PTDENSITY_TOGGLE.ToolTipText", "PTDENSITY_TOGGLE")
                    reader.AddResource("dgvLaserFeaturesColumn.BF_MATH_TYPE.ToolTipText", "Best Fit Math Type")
                    reader.AddResource("dgvLaserFeaturesColumn.SENSITIVITY_MODE.ToolTipText", "Gain")
                    reader.AddResource("dgvLaserFeaturesColumn.SCAN_MODE.ToolTipText", "Density")
                    reader.AddResource("dgvLaserFeaturesColumn.REDUCTION_FILTER.ToolTipText", "Reduction Filter")
                    reader.AddResource("dgvLaserFeaturesColumn.REDUCTION_FILTER_PERCENTAGE.ToolTipText", "Reduction Filter Percentage")
                    reader.AddResource("dgvLaserFeaturesColumn.FILTER_LINES_TOGGLE.ToolTipText", "Stripe Filter")

                    ' The dimension keys are the same as in the English case, with Chinese texts.
                    reader.AddResource("dgvDimensionsColumn.DimensionNumberInPP.ToolTipText", "运行尺寸项号")
                    reader.AddResource("dgvDimensionsColumn.DimensionBitmapImage.ToolTipText", "尺寸类型图片")
                    reader.AddResource("dgvDimensionsColumn.DimensionTypeID.ToolTipText", "尺寸类型号")
                    reader.AddResource("dgvDimensionsColumn.AxisLetter.ToolTipText", "尺寸项")
                    reader.AddResource("dgvDimensionsColumn.DimensionName.ToolTipText", "尺寸名称")
                    reader.AddResource("dgvDimensionsColumn.FeatureIDForMultiAxisDimensions.ToolTipText", "特征名称")
                    reader.AddResource("dgvDimensionsColumn.WasModified.ToolTipText", "尺寸被修改了")
                    reader.AddResource("dgvDimensionsColumn.Nominal.ToolTipText", "理论值")
                    reader.AddResource("dgvDimensionsColumn.UpperTol.ToolTipText", "上公差")
                    reader.AddResource("dgvDimensionsColumn.LowerTol.ToolTipText", "下公差")
                    reader.AddResource("dgvDimensionsColumn.WasKFieldModified.ToolTipText", "K-Field被修改了")
                    ' The K-field tooltips keep "K-Field" and the number in the Chinese file.
                    reader.AddResource("dgvDimensionsColumn.KField2005.ToolTipText", "K-Field 2005")
                    reader.AddResource("dgvDimensionsColumn.KField2006.ToolTipText", "K-Field 2006")
                    reader.AddResource("dgvDimensionsColumn.KField2434.ToolTipText", "K-Field 2434")
                    'Menu
                    reader.AddResource("smiCheck", "Enable")
                    reader.AddResource("smiUncheck", "Disable")

                    reader.AddResource("smiForAllFeaturesOfThatType", "for all features of this type")
                    reader.AddResource("smiForAllFeatures", "for all features")
                    reader.AddResource("smiForAllMarkedFeatures", "for all selected features")

                    reader.AddResource("smiUse", "Assign")
                    reader.AddResource("smiToAllFeaturesOfThatType", "to all features of this type")
                    reader.AddResource("smiToAllFeatures", "to all features")
                    reader.AddResource("smiToAllMarkedFeatures", "to all selected features")

                    ' From the apply keys onward the menu texts in this case are Chinese again.
                    reader.AddResource("smiApplyChangesToThisSingleFeature.Text", "写入这个特征")
                    reader.AddResource("smiApplyChangesToAllFeatures.Text", "写入所有特征")
                    reader.AddResource("smiApplyChangesToAllMarkedFeatures.Text", "写入所有选中的特征")

                    ' The flip surface vector keys have the two scopes all and selected, as
                    ' elsewhere.
                    reader.AddResource("smiUseThisFlipSurfaceVectorForAllFeatures.Text", "所有特征都使用这个翻转曲面矢量设置")
                    reader.AddResource("smiUseThisFlipSurfaceVectorForAllMarkedFeatures.Text", "选中的特征都使用这个翻转曲面矢量设置")

                    reader.AddResource("smiUseThisThicknessForAllFeatures.Text", "所有特征都使用这个料厚")
                    reader.AddResource("smiSetThicknessOfThisFeatureToZero.Text", "重置料厚为 0")
                    ' This key ends in "ForMarkedFeatures", the same spelling as in the other
                    ' cases.
                    reader.AddResource("smiUseThisThicknessForMarkedFeatures.Text", "搜索选中的特征都使用这个料厚")

                    reader.AddResource("smiUseThisThicknessTypeForAllFeatures.Text", "所有特征都使用这种料厚类型")
                    reader.AddResource("smiUseThisThicknessTypeForAllMarkedFeatures.Text", "选中的特征都使用这种料厚类型")

                    reader.AddResource("smiUseThisMoveTypeForAllFeatures.Text", "所有特征都使用这种移动类型")
                    reader.AddResource("smiUseThisMoveTypeForAllMarkedFeatures.Text", "选中的特征都使用这种移动类型")

                    reader.AddResource("smiUseThisAutomoveForAllFeatures.Text", "所有特征都使用这种移动距离")
                    reader.AddResource("smiUseThisAutomoveForAllMarkedFeatures.Text", "选中的特征都使用这种移动距离")

                    reader.AddResource("smiUseThisDepthForAllFeatures.Text", "所有特征都使用这个深度")
                    reader.AddResource("smiUseThisDepthForAllMarkedFeatures.Text", "选中的特征都使用这种深度")

                    ' The laser depth texts are the same strings as the depth texts just above, as
                    ' in the other languages.
                    reader.AddResource("smiUseThisLaserDepthForAllFeatures.Text", "所有特征都使用这个深度")
                    reader.AddResource("smiUseThisLaserDepthForAllMarkedFeatures.Text", "选中的特征都使用这种深度")

                    reader.AddResource("smiUseThisUsePinForAllFeatures.Text", "所有特征都使用这种使用销设置")
                    reader.AddResource("smiUseThisUsePinForAllMarkedFeatures.Text", "选中的特征都使用这种使用销设置")

                    ' These Chinese texts use the quotation marks ‘ and ’, which are ordinary
                    ' characters in a VB string.
                    reader.AddResource("smiUseThisDisplayHitsForAllFeatures.Text", "所有特征都使用‘显示基础参数’选项")
                    reader.AddResource("smiUseThisDisplayHitsForAllMarkedFeatures.Text", "选中的特征都是用‘显示接触参数’选项")
                    reader.AddResource("smiUseThisShowDetailsForAllFeatures.Text", "所有这种类型的特征都是用‘显示接触参数’选项")
                    reader.AddResource("smiUseThisShowDetailsForAllMarkedFeatures.Text", "选中的特征都是用‘显示接触参数’选项")

                    ' SampleHits is written here in the English order: all, selected, this type.
                    reader.AddResource("smiUseThisSampleHitsForAllFeatures.Text", "所有特征都使用这种样例点数")
                    reader.AddResource("smiUseThisSampleHitsForAllMarkedFeatures.Text", "选中的特征都使用这种样例点数")
                    reader.AddResource("smiUseThisSampleHitsForAllFeaturesOfThisType.Text", "所有这种类型的特征都是用这种样例点数")

                    reader.AddResource("smiUseThisSpacerForAllFeatures.Text", "所有特征都使用这种间隙")
                    reader.AddResource("smiUseThisSpacerForAllFeaturesOfThisType.Text", "所有这种类型的特征都是用这种间隙")
                    reader.AddResource("smiUseThisSpacerForAllMarkedFeatures.Text", "选中的特征都使用这种间隙")

                    reader.AddResource("smiUseThisIndent1ForAllFeatures.Text", "所有特征都使用这种增量")
                    reader.AddResource("smiUseThisIndent1ForAllFeaturesOfThisType.Text", "所有这种类型的特征都是用这种增量")
                    reader.AddResource("smiUseThisIndent1ForAllMarkedFeatures.Text", "选中的特征都使用这种增量")

                    reader.AddResource("smiUseThisNomsModeForAllFeatures.Text", "所有特征都使用这种理论值模式选项")
                    reader.AddResource("smiUseThisNomsModeForAllFeaturesOfThisType.Text", "所有这种类型的特征都是用这种理论值模式")
                    reader.AddResource("smiUseThisNomsModeForAllMarkedFeatures.Text", "选中的特征都使用这种理论值模式")

                    ' The COP ID texts keep "COP ID" in Latin letters.
                    reader.AddResource("smiUseThisCOPNameForAllFeatures.Text", "所有特征都使用这个COP ID")
                    reader.AddResource("smiUseThisCOPNameForAllFeaturesOfThisType.Text", "所有这种类型的特征都使用这个COP ID")
                    reader.AddResource("smiUseThisCOPNameForAllMarkedFeatures.Text", "所有选中的特征都使用这个COP ID")

                    ' The toggle texts keep "LASER" and "CONTACT" in capitals, as in the English
                    ' case.
                    reader.AddResource("smiUseToggleToLaserForThisFeatures.Text", "切换这个特征为LASER特征")
                    reader.AddResource("smiUseToggleToLaserForAllFeatures.Text", "切换所有特征为LASER特征")
                    reader.AddResource("smiUseToggleToLaserForAllFeaturesOfThisType.Text", "切换所有这种类型的特征为LASER特征")
                    reader.AddResource("smiUseToggleToLaserForAllMarkedFeatures.Text", "切换所有选中的特征为LASER特征")
                    reader.AddResource("smiUseToggleToContactForThisFeatures.Text", "切换这个特征为CONTACT特征")
                    reader.AddResource("smiUseToggleToContactForAllFeatures.Text", "切换所有特征为CONTACT特征")
                    reader.AddResource("smiUseToggleToContactForAllFeaturesOfThisType.Text", "切换所有这种类型的特征为CONTACT特征")
                    reader.AddResource("smiUseToggleToContactForAllMarkedFeatures.Text", "切换所有选中的特征为CONTACT特征")

                    ' The three dimension apply keys match those of the other cases.
                    reader.AddResource("smiApplyChangesToThisSingleDimension.Text", "写入这个评价尺寸")
                    reader.AddResource("smiApplyChangesToAllDimensions.Text", "写入所有评价尺寸")
                    reader.AddResource("smiApplyChangesToAllMarkedDimensions.Text", "写入选中的评价尺寸")

                    ' "QDAS-KFields" is kept unchanged inside the Chinese text.
                    reader.AddResource("smiWriteExplicitTraceCommandsForThisDimensionCommand.Text", "在这个尺寸中写入外在的QDAS-KFields")
                    reader.AddResource("smiWriteExplicitTraceCommandsForEachDimensionCommand.Text", "在每个尺寸中写入外在的QDAS-KFields")

                    ' The tolerance groups have the same three scopes as in the other languages.
                    reader.AddResource("smiUseThisUppTolForAllDimensionAxis.Text", "所有评价尺寸的项都使用这个上公差")
                    reader.AddResource("smiUseThisUppTolForAllDimensionAxisOfThisType.Text", "所有这种类型的评价尺寸的项都使用这个上公差")
                    reader.AddResource("smiUseThisUppTolForAllSelectedDimensionAxis.Text", "所有选中的评价尺寸的项都使用这个上公差")

                    reader.AddResource("smiUseThisLowTolForAllDimensionAxis.Text", "所有评价尺寸的项都使用这个下公差")
                    reader.AddResource("smiUseThisLowTolForAllDimensionAxisOfThisType.Text", "所有这种类型的评价尺寸的项都使用这个下公差")
                    reader.AddResource("smiUseThisLowTolForAllSelectedDimensionAxis.Text", "所有选中的评价尺寸的项都使用这个下公差")

                    reader.AddResource("smiUseThisKFieldValueForAllDimensionAxis.Text", "所有评价尺寸项都使用这个K-Field值")
                    reader.AddResource("smiUseThisKFieldValueForAllDimensionAxisOfThisType.Text", "所有这种类型的评价尺寸项都使用这个K-Field值")
                    reader.AddResource("smiUseThisKFieldValueForAllSelectedDimensionAxis.Text", "所有选中的评价尺寸项都使用这个K-Field值")

                    ' The hyphenated keys are the same strings in the Chinese case.
                    reader.AddResource("InvalidK-FieldNumber", "无效的K-Field数字")
                    reader.AddResource("InvalidDefaultK-FieldNumberInTracefield", "跟踪字段中无效的默认K-Field数字")
                    reader.AddResource("IsNoAValidNumberForK-Field", "对这个K-Field是一个无效的字段")
                    ' This Chinese sentence ends with an ASCII full stop.
                    reader.AddResource("TheApplicationWillTerminate", "应用将被终止.")

                    ' These menu texts end in "..." like those of the other languages.
                    reader.AddResource("smiSearchFor.Text", "搜索下列名称...")
                    reader.AddResource("smiCustomizeCurrentView.Text", "自定义的查看...")
                    reader.AddResource("smiCustomizeKField.Text", "当前自定义的K-Fields...")
                    ' The last two keys of this case store English texts.
                    reader.AddResource("smiLoadCustomizeKFields.Text", "Read K-Fields Customization...")
                    reader.AddResource("smiSaveCustomizeKFields.Text", "Write K-Fields Customization...")
                    ' This Close finishes only the Chinese file. The German, English and Spanish
                    ' files are not written by this call.
                    reader.Close()
                ' The Spanish case writes the same keys as the English case.
                Case "es"
                    ' The code "es" writes the file named es-SP. Read_ResX maps "es" to the same
                    ' path.
                    reader = New Resources.ResXResourceWriter(MakeRESX_sp)

                    ' The Spanish case uses the same keys. Some of its values are English text,
                    ' and Read_ResX returns them as stored.
                    reader.AddResource("msgPCDMISCaption", "Editor de Comandos")
                    ' This message keeps the six-line layout with two empty lines, like the
                    ' English version.
                    reader.AddResource("msgPCDMISIsNotRunning", "PC-DMIS no se está ejecutando en este equipo." & vbCrLf & vbCrLf & "El Editor de Comandos utiliza automatización de PC-DMIS" & vbCrLf & "y no se puede ejecutar si PC-DMIS no está en marcha." & vbCrLf & vbCrLf & "Inicie PC-DMIS e intentelo de nuevo.")
                    reader.AddResource("msgPCDMISNoActivePP", "No hay ningún programa de PC-DMIS abierto." & vbCrLf & vbCrLf & "El Editor de Comandos utiliza automatización de PC-DMIS" & vbCrLf & "y no se puede ejecutar si no hay un programa de PC-DMIS abierto." & vbCrLf & vbCrLf & "Abra un programa de PC-DMIS e intentelo de nuevo.")
                    reader.AddResource("FeatureTypeTab.Contact.Text", "Contacto")
                    reader.AddResource("FeatureTypeTab.Laser.Text", "Laser")
                    reader.AddResource("FeatureTypeTab.Dimensions.Text", "Dimension")
                    reader.AddResource("ToolStripDropDownButton_Language.Tooltip", "Idioma")
                    ' "&Alemán" makes A the access key, and the English menu item below makes its
                    ' first letter the access key.
                    reader.AddResource("ToolStripMenuItem_De.Text", "&Alemán")
                    reader.AddResource("ToolStripMenuItem_En.Text", "&Ingés")
                    reader.AddResource("ToolStripButtonDockToPCDEditWindow.ToolTipText_ClickToUndock", "Actualmente, este diálogo se acopla a la ventana de edición de PC-DMIS." & vbCrLf & "Haga clic en este botón para desacoplar el cuadro de diálogo de la ventana de edición.")
                    reader.AddResource("ToolStripButtonDockToPCDEditWindow.ToolTipText_ClickToDock", "Actualmente esta forma de diálogo se desacopla de la ventana de edición de PC-DMIS." & vbCrLf & "Haga clic en este botón para acoplar el cuadro de diálogo a la ventana de edición de PC-DMIS.")
                    reader.AddResource("ToolStripButtonRefresh.ToolTipText", "Actualizar la lista de Elementos Automáticos")
                    reader.AddResource("ToolStripButtonSuchen.ToolTipText", "Búsqueda de Elementos por nombre")
                    reader.AddResource("ToolStripButtonVisible.ToolTipText_ClickToMakeInvisible", "Ahora, PC-DMIS está visible durante la importación (lento)." & vbCrLf & "Haga clic en este botón para ocultar PC-DMIS.")
                    reader.AddResource("ToolStripButtonVisible.ToolTipText_ClickToMakeVisible", "Now PC-DMIS is invisible during feature import (fast)." & vbCrLf & "Click this button to make PC-DMIS visible.")

                    ' OK_Button.Text holds "Ok", and btn_OK.Text below holds "OK", as in English.
                    reader.AddResource("OK_Button.Text", "Ok")
                    reader.AddResource("Cancel_Button.Text", "Cancelar")
                    reader.AddResource("lblSearchFor.Text", "Buscar")
                    reader.AddResource("like", "like")
                    reader.AddResource("DialogIsTheAFDialogOpen.Text", "Está la Ventana de Elementos Automáticos abierta?")
                    ' Read_ResX("es", "Yes_Button.Text") returns "Si", and No_Button.Text returns
                    ' "No".
                    reader.AddResource("Yes_Button.Text", "Si")
                    reader.AddResource("No_Button.Text", "No")
                    ' The Spanish label keeps the six-line layout of the other languages.
                    reader.AddResource("lblIsAFDialogOpen.Text", "Si la Ventana de Elementos Automáticos esta abierta, el elemento" & vbCrLf & "que se muestra en el cuadro de diálogo no se puede modificar." & vbCrLf & vbCrLf & "En este caso, por favor, cerrar la ventana de EA." & vbCrLf & vbCrLf & "Está el diálogo de EA abierto?")
                    reader.AddResource("AnsichtAnpassen.Text", "Campos personalizados")
                    reader.AddResource("lbl_AvailabeFields.Text", "Campos disponibles")
                    reader.AddResource("lbl_ShowThisFieldsInThisOrder.Text", "Mostrar estos campos en este orden")
                    reader.AddResource("btn_Remove.Text", "Quitar")
                    ' The key keeps the "bnt_" spelling in Spanish too.
                    reader.AddResource("bnt_Add.Text", "Añadir")
                    reader.AddResource("btn_MoveUp.Text", "Subir")
                    reader.AddResource("btn_MoveDown.Text", "Bajar")
                    reader.AddResource("btn_ResetAllColumns.Text", "Restablecer todos los campos")
                    reader.AddResource("btn_Cancel.Text", "Cancelar")
                    reader.AddResource("btn_OK.Text", "OK")
                    reader.AddResource("lbl_AvailableKFields.Text", "Campos-K Disponibles")
                    reader.AddResource("lbl_CustomizeKFieldDisplayValue.text", "Personalizar el valor que se muestra del Campo-K")
                    ' With Major 1, Minor 2 and Build 3 the stored text is "El Editor de Comandos
                    ' V1.2.3 se está iniciando...".
                    reader.AddResource("lblProduct.Text", "El Editor de Comandos V" & sVersion & " se está iniciando...")

                    ' The Spanish grid tooltips use the same keys as the English case.
                    reader.AddResource("dgvPPFeaturesColumn.FeatureType.ToolTipText", "Tipo de Elemento como imagen")
                    reader.AddResource("dgvPPFeaturesColumn.FeatureTypeID.ToolTipText", "ID del tipo de elemento")
                    reader.AddResource("dgvPPFeaturesColumn.FeatureName.ToolTipText", "ID del Elemento")
                    reader.AddResource("dgvPPFeaturesColumn.ShowF9Dialog.ToolTipText", "Abrir el diálogo Editar (F9)")
                    reader.AddResource("dgvPPFeaturesColumn.FeatureNumberInPP.ToolTipText", "Numero del elemento en el PP")
                    reader.AddResource("dgvPPFeaturesColumn.Thickness.ToolTipText", "Espesor")
                    reader.AddResource("dgvPPFeaturesColumn.ThicknessType.ToolTipText", "Tipo de Espesor")
                    ' Both move tooltips are longer phrases in Spanish. The column keys are
                    ' unchanged.
                    reader.AddResource("dgvPPFeaturesColumn.F_Automove.ToolTipText", "Distancia Movimiento de Evitación")
                    reader.AddResource("dgvPPFeaturesColumn.MoveType.ToolTipText", "Tipo de Movimiento de Evitación")
                    reader.AddResource("dgvPPFeaturesColumn.F_DEPTH.ToolTipText", "Profundidad")
                    reader.AddResource("dgvPPFeaturesColumn.UsePin.ToolTipText", "Use Pin")
                    reader.AddResource("dgvPPFeaturesColumn.Display_Probe_Parameters.ToolTipText", "Mostrar Contactos")
                    reader.AddResource("dgvPPFeaturesColumn.Display_Advanced_Parameters.ToolTipText", "Mostrar Detalles")
                    reader.AddResource("dgvPPFeaturesColumn.Sample_Hits.ToolTipText", "Número de contactos de muestra")
                    reader.AddResource("dgvPPFeaturesColumn.WasModified.ToolTipText", "El elemento ha sido modificado")
                    reader.AddResource("dgvPPFeaturesColumn.Spacer.ToolTipText", "Espaciador")
                    ' In Spanish, Indent stores "Espacio 1", while THEO_LENGHT further down stores
                    ' the English "Indent".
                    reader.AddResource("dgvPPFeaturesColumn.Indent.ToolTipText", "Espacio 1")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.ToolTipText", "Modo Nominales")
                    reader.AddResource("dgvPPFeaturesColumn.FlipSurfaceVector.ToolTipText", "Voltear Vector")
                    ' Movetype.None and Thickness.None both store "Ninguno", as two separate
                    ' entries.
                    reader.AddResource("dgvPPFeaturesColumn.Movetype.None", "Ninguno")
                    reader.AddResource("dgvPPFeaturesColumn.Movetype.Before", "Antes")
                    reader.AddResource("dgvPPFeaturesColumn.Movetype.After", "Despues")
                    reader.AddResource("dgvPPFeaturesColumn.Movetype.Both", "Ambos")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.FindNoms", "Buscar Nominales")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.Master", "Maestro")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.Nominals", "Nominales")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.Vector", "Vector")
                    reader.AddResource("dgvPPFeaturesColumn.NomsMode.SetNomsAx", "SetNomsAx")
                    reader.AddResource("dgvPPFeaturesColumn.Thickness.None", "Ninguno")
                    ' The Thickness values are stored as short Spanish words under the same keys.
                    reader.AddResource("dgvPPFeaturesColumn.Thickness.Theo", "Teo")
                    reader.AddResource("dgvPPFeaturesColumn.Thickness.Actl", "Real")
                    ' From FlipVector to THEO_LENGHT the Spanish case stores the English texts.
                    reader.AddResource("dgvPPFeaturesColumn.FlipVector.ToolTipText", "Flip Vector")
                    reader.AddResource("dgvPPFeaturesColumn.HORIZONTAL_CLIPPING.ToolTipText", "Horizontal Clipping")
                    reader.AddResource("dgvPPFeaturesColumn.VERTICAL_CLIPPING.ToolTipText", "Vertical Clipping")
                    reader.AddResource("dgvPPFeaturesColumn.RADIUS_TYPE.ToolTipText", "Ringband")
                    reader.AddResource("dgvPPFeaturesColumn.OUTER_SPACER.ToolTipText", "Outer Spacer")
                    reader.AddResource("dgvPPFeaturesColumn.INNER_SPACER.ToolTipText", "Inner Spacer")
                    reader.AddResource("dgvPPFeaturesColumn.THEO_DEPTH.ToolTipText", "Depth")
                    reader.AddResource("dgvPPFeaturesColumn.THEO_LENGHT.ToolTipText", "Indent")

                    ' Only some laser tooltips are stored in Spanish. The rest hold the English
                    ' text.
                    reader.AddResource("dgvLaserFeaturesColumn.PointCloud.ToolTipText", "ID de la NDP")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_FREQUENCY.ToolTipText", "Frecuencia del Sensor")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_STRIPE_OVERLAP.ToolTipText", "Row Overlap")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_STRIPE_OVERSCAN.ToolTipText", "Overscan")
                    ' From here to LASER_CLIP_RIGHT_DIST the texts match the English case.
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_EXPOSURE.ToolTipText", "Exposure")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_FILTER_TOGGLE.ToolTipText", "Filter Type")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_PIXEL_TOGGLE.ToolTipText", "Pixel Locator Type")
                    reader.AddResource("dgvLaserFeaturesColumn.SUMMARY_MIN.ToolTipText", "Min")
                    reader.AddResource("dgvLaserFeaturesColumn.SUMMARY_MAX.ToolTipText", "Max")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_CLIP_UP_DIST.ToolTipText", "Top")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_CLIP_LOW_DIST.ToolTipText", "Bottom")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_CLIP_LEFT_DIST.ToolTipText", "Left")
                    reader.AddResource("dgvLaserFeaturesColumn.LASER_CLIP_RIGHT_DIST.ToolTipText", "Right")

                    ' The seven-key tail stores the same English texts as every other case.
                    reader.AddResource("dgvLaserFeaturesColumn.PTDENSITY_TOGGLE.ToolTipText", "PTDENSITY_TOGGLE")
                    reader.AddResource("dgvLaserFeaturesColumn.BF_MATH_TYPE.ToolTipText", "Best Fit Math Type")
                    reader.AddResource("dgvLaserFeaturesColumn.SENSITIVITY_MODE.ToolTipText", "Gain")
                    reader.AddResource("dgvLaserFeaturesColumn.SCAN_MODE.ToolTipText", "Density")
                    reader.AddResource("dgvLaserFeaturesColumn.REDUCTION_FILTER.ToolTipText", "Reduction Filter")
                    reader.AddResource("dgvLaserFeaturesColumn.REDUCTION_FILTER_PERCENTAGE.ToolTipText", "Reduction Filter Percentage")
                    reader.AddResource("dgvLaserFeaturesColumn.FILTER_LINES_TOGGLE.ToolTipText", "Stripe Filter")

                    ' The dimension tooltips are Spanish again under the same keys.
                    reader.AddResource("dgvDimensionsColumn.DimensionNumberInPP.ToolTipText", "Numero de Eje de la Dimension")
                    reader.AddResource("dgvDimensionsColumn.DimensionBitmapImage.ToolTipText", "Tipo de Dimension como imagen")
                    reader.AddResource("dgvDimensionsColumn.DimensionTypeID.ToolTipText", "Tipo de dimension como numero")
                    reader.AddResource("dgvDimensionsColumn.AxisLetter.ToolTipText", "Eje de la Dimension")
                    reader.AddResource("dgvDimensionsColumn.DimensionName.ToolTipText", "Nombre de la Dimension")
                    ' The key is the same long column segment used in the other cases.
                    reader.AddResource("dgvDimensionsColumn.FeatureIDForMultiAxisDimensions.ToolTipText", "Nombre del Eemento")
                    reader.AddResource("dgvDimensionsColumn.WasModified.ToolTipText", "La Dimension ha sido modificada")
                    reader.AddResource("dgvDimensionsColumn.Nominal.ToolTipText", "Nominal")
                    reader.AddResource("dgvDimensionsColumn.UpperTol.ToolTipText", "Tol. Superior")
                    reader.AddResource("dgvDimensionsColumn.LowerTol.ToolTipText", "Tol. Inferior")
                    reader.AddResource("dgvDimensionsColumn.WasKFieldModified.ToolTipText", "El campo-K ha sido modificado")
                    ' The K-field tooltips use "Campo-K" followed by the same numbers.
                    reader.AddResource("dgvDimensionsColumn.KField2005.ToolTipText", "Campo-K 2005")
                    reader.AddResource("dgvDimensionsColumn.KField2006.ToolTipText", "Campo-K 2006")
                    reader.AddResource("dgvDimensionsColumn.KField2434.ToolTipText", "Campo-K 2434")
                    'Menu
                    reader.AddResource("smiCheck", "Enable")
                    reader.AddResource("smiUncheck", "Disable")

                    reader.AddResource("smiForAllFeaturesOfThatType", "for all features of this type")
                    reader.AddResource("smiForAllFeatures", "for all features")
                    reader.AddResource("smiForAllMarkedFeatures", "for all selected features")

                    reader.AddResource("smiUse", "Assign")
                    reader.AddResource("smiToAllFeaturesOfThatType", "to all features of this type")
                    reader.AddResource("smiToAllFeatures", "to all features")
                    reader.AddResource("smiToAllMarkedFeatures", "to all selected features")

                    ' The three apply texts are Spanish under the shared keys.
                    reader.AddResource("smiApplyChangesToThisSingleFeature.Text", "Escribir este elemento")
                    reader.AddResource("smiApplyChangesToAllFeatures.Text", "Escribir todos los elementos")
                    reader.AddResource("smiApplyChangesToAllMarkedFeatures.Text", "Escribir los elementos seleccionados")

                    ' The two flip surface vector keys keep the all and selected scopes.
                    reader.AddResource("smiUseThisFlipSurfaceVectorForAllFeatures.Text", "Voltear vector para todos los elementos")
                    reader.AddResource("smiUseThisFlipSurfaceVectorForAllMarkedFeatures.Text", "Voltear vector para todos los elementos seleccionados")

                    ' The three thickness keys include the "ForMarkedFeatures" spelling, as
                    ' elsewhere.
                    reader.AddResource("smiUseThisThicknessForAllFeatures.Text", "Utilizar este espesor para todos los elementos")
                    reader.AddResource("smiSetThicknessOfThisFeatureToZero.Text", "Restablecer espesor a 0")
                    reader.AddResource("smiUseThisThicknessForMarkedFeatures.Text", "Utilizar este espesor para todos los elementos seleccionados")

                    reader.AddResource("smiUseThisThicknessTypeForAllFeatures.Text", "Utilizar este tipo de espesor para todos los elementos")
                    reader.AddResource("smiUseThisThicknessTypeForAllMarkedFeatures.Text", "Utilizar este tipo de espesor para todos los elementos seleccionados")

                    reader.AddResource("smiUseThisMoveTypeForAllFeatures.Text", "Utilizar este tipo de movimiento de evitación para todos los elementos")
                    reader.AddResource("smiUseThisMoveTypeForAllMarkedFeatures.Text", "Utilizar este tipo de movimiento de evitación para todos los elementos seleccionados")

                    reader.AddResource("smiUseThisAutomoveForAllFeatures.Text", "Utilizar esta distancia para todos los elementos")
                    reader.AddResource("smiUseThisAutomoveForAllMarkedFeatures.Text", "Utilizar esta distancia para todos los elementos seleccionados")

                    ' The Depth and LaserDepth keys below store the same Spanish texts.
                    reader.AddResource("smiUseThisDepthForAllFeatures.Text", "Utilzar esta profundidad para todos los elementos")
                    reader.AddResource("smiUseThisDepthForAllMarkedFeatures.Text", "Utilzar esta profundidad para todos los elementos seleccionados")

                    reader.AddResource("smiUseThisLaserDepthForAllFeatures.Text", "Utilzar esta profundidad para todos los elementos")
                    reader.AddResource("smiUseThisLaserDepthForAllMarkedFeatures.Text", "Utilzar esta profundidad para todos los elementos seleccionados")

                    ' The UsePin texts in this case are English.
                    reader.AddResource("smiUseThisUsePinForAllFeatures.Text", "Use this UsePin setting for all features")
                    reader.AddResource("smiUseThisUsePinForAllMarkedFeatures.Text", "Use this UsePin setting for the selected features")

                    ' These Spanish texts have no quotation marks around the option names, unlike
                    ' the German and English texts.
                    reader.AddResource("smiUseThisDisplayHitsForAllFeatures.Text", "Activar Mostrar contactos en todos los elementos")
                    reader.AddResource("smiUseThisDisplayHitsForAllMarkedFeatures.Text", "Activar Mostrar contactos en todos los elementos seleccionados")
                    reader.AddResource("smiUseThisShowDetailsForAllFeatures.Text", "Activar Mostrar Parámetros Avanzados en todos los elementos")
                    reader.AddResource("smiUseThisShowDetailsForAllMarkedFeatures.Text", "Activar Mostrar Parámetros Avanzados en todos los elementos seleccionados")

                    ' The SampleHits texts in this case are English and follow the English order.
                    reader.AddResource("smiUseThisSampleHitsForAllFeatures.Text", "Use this number of sample hits for all features")
                    reader.AddResource("smiUseThisSampleHitsForAllMarkedFeatures.Text", "Use this number of sample hits for the selected features")
                    reader.AddResource("smiUseThisSampleHitsForAllFeaturesOfThisType.Text", "Use this number of sample hits for all features of this type")

                    ' The Spacer group is in Spanish with all three scopes.
                    reader.AddResource("smiUseThisSpacerForAllFeatures.Text", "Utilizar este valor de Espaciador en todos los elementos")
                    reader.AddResource("smiUseThisSpacerForAllFeaturesOfThisType.Text", "Utilizar este valor de Espaciador en todos los elementos de este tipo")
                    reader.AddResource("smiUseThisSpacerForAllMarkedFeatures.Text", "Utilizar este valor de Espaciador en todos los elementos seleccionados")

                    ' Only the first Indent1 text is Spanish. The two after it store the English
                    ' texts.
                    reader.AddResource("smiUseThisIndent1ForAllFeatures.Text", "Utilizar este valor de Espacio 1 para todos los elementos")
                    reader.AddResource("smiUseThisIndent1ForAllFeaturesOfThisType.Text", "Use this Indent for all features of this type")
                    reader.AddResource("smiUseThisIndent1ForAllMarkedFeatures.Text", "Use this Indent for the selected features")

                    ' The three NomsMode texts are Spanish under the shared keys.
                    reader.AddResource("smiUseThisNomsModeForAllFeatures.Text", "Utiilzar este Modo de Nominales para todos los elementos")
                    reader.AddResource("smiUseThisNomsModeForAllFeaturesOfThisType.Text", "Utiilzar este Modo de Nominales para todos los elementos de este tipo")
                    reader.AddResource("smiUseThisNomsModeForAllMarkedFeatures.Text", "Utiilzar este Modo de Nominales para todos los elementos seleccionados")

                    ' The COP ID texts are English in this case.
                    reader.AddResource("smiUseThisCOPNameForAllFeatures.Text", "Use this COP ID for all features")
                    reader.AddResource("smiUseThisCOPNameForAllFeaturesOfThisType.Text", "Use this COP ID for all features of this type")
                    reader.AddResource("smiUseThisCOPNameForAllMarkedFeatures.Text", "Use this COP ID for the selected features")

                    ' The eight toggle texts match the English case word for word.
                    reader.AddResource("smiUseToggleToLaserForThisFeatures.Text", "Toggle this feature to LASER feature")
                    reader.AddResource("smiUseToggleToLaserForAllFeatures.Text", "Toggle all features to LASER features")
                    reader.AddResource("smiUseToggleToLaserForAllFeaturesOfThisType.Text", "Toggle all features of this type to LASER features")
                    reader.AddResource("smiUseToggleToLaserForAllMarkedFeatures.Text", "Toggle all selected features to LASER features")
                    reader.AddResource("smiUseToggleToContactForThisFeatures.Text", "Toggle this feature to CONTACT feature")
                    reader.AddResource("smiUseToggleToContactForAllFeatures.Text", "Toggle all features to CONTACT features")
                    reader.AddResource("smiUseToggleToContactForAllFeaturesOfThisType.Text", "Toggle all features of this type to CONTACT features")
                    reader.AddResource("smiUseToggleToContactForAllMarkedFeatures.Text", "Toggle all selected features to CONTACT features")

                    ' The dimension apply texts are Spanish.
                    reader.AddResource("smiApplyChangesToThisSingleDimension.Text", "Escribir esta dimension")
                    reader.AddResource("smiApplyChangesToAllDimensions.Text", "Escribir todas las dimensiones")
                    reader.AddResource("smiApplyChangesToAllMarkedDimensions.Text", "Escribir todas las dimensiones seleccionadas")

                    ' Both trace-command texts are English in this case.
                    reader.AddResource("smiWriteExplicitTraceCommandsForThisDimensionCommand.Text", "Write explicit QDAS-KFields for this dimension")
                    reader.AddResource("smiWriteExplicitTraceCommandsForEachDimensionCommand.Text", "Write explicit QDAS-KFields for each dimension")

                    ' The tolerance texts are Spanish for all three scopes, for upper and lower
                    ' tolerance.
                    reader.AddResource("smiUseThisUppTolForAllDimensionAxis.Text", "Utilizar esta Tol. Superior para todos los ejes de esta dimension")
                    reader.AddResource("smiUseThisUppTolForAllDimensionAxisOfThisType.Text", "Utilizar esta Tol. Superior para todas las dimensiones de este tipo")
                    reader.AddResource("smiUseThisUppTolForAllSelectedDimensionAxis.Text", "Utilizar esta Tol. Superior para todos los ejes de de las dimensiones seleccionadas")

                    reader.AddResource("smiUseThisLowTolForAllDimensionAxis.Text", "Utilizar esta Tol. Inferior para todos los ejes de esta dimension")
                    reader.AddResource("smiUseThisLowTolForAllDimensionAxisOfThisType.Text", "Utilizar esta Tol. Inferior para todas las dimensiones de este tipo")
                    reader.AddResource("smiUseThisLowTolForAllSelectedDimensionAxis.Text", "Utilizar esta Tol. Inferior para todos los ejes de de las dimensiones seleccionadas")

                    ' The K-field value texts are English in this case.
                    reader.AddResource("smiUseThisKFieldValueForAllDimensionAxis.Text", "Use this K-Field value for all dimension axis")
                    reader.AddResource("smiUseThisKFieldValueForAllDimensionAxisOfThisType.Text", "Use this K-Field value for all dimension axis of this type")
                    reader.AddResource("smiUseThisKFieldValueForAllSelectedDimensionAxis.Text", "Use this K-Field value for all selected dimension axis")

                    ' The hyphenated keys and their texts match the English case.
                    reader.AddResource("InvalidK-FieldNumber", "Invalid K-Field number")
                    reader.AddResource("InvalidDefaultK-FieldNumberInTracefield", "Invalid Default K-Field number in tracefield")
                    reader.AddResource("IsNoAValidNumberForK-Field", "is not a valid number for K-Field for")
                    reader.AddResource("TheApplicationWillTerminate", "The application will terminate.")

                    ' The five menu texts at the end of this case are Spanish and end in "...".
                    reader.AddResource("smiSearchFor.Text", "Buscar ...")
                    reader.AddResource("smiCustomizeCurrentView.Text", "Personalizar la vista...")
                    reader.AddResource("smiCustomizeKField.Text", "Personalizar campos-K...")
                    reader.AddResource("smiLoadCustomizeKFields.Text", "Leer personalización campos-K...")
                    reader.AddResource("smiSaveCustomizeKFields.Text", "Escribir personalización campos-K...")
                    ' This Close finishes only the Spanish file, which Read_ResX reads for the
                    ' code "es".
                    reader.Close()
            End Select
        Catch ex As Exception
            ' Make_ResX has no return value, so this call is the only place where a failed write
            ' is reported. An example is a folder next to the executable that cannot be written
            ' to.
            GenericExeptionMessage(ex, "Make_ResX")
        End Try
    End Sub

End Class
End Namespace
