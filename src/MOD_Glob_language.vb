''' <summary>
''' Applies the user-chosen interface language (German, English or Chinese) to the application's
''' forms and supplies localized strings for error dialogs, graph context menu entries, point-value
''' readouts, connection status and the disclaimer. Glob_language_change writes captions and fonts
''' straight into the default instances of FRM_Main, FRM_About, FRM_Info, FRM_MScale,
''' FRM_Preferences and FRM_Dialog, limited to the form group named by Frame. The other routines are
''' lookups keyed by the language code plus a number; ERROR_Messages also shows the dialog and
''' disables the main form. All routines share the four private font fields, so a language always
''' comes with its matching font. Language codes must be exactly "DE", "EN" or "CN"; any other code
''' produces no changes or an empty string.
''' </summary>
Module MOD_Glob_language

    ''' <summary>
    ''' One Font object is created when the module is first used and shared by every control that
    ''' receives the European-language font. Assigning it to many controls hands each the same
    ''' instance rather than a copy, so it must not be disposed while any form is in use.
    ''' </summary>
    Private EU_Font_grp As Font = New Font("Tahoma", 8, FontStyle.Regular)
    ''' <summary>
    ''' Family name only, for the graph title FontSpec.Family properties, which take a family name
    ''' string rather than a Font object; it must name the same family as EU_Font_grp so graph
    ''' titles and menus match.
    ''' </summary>
    Private EU_Font As String = "Tahoma"

    ''' <summary>
    ''' Family name string used for graph titles in the Chinese block; it must match the family
    ''' given to CN_Font_grp below.
    ''' </summary>
    Private CN_Font As String = "KaiTi_GB2312"
    ''' <summary>
    ''' Shared Font for the Chinese interface at size 10 rather than the European size 8, which
    ''' gives the Chinese glyphs more room; like EU_Font_grp it is a single instance assigned to
    ''' many controls.
    ''' </summary>
    Private CN_Font_grp As Font = New Font("KaiTi_GB2312", 10, FontStyle.Regular)

    ''' <summary>
    ''' Glob_language selects one of three parallel blocks (DE, EN, CN) and Frame selects which form
    ''' groups inside it are updated. "ALL" runs every group in the order MAIN, ABOUT, INFO, MSCALE,
    ''' PREF, MSG, while a single form name updates only that group. An unrecognised language or
    ''' Frame value matches no block and the call returns without changing anything or raising an
    ''' error. Each block assigns the same controls, so a control added to one language must be
    ''' added to the other two or it keeps the previous language's text after a switch.
    ''' </summary>
    Public Sub Glob_language_change(ByVal Glob_language As String, ByVal Frame As String)

        ' German block: European font, German captions, with ampersands placed so each menu entry
        ' has a German access key.
        If Glob_language = "DE" Then 'ist DE gesetzt

            ' Frame=all, dann werden alle Sprachen geändert update all
            If (Frame = "ALL") Or (Frame = "MAIN") Then
                'All Font change:
                'If i understand the program correctly, then i can change buddy the font for anny subform of the System.
                ' Me Main form unf in der prozedur FRM_MAIN.vb

                For Each c As Control In FRM_Main.Controls

                    ' Only direct children of FRM_Main are visited, so a strip nested inside a
                    ' panel or container would not get the font. MenuStrip and StatusStrip both
                    ' derive from ToolStrip, so the second test also matches them; a MenuStrip
                    ' passes both tests and receives the same font twice, which has no further
                    ' effect.
                    If TypeOf c Is MenuStrip Then
                        ' Setting the strip's Font changes every item on it that has no font of
                        ' its own, because ToolStrip items inherit their owner's font.
                        DirectCast(c, MenuStrip).Font = EU_Font_grp
                    End If

                    If TypeOf c Is ToolStrip Then
                        DirectCast(c, ToolStrip).Font = EU_Font_grp
                    End If
                Next

                ' Only the family name changes here; the size and style already held in each graph
                ' FontSpec stay as they are.
                FRM_Main.zg1.GraphPane.Title.FontSpec.Family = EU_Font '(Doesnt change the font for the graph.Graphline)
                FRM_Main.zg1.GraphPane.XAxis.Title.FontSpec.Family = EU_Font
                FRM_Main.zg1.GraphPane.YAxis.Title.FontSpec.Family = EU_Font

                ' Assigned on the item itself, so this button gets the font even where its own
                ' Font property differs from its strip's.
                FRM_Main.LoggerModeToolStripButton.Font = EU_Font_grp

                ' The ampersand marks the next letter as the menu access key: "&Datei" underlines
                ' D and opens with Alt+D, and "Ö&ffnen" below uses f instead of the umlaut.
                FRM_Main.DateiToolStripMenuItem.Text = "&Datei"
                FRM_Main.ÖffnenToolStripMenuItem.Text = "Ö&ffnen"
                FRM_Main.SpeichernToolStripMenuItem.Text = "&Speichern"
                FRM_Main.SpeichernunterToolStripMenuItem.Text = "Speichern &unter"
                FRM_Main.ExportierenToolStripMenuItem.Text = "&Exportieren"
                FRM_Main.DruckenToolStripMenuItem.Text = "&Drucken"
                FRM_Main.SeiteEinrichtenToolStripMenuItem.Text = "Seite ein&richten"
                FRM_Main.SeitenansichtToolStripMenuItem.Text = "Seiten&ansicht"
                FRM_Main.BeendenToolStripMenuItem.Text = "&Beenden"
                FRM_Main.BearbeitenToolStripMenuItem.Text = "&Bearbeiten"
                FRM_Main.KopierenToolStripMenuItem.Text = "&Kopieren"
                FRM_Main.EinstellungenToolStripMenuItem.Text = "&Einstellungen"
                FRM_Main.ErfassungToolStripMenuItem.Text = "&Erfassung"
                ' Despite its name, this item is the entry that starts logger mode, matching
                ' LoggerModeToolStripButton below.
                FRM_Main.EinzelsequenzToolStripMenuItem.Text = "Start &Logger Modus"
                FRM_Main.ScrollModeToolStripMenuItem.Text = "Start Scroll Mo&dus"
                FRM_Main.WiederholungToolStripMenuItem.Text = "Start &Repeat Modus"
                FRM_Main.StopToolStripMenuItem.Text = "&Stop"
                FRM_Main.LöschenToolStripMenuItem.Text = "Lösche&n"
                FRM_Main.VerstärkungToolStripMenuItem.Text = "&Verstärkung"
                ' Stufe1 to Stufe5 are the five fixed gain steps, each ten times the previous one:
                ' x1, x10, x100, x1.000 and x10.000, written with the German thousands separator.
                FRM_Main.Stufe1ToolStripMenuItem.Text = "Verstärkung x1"
                FRM_Main.Stufe2ToolStripMenuItem.Text = "Verstärkung x10"
                FRM_Main.Stufe3ToolStripMenuItem.Text = "Verstärkung x100"
                FRM_Main.Stufe4ToolStripMenuItem.Text = "Verstärkung x1.000"
                FRM_Main.Stufe5ToolStripMenuItem.Text = "Verstärkung x10.000"
                ' Automatic gain choice, shown beside the five fixed steps in the same gain menu.
                FRM_Main.Glob_AutogainToolStripMenuItem.Text = "&Auto"
                FRM_Main.FilterToolStripMenuItem.Text = "&Filter"
                FRM_Main.LoadFilterToolStripMenuItem.Text = "F&ilter Laden"
                FRM_Main.DeleteFilterToolStripMenuItem.Text = "Fi&lter Löschen"
                FRM_Main.NoFilterToolStripMenuItem.Text = "Kein Filter"
                FRM_Main.HilfeToolStripMenuItem.Text = "&Hilfe"
                FRM_Main.InhaltToolStripMenuItem.Text = "I&nhalt"
                FRM_Main.IndexToolStripMenuItem.Text = "&Index"
                FRM_Main.SuchenToolStripMenuItem.Text = "&Suchen"
                FRM_Main.InfoToolStripMenuItem.Text = "Inf&o..."
                FRM_Main.TZAInfoToolStripMenuItem1.Text = "OPM Info"
                ' The numeric value and its "nm" unit sit in separate toolbar items, so only the
                ' caption is translated here.
                FRM_Main.WavelengthToolStripLabel.Text = "Wellenlänge:"
                'FRM_main buttons:
                FRM_Main.ÖffnenToolStripButton.Text = "Ö&ffnen"
                FRM_Main.SpeichernToolStripButton.Text = "&Speichern"
                FRM_Main.DruckenToolStripButton.Text = "&Drucken"
                FRM_Main.KopierenToolStripButton.Text = "&Kopieren"
                FRM_Main.LoggerModeToolStripButton.Text = "Logger Modus"
                FRM_Main.ScrollModeToolStripButton.Text = "Scroll Modus"
                FRM_Main.RepeatModeToolStripButton.Text = "Repeat Modus"
                FRM_Main.StopToolStripButton.Text = "Stop"
                FRM_Main.ClearGraphToolStripButton.Text = "Graph löschen"
                FRM_Main.GraphToolStripButton.Text = "Graph"
                FRM_Main.DisplayToolStripButton.Text = "LCD Anzeige"
                FRM_Main.AveragingToolStripButton.Text = "Mittelwertbildung"
                ' Resets the status text to show no filter; any filter name shown before this call
                ' is replaced until other code writes the label again.
                FRM_Main.FilterToolStripStatusLabel.Text = "Filter: -"
                ' Ends at the equals sign and carries no number, so a gain value shown before the
                ' language change is overwritten.
                FRM_Main.GainToolStripStatusLabel.Text = "Verstärkung ="
                FRM_Main.SamplingPeriodUnitToolStripLabel.Text = "ms"
                FRM_Main.WavelengthUnitToolStripLabel.Text = "nm"

                ' Graph titles are set after their font families, so both the new text and the new
                ' family are in the pane when it is next drawn.
                FRM_Main.zg1.GraphPane.Title.Text = "OPM150"
                FRM_Main.zg1.GraphPane.XAxis.Title.Text = "Punkte"
                ' The trailing spaces after the slash are kept in every language's version of this
                ' title.
                FRM_Main.zg1.GraphPane.YAxis.Title.Text = "Leistung /   "
                FRM_Main.SamplingPeriodToolStripLabel.Text = "Wiederholrate:"

            End If
            '*******************************************************************************************************************************
            'It is IMPORTANT that here the change for a single Form can affect only with the Forms name the global menu point that holds the ALL variation. 
            If (Frame = "ALL") Or (Frame = "ABOUT") Then
                FRM_About.Font = EU_Font_grp
                ' With Frame "ALL" the MSG group runs later and sets FRM_About.Text again, so the
                ' About caption ends with that later value.
                FRM_About.Text = "Über das Programm"

            End If
            '**************************************************************************************************************************
            'update the Info Window
            If (Frame = "ALL") Or (Frame = "INFO") Then
                ' The font is set on the form itself; child labels and the button that have no
                ' font of their own inherit it.
                FRM_Info.Font = EU_Font_grp
                FRM_Info.Text = "OPM 150 -Info-"
                FRM_Info.Lbl_Device.Text = "Gerät:"
                FRM_Info.Lbl_Serial.Text = "Serien Nr.:"
                FRM_Info.Lbl_DoM.Text = "Herstellungsdatum:"
                FRM_Info.LbL_Det.Text = "Detektor:"
                ' Closing button caption; the English block uses "OK" for the same button.
                FRM_Info.Btn_OK.Text = "Fertig"
            End If
            '**************************************************************updateFRM_MSCale.
            If (Frame = "ALL") Or (Frame = "MSCALE") Then
                ' Y-axis scale dialog: caption, min/max labels, and the unit list that depends on
                ' the current unit mode.
                FRM_MScale.Font = EU_Font_grp
                FRM_MScale.Text = "Y - Achse"
                FRM_MScale.Lbl_Min.Text = "Min"
                FRM_MScale.Lbl_Max.Text = "Max"

                ' FRM_Main.Glob_Units chooses the list: 0 gives five watt-based units, any other
                ' value gives a single dBm entry. The list is rebuilt on each call, so it must be
                ' called again after Glob_Units changes for the list to follow.
                If FRM_Main.Glob_Units = 0 Then 'Do NOT LIKE !!!!!
                    ' Clearing first stops repeated calls from stacking duplicate entries; it also
                    ' drops the combo's current selection, leaving SelectedIndex at -1.
                    FRM_MScale.Combo_MScale.Items.Clear()
                    ' Order runs from smallest to largest unit, so index 0 is nW and index 4 is
                    ' kW; the CN block keeps the same positions.
                    FRM_MScale.Combo_MScale.Items.Add("nW")
                    FRM_MScale.Combo_MScale.Items.Add("µW")
                    FRM_MScale.Combo_MScale.Items.Add("mW")
                    FRM_MScale.Combo_MScale.Items.Add("W")
                    FRM_MScale.Combo_MScale.Items.Add("kW")
                Else
                    FRM_MScale.Combo_MScale.Items.Clear()
                    ' In dBm mode the list has exactly one entry, at index 0.
                    FRM_MScale.Combo_MScale.Items.Add("dBm")

                End If

                FRM_MScale.Btn_OK.Text = "Fertig"
            End If
            '****************************************************************Preferences update
            If (Frame = "ALL") Or (Frame = "PREF") Then
                ' Preferences dialog: group boxes, labels, buttons and the two unit radio buttons,
                ' all inheriting the form's font unless set otherwise.
                FRM_Preferences.Font = EU_Font_grp
                FRM_Preferences.Text = "Einstellungen"


                FRM_Preferences.Group_YAxis.Text = "Y-Achse"
                FRM_Preferences.CHK_set_beginzero.Text = "Beginne immer bei Null"
                FRM_Preferences.Group_XAxis.Text = "Graph (X-Achse)"
                ' The graph-width setting is labelled as applying to repeat and scroll mode only.
                FRM_Preferences.Lbl_XAxis_Graphwidth.Text = "Graphenbreite (Repeat- und Scrollmodus)"
                FRM_Preferences.Lbl_XAxis_Samplerate.Text = "Wiederholrate"
                ' Units sit in their own labels beside the input fields, so the number fields
                ' themselves are not touched.
                FRM_Preferences.Lbl_XAxis_Timeunit.Text = "ms"

                FRM_Preferences.Group_LCDdisplay.Text = "Digitalanzeige"
                FRM_Preferences.Lbl_LCD_samplerate.Text = "Wiederholrate"
                FRM_Preferences.Lbl_LCD_Timeunit.Text = "ms"

                FRM_Preferences.Group_Glob_language.Text = "Sprache"
                FRM_Preferences.Lbl_Glob_language_Glob_language.Text = "Sprache"

                FRM_Preferences.Group_Averaging.Text = "Mittelwertbildung"
                ' Caption for the averaging count, the number of readings combined into one mean
                ' value.
                FRM_Preferences.Lbl_Average.Text = "Anzahl der Messwerte über die gemittelt werden soll"

                FRM_Preferences.BTN_set_OK.Text = "OK"
                FRM_Preferences.BTN_Set_Cancel.Text = "Abbruch"
                ' The two radio buttons hold the unit choice that other code stores in
                ' FRM_Main.Glob_Units, which picks the scale list above.
                FRM_Preferences.Pref_Radio_unit_dBm.Text = "Einheiten in dBm"
                FRM_Preferences.Pref_Radio_unit_W.Text = "Einheiten in W"
            End If
            '**************************************************************************************************************************
            ' Message and Error
            If (Frame = "ALL") Or (Frame = "MSG") Then
                ' Only the dialog font is set here; the dialog's text comes from ERROR_Messages
                ' when it is shown. The About labels are also updated in this group rather than in
                ' ABOUT, so Frame "ABOUT" alone leaves them unchanged.
                FRM_Dialog.Font = EU_Font_grp
                FRM_About.LabelVersion.Text = "Version"
                FRM_About.LabelCopyright.Text = "Copyright"
                ' Overwrites the caption set in the ABOUT group when Frame is "ALL".
                FRM_About.Text = "OPM150"
            End If
        End If
        '********************************************************************it is English Language
        If Glob_language = "EN" Then
            ' English block: same controls and order as the German block, European font, English
            ' captions and access keys.
            If (Frame = "ALL") Or (Frame = "MAIN") Then
                'All Font change:
                'If i understand the program correctly, then i can change buddy the font for anny subform of the System.
                ' Me Main form unf in der prozedur FRM_MAIN.vb

                For Each c As Control In FRM_Main.Controls

                    ' Same direct-children walk as in the German block; a MenuStrip matches both
                    ' tests.
                    If TypeOf c Is MenuStrip Then
                        DirectCast(c, MenuStrip).Font = EU_Font_grp
                    End If

                    If TypeOf c Is ToolStrip Then
                        DirectCast(c, ToolStrip).Font = EU_Font_grp
                    End If
                Next

                ' Family name only; graph title sizes stay as they are.
                FRM_Main.zg1.GraphPane.Title.FontSpec.Family = EU_Font '(Doesnt change the font for the graph.Graphline)
                FRM_Main.zg1.GraphPane.XAxis.Title.FontSpec.Family = EU_Font
                FRM_Main.zg1.GraphPane.YAxis.Title.FontSpec.Family = EU_Font

                FRM_Main.LoggerModeToolStripButton.Font = EU_Font_grp

                ' "&File" gives Alt+F; access letters are picked for English, so "E&xit" (Alt+X)
                ' does not clash with "&Edit" (Alt+E).
                FRM_Main.DateiToolStripMenuItem.Text = "&File"
                FRM_Main.ÖffnenToolStripMenuItem.Text = "&Open"
                FRM_Main.SpeichernToolStripMenuItem.Text = "&Save"
                FRM_Main.SpeichernunterToolStripMenuItem.Text = "Save &as"
                FRM_Main.ExportierenToolStripMenuItem.Text = "&Export"
                FRM_Main.DruckenToolStripMenuItem.Text = "&Print"
                FRM_Main.SeiteEinrichtenToolStripMenuItem.Text = "Pa&ge setup"
                FRM_Main.SeitenansichtToolStripMenuItem.Text = "Pre&view"
                FRM_Main.BeendenToolStripMenuItem.Text = "Ex&it"
                FRM_Main.BearbeitenToolStripMenuItem.Text = "&Edit"
                FRM_Main.KopierenToolStripMenuItem.Text = "&Copy"
                FRM_Main.EinstellungenToolStripMenuItem.Text = "&Preferences"
                FRM_Main.ErfassungToolStripMenuItem.Text = "&Acquisition"
                ' Start entries for the three acquisition modes: logger, scroll and repeat.
                FRM_Main.EinzelsequenzToolStripMenuItem.Text = "Start &logger Mode"
                FRM_Main.ScrollModeToolStripMenuItem.Text = "Start scroll Mo&de"
                FRM_Main.WiederholungToolStripMenuItem.Text = "Start &repeat Mode"
                FRM_Main.StopToolStripMenuItem.Text = "&Stop"
                ' In English this entry reads "Clear Graph", where the German caption is the
                ' shorter "Löschen".
                FRM_Main.LöschenToolStripMenuItem.Text = "&Clear Graph"
                FRM_Main.VerstärkungToolStripMenuItem.Text = "&Gain"
                FRM_Main.Stufe1ToolStripMenuItem.Text = "Gain x1"
                FRM_Main.Stufe2ToolStripMenuItem.Text = "Gain x10"
                FRM_Main.Stufe3ToolStripMenuItem.Text = "Gain x100"
                FRM_Main.Stufe4ToolStripMenuItem.Text = "Gain x1.000"
                FRM_Main.Stufe5ToolStripMenuItem.Text = "Gain x10.000"
                ' The English caption spells out "Auto Gain", where the German block uses "Auto".
                FRM_Main.Glob_AutogainToolStripMenuItem.Text = "&Auto Gain"
                FRM_Main.FilterToolStripMenuItem.Text = "&Filter"
                FRM_Main.LoadFilterToolStripMenuItem.Text = "Load filter"
                FRM_Main.DeleteFilterToolStripMenuItem.Text = "Delete filter"
                FRM_Main.NoFilterToolStripMenuItem.Text = "No Filter"
                FRM_Main.HilfeToolStripMenuItem.Text = "&Help"
                FRM_Main.InhaltToolStripMenuItem.Text = "C&ontents"
                FRM_Main.IndexToolStripMenuItem.Text = "&Index"
                FRM_Main.SuchenToolStripMenuItem.Text = "&Search"
                FRM_Main.InfoToolStripMenuItem.Text = "Inf&o..."
                FRM_Main.TZAInfoToolStripMenuItem1.Text = "OPM Info"
                ' Caption for the wavelength entry; its unit label is set a few lines below.
                FRM_Main.WavelengthToolStripLabel.Text = "Wavelength:"

                'FRM_main buttons:
                FRM_Main.ÖffnenToolStripButton.Text = "O&pen"
                FRM_Main.SpeichernToolStripButton.Text = "&Save"
                FRM_Main.DruckenToolStripButton.Text = "&Print"
                FRM_Main.KopierenToolStripButton.Text = "&Copy"
                FRM_Main.LoggerModeToolStripButton.Text = "Logger Mode"
                FRM_Main.ScrollModeToolStripButton.Text = "Scroll Mode"
                FRM_Main.RepeatModeToolStripButton.Text = "Repeat Mode"
                FRM_Main.StopToolStripButton.Text = "Stop"
                FRM_Main.ClearGraphToolStripButton.Text = "Clear graph"
                FRM_Main.GraphToolStripButton.Text = "Graph"
                FRM_Main.DisplayToolStripButton.Text = "LCD Display"
                FRM_Main.AveragingToolStripButton.Text = "Averaging"
                ' Resets the filter status text to no filter, replacing any filter name shown
                ' before.
                FRM_Main.FilterToolStripStatusLabel.Text = "Filter: -"
                ' Ends at the equals sign; the gain value itself is not written here.
                FRM_Main.GainToolStripStatusLabel.Text = "Gain ="
                FRM_Main.SamplingPeriodUnitToolStripLabel.Text = "ms"
                FRM_Main.WavelengthUnitToolStripLabel.Text = "nm"

                FRM_Main.zg1.GraphPane.Title.Text = "OPM150"
                FRM_Main.zg1.GraphPane.XAxis.Title.Text = "Points"
                ' Trailing spaces kept as in the other languages.
                FRM_Main.zg1.GraphPane.YAxis.Title.Text = "Power /   "
                ' Toolbar caption for the sampling interval; its "ms" unit is a separate label set
                ' above.
                FRM_Main.SamplingPeriodToolStripLabel.Text = "Sampling period:"


            End If
            '*******************************************************************************************************************************
            'It is IMPORTANT that here the change for a single Form can affect only with the Forms name the global menu point that holds the ALL variation. 
            If (Frame = "ALL") Or (Frame = "ABOUT") Then
                ' European font for the About form; its caption becomes "OPM150" again if the MSG
                ' group also runs.
                FRM_About.Font = EU_Font_grp
                FRM_About.Text = "About"

            End If
            '**************************************************************************************************************************
            'update the Info Window
            If (Frame = "ALL") Or (Frame = "INFO") Then
                ' Info window: labels for the device details; the values beside them are not
                ' touched here.
                FRM_Info.Font = EU_Font_grp
                FRM_Info.Text = "OPM 150 -Info-"
                FRM_Info.Lbl_Device.Text = "Device:"
                FRM_Info.Lbl_Serial.Text = "Serial No.:"
                FRM_Info.Lbl_DoM.Text = "Date of manufacture:"
                FRM_Info.LbL_Det.Text = "Detector:"
                ' Close button reads "OK" in English where German uses "Fertig".
                FRM_Info.Btn_OK.Text = "OK"
            End If
            '*******************************************************************************************************************************
            'update FRM_MSCale.
            If (Frame = "ALL") Or (Frame = "MSCALE") Then
                ' Same scale-dialog update as the German block; only the caption language differs.
                FRM_MScale.Font = EU_Font_grp
                FRM_MScale.Text = "Y - Axis"
                FRM_MScale.Lbl_Min.Text = "Min"
                FRM_MScale.Lbl_Max.Text = "Max"

                ' Same rule as before: Glob_Units 0 gives the watt list, anything else gives dBm
                ' only.
                If FRM_Main.Glob_Units = 0 Then 'Do NOT LIKE !!!!!
                    ' Clearing avoids duplicate entries on repeated calls and resets the
                    ' selection.
                    FRM_MScale.Combo_MScale.Items.Clear()
                    FRM_MScale.Combo_MScale.Items.Add("nW")
                    FRM_MScale.Combo_MScale.Items.Add("µW")
                    FRM_MScale.Combo_MScale.Items.Add("mW")
                    FRM_MScale.Combo_MScale.Items.Add("W")
                    FRM_MScale.Combo_MScale.Items.Add("kW")
                Else
                    FRM_MScale.Combo_MScale.Items.Clear()
                    ' Single dBm entry at index 0.
                    FRM_MScale.Combo_MScale.Items.Add("dBm")
                End If

                FRM_MScale.Btn_OK.Text = "OK"
            End If
            '*******************************************************************************************************************************
            'update Preferences
            If (Frame = "ALL") Or (Frame = "PREF") Then
                ' Preferences form in English; group boxes and labels below inherit this font
                ' unless they have their own.
                FRM_Preferences.Font = EU_Font_grp
                FRM_Preferences.Text = "Preferences"


                FRM_Preferences.Group_YAxis.Text = "Y-Axis"
                FRM_Preferences.CHK_set_beginzero.Text = "Start at zero"
                FRM_Preferences.Group_XAxis.Text = "Graph (x-axis)"
                ' Width setting, labelled for repeat and scroll mode only.
                FRM_Preferences.Lbl_XAxis_Graphwidth.Text = "Graph width (Repeat- and scroll mode)"
                FRM_Preferences.Lbl_XAxis_Samplerate.Text = "Sampling rate"
                FRM_Preferences.Lbl_XAxis_Timeunit.Text = "ms"

                FRM_Preferences.Group_LCDdisplay.Text = "LCD Display"
                FRM_Preferences.Lbl_LCD_samplerate.Text = "Sampling rate"
                FRM_Preferences.Lbl_LCD_Timeunit.Text = "ms"

                FRM_Preferences.Group_Glob_language.Text = "Language"
                FRM_Preferences.Lbl_Glob_language_Glob_language.Text = "Language"

                FRM_Preferences.Group_Averaging.Text = "Averaging"
                ' Caption for the number of readings averaged together.
                FRM_Preferences.Lbl_Average.Text = "Number of samples to average"

                FRM_Preferences.BTN_set_OK.Text = "OK"
                FRM_Preferences.BTN_Set_Cancel.Text = "Cancel"
                ' Unit radio buttons that decide between the dBm list and the watt list in the
                ' scale dialog.
                FRM_Preferences.Pref_Radio_unit_dBm.Text = "Units in dBm"
                FRM_Preferences.Pref_Radio_unit_W.Text = "Units in W"

            End If

            '**************************************************************************************************************************
            ' Message and Error
            If (Frame = "ALL") Or (Frame = "MSG") Then
                ' Dialog font only; the message text is set by ERROR_Messages.
                FRM_Dialog.Font = EU_Font_grp
                FRM_About.LabelVersion.Text = "Version"
                FRM_About.LabelCopyright.Text = "Copyright"
                ' Runs after ABOUT under "ALL", so this is the About caption that remains.
                FRM_About.Text = "OPM150"
            End If
        End If
        'IT is CN
        If Glob_language = "CN" Then

            ' Chinese block: larger CN font on the strips, graph titles and forms, with Chinese
            ' captions for most menu items.
            If (Frame = "ALL") Or (Frame = "MAIN") Then
                'All Font change:
                'If i understand the program correctly, then i can change buddy the font for anny subform of the System.

                For Each c As Control In FRM_Main.Controls

                    ' Same direct-children walk; strips here get the size-10 Chinese font.
                    If TypeOf c Is MenuStrip Then
                        DirectCast(c, MenuStrip).Font = CN_Font_grp
                    End If

                    If TypeOf c Is ToolStrip Then
                        DirectCast(c, ToolStrip).Font = CN_Font_grp
                    End If
                Next

                ' Switches graph title families to the Chinese family so the Chinese axis titles
                ' set below use that family.
                FRM_Main.zg1.GraphPane.Title.FontSpec.Family = CN_Font '(Doesnt change the font for the graph.Graphline)
                FRM_Main.zg1.GraphPane.XAxis.Title.FontSpec.Family = CN_Font
                FRM_Main.zg1.GraphPane.YAxis.Title.FontSpec.Family = CN_Font

                FRM_Main.LoggerModeToolStripButton.Font = CN_Font_grp

                ' Chinese menu captions carry no ampersands, so these menu items have no access
                ' keys while Chinese is active.
                FRM_Main.DateiToolStripMenuItem.Text = "文件"
                FRM_Main.ÖffnenToolStripMenuItem.Text = "打开"
                FRM_Main.SpeichernToolStripMenuItem.Text = "储存"
                FRM_Main.SpeichernunterToolStripMenuItem.Text = "另存为"
                FRM_Main.ExportierenToolStripMenuItem.Text = "导出"
                FRM_Main.DruckenToolStripMenuItem.Text = "打印"
                FRM_Main.SeiteEinrichtenToolStripMenuItem.Text = "页面设置"
                FRM_Main.SeitenansichtToolStripMenuItem.Text = "预览"
                FRM_Main.BeendenToolStripMenuItem.Text = "退出"
                FRM_Main.BearbeitenToolStripMenuItem.Text = "编辑"
                FRM_Main.KopierenToolStripMenuItem.Text = "复制"
                FRM_Main.EinstellungenToolStripMenuItem.Text = "参数选择"
                FRM_Main.ErfassungToolStripMenuItem.Text = "测量"
                ' The three mode entries keep the English mode names (logger, scroll, repeat) in
                ' front of the Chinese word for measuring mode.
                FRM_Main.EinzelsequenzToolStripMenuItem.Text = "logger测量模式"
                FRM_Main.ScrollModeToolStripMenuItem.Text = "Scroll测量模式"
                FRM_Main.WiederholungToolStripMenuItem.Text = "Repeat测量模式"
                FRM_Main.StopToolStripMenuItem.Text = "停止"
                FRM_Main.LöschenToolStripMenuItem.Text = "清除图表"
                FRM_Main.VerstärkungToolStripMenuItem.Text = "增益"
                ' Same five gain steps, x1 to x10000, written with Chinese characters and no
                ' thousands separator.
                FRM_Main.Stufe1ToolStripMenuItem.Text = "1倍增益"
                FRM_Main.Stufe2ToolStripMenuItem.Text = "10倍增益"
                FRM_Main.Stufe3ToolStripMenuItem.Text = "100倍增益"
                FRM_Main.Stufe4ToolStripMenuItem.Text = "1000倍增益"
                FRM_Main.Stufe5ToolStripMenuItem.Text = "10000倍增益"
                FRM_Main.Glob_AutogainToolStripMenuItem.Text = "自动设定增益"
                FRM_Main.FilterToolStripMenuItem.Text = "滤光片"
                FRM_Main.LoadFilterToolStripMenuItem.Text = "载入滤光片"
                FRM_Main.DeleteFilterToolStripMenuItem.Text = "删除滤光片"
                FRM_Main.NoFilterToolStripMenuItem.Text = "不使用滤光片"
                FRM_Main.HilfeToolStripMenuItem.Text = "帮助"
                FRM_Main.InhaltToolStripMenuItem.Text = "内容"
                FRM_Main.IndexToolStripMenuItem.Text = "索引"
                FRM_Main.SuchenToolStripMenuItem.Text = "搜索"
                FRM_Main.InfoToolStripMenuItem.Text = "信息"
                FRM_Main.TZAInfoToolStripMenuItem1.Text = "OPM信息"
                FRM_Main.WavelengthToolStripLabel.Text = "波长"

                'FRM_main buttons:
                FRM_Main.ÖffnenToolStripButton.Text = "O&pen"
                FRM_Main.SpeichernToolStripButton.Text = "&Save"
                FRM_Main.DruckenToolStripButton.Text = "&Print"
                FRM_Main.KopierenToolStripButton.Text = "&Copy"
                FRM_Main.LoggerModeToolStripButton.Text = "Logger Mode"
                FRM_Main.ScrollModeToolStripButton.Text = "Scroll Mode"
                FRM_Main.RepeatModeToolStripButton.Text = "Repeat Mode"
                FRM_Main.StopToolStripButton.Text = "Stop"
                FRM_Main.ClearGraphToolStripButton.Text = "Clear graph"
                FRM_Main.GraphToolStripButton.Text = "Graph"
                FRM_Main.DisplayToolStripButton.Text = "LCD Display"
                FRM_Main.AveragingToolStripButton.Text = "Averaging"
                ' Status labels, units and graph titles below are in Chinese, unlike the toolbar
                ' buttons above.
                FRM_Main.FilterToolStripStatusLabel.Text = "滤光片: -"
                FRM_Main.GainToolStripStatusLabel.Text = "增益="
                ' The "ms" and "nm" unit labels are replaced by their Chinese unit words.
                FRM_Main.SamplingPeriodUnitToolStripLabel.Text = "毫秒"
                FRM_Main.WavelengthUnitToolStripLabel.Text = "纳米"

                FRM_Main.zg1.GraphPane.Title.Text = "OPM150"
                FRM_Main.zg1.GraphPane.XAxis.Title.Text = "点"
                ' Trailing spaces kept, as in the DE and EN titles.
                FRM_Main.zg1.GraphPane.YAxis.Title.Text = "功率 /   "
                FRM_Main.SamplingPeriodToolStripLabel.Text = "采样周期:"
            End If
            '*******************************************************************************************************************************
            'It is IMPORTANT that here the change for a single Form can affect only with the Forms name the global menu point that holds the ALL variation.
            If (Frame = "ALL") Or (Frame = "ABOUT") Then
                ' Chinese font on the About form while its caption stays the English "About".
                FRM_About.Font = CN_Font_grp
                FRM_About.Text = "About"

            End If
            '**************************************************************************************************************************
            'update the Info Window
            If (Frame = "ALL") Or (Frame = "INFO") Then
                ' Info labels translated; the window caption stays the same in all three
                ' languages.
                FRM_Info.Font = CN_Font_grp
                FRM_Info.Text = "OPM 150 -Info-"
                FRM_Info.Lbl_Device.Text = "设备"
                FRM_Info.Lbl_Serial.Text = "序列号:"
                FRM_Info.Lbl_DoM.Text = "生产日期:"
                FRM_Info.LbL_Det.Text = "探测器:"
                ' Chinese confirm caption on the close button.
                FRM_Info.Btn_OK.Text = "确定"

            End If
            '*******************************************************************************************************************************
            'update FRM_MSCale.
            If (Frame = "ALL") Or (Frame = "MSCALE") Then
                ' Scale dialog caption stays English; the min/max labels and units are Chinese.
                FRM_MScale.Font = CN_Font_grp
                FRM_MScale.Text = "Y - Axis"
                FRM_MScale.Lbl_Min.Text = "最小"
                FRM_MScale.Lbl_Max.Text = "最大"

                ' Same choice as before: Glob_Units 0 gives five units, anything else gives dBm
                ' only.
                If FRM_Main.Glob_Units = 0 Then 'Do NOT LIKE !!!!!
                    FRM_MScale.Combo_MScale.Items.Clear()
                    ' The first three units are written in Chinese and W and kW stay in Latin
                    ' letters; the five positions match the DE and EN lists, so index 2 is the
                    ' milliwatt entry in every language.
                    FRM_MScale.Combo_MScale.Items.Add("纳瓦")
                    FRM_MScale.Combo_MScale.Items.Add("微瓦")
                    FRM_MScale.Combo_MScale.Items.Add("毫瓦")
                    FRM_MScale.Combo_MScale.Items.Add("W")
                    FRM_MScale.Combo_MScale.Items.Add("kW")
                Else
                    FRM_MScale.Combo_MScale.Items.Clear()
                    ' Single dBm entry, unchanged from the other languages.
                    FRM_MScale.Combo_MScale.Items.Add("dBm")
                End If

                FRM_MScale.Btn_OK.Text = "确定"
            End If
            '*******************************************************************************************************************************
            'update Preference
            If (Frame = "ALL") Or (Frame = "PREF") Then
                ' Chinese font applied to the preferences form while its caption stays
                ' "Preferences".
                FRM_Preferences.Font = CN_Font_grp
                FRM_Preferences.Text = "Preferences"


                FRM_Preferences.Group_YAxis.Text = "Y轴"
                FRM_Preferences.CHK_set_beginzero.Text = "置零"
                FRM_Preferences.Group_XAxis.Text = "图表(X轴)"
                ' The width label here has no mention of repeat or scroll mode, unlike the DE and
                ' EN versions.
                FRM_Preferences.Lbl_XAxis_Graphwidth.Text = "图表宽度"
                FRM_Preferences.Lbl_XAxis_Samplerate.Text = "采样率"
                FRM_Preferences.Lbl_XAxis_Timeunit.Text = "毫秒"

                FRM_Preferences.Group_LCDdisplay.Text = "LCD 显示"
                FRM_Preferences.Lbl_LCD_samplerate.Text = "采样率"
                FRM_Preferences.Lbl_LCD_Timeunit.Text = "毫秒"

                ' The language group box and the language label inside it get the same caption.
                FRM_Preferences.Group_Glob_language.Text = "语言"

                FRM_Preferences.Group_Averaging.Text = "平均"
                FRM_Preferences.Lbl_Average.Text = "平均值取样数"

                FRM_Preferences.Lbl_Glob_language_Glob_language.Text = "语言"

                FRM_Preferences.BTN_set_OK.Text = "确定"
                FRM_Preferences.BTN_Set_Cancel.Text = "取消"
                ' Radio captions put "unit:" before the unit name; the dBm one is written with a
                ' capital M.
                FRM_Preferences.Pref_Radio_unit_dBm.Text = "单位:dBM"
                FRM_Preferences.Pref_Radio_unit_W.Text = "单位:W"

            End If

            '**************************************************************************************************************************
            ' Message and Error
            If (Frame = "ALL") Or (Frame = "MSG") Then
                ' Chinese font for the dialog, so error texts from ERROR_Messages show in that
                ' font.
                FRM_Dialog.Font = CN_Font_grp
                FRM_About.LabelVersion.Text = "版本"
                FRM_About.LabelCopyright.Text = " 版权"
                FRM_About.Text = "OPM150"
            End If
        End If
    End Sub
    '********************************************************************************************************************error messages
    Public Sub ERROR_Messages(ByVal Glob_language As String, ByVal ERROR_Code As Integer)

        ' Starts empty so a code or language with no text shows a blank dialog instead of a null
        ' value.
        Dim ERROR_text As String = ""

        If Glob_language = "DE" Then

            ' Codes 1 and 2 are file errors, 3 and 6 detector removal and connection, 4 a limit on
            ' filter curves, 5 a sampling rate too high for the computer, 7 to 10 wavelength range
            ' adjustments, 11 overload on the detector and 12 too little USB power.
            Select Case ERROR_Code
                Case 1
                    ERROR_text = "Die Datei konnte nicht gespeichert werden. Bitte überprüfen Sie das Laufwerk!"
                Case 2
                    ERROR_text = "Die Datei liegt in einem falschen Format vor oder ist beschädigt!"
                Case 3
                    ERROR_text = "Der Detektor wurde entfernt. Bitte Verbinden Sie das Gerät mit einem Detektor!"
                Case 4
                    ERROR_text = "Die Maximale Menge von 5 Filterkurven wurde überschritten. Bitte löschen Sie vorher eine Kurve und versuchen Sie es erneut."
                Case 5
                    ERROR_text = "Dieses System ist zu langsam für die gewählte Abtastrate. Bitte reduzieren Sie diesen Wert."
                Case 6
                    ERROR_text = "Ein Detektor wurde an das Gerät angeschlossen. Bitte prüfen Sie die ausgewählte Wellenlänge!"
                Case 7
                    ' Codes 7 and 8 differ only in which end of the wavelength range was cut to
                    ' the range shared by filter and detector.
                    ERROR_text = "Der Wellenlängenbereich des Filters und des Detektors stimmen nicht überein. Der verwendbare Wellenlängenbereich wurde auf den gemeinsamen Bereich nach oben geändert!"
                Case 8
                    ERROR_text = "Der Wellenlängenbereich des Filters und des Detektors stimmen nicht überein. Der verwendbare Wellenlängenbereich wurde auf den gemeinsamen Bereich nach unten geändert!"
                Case 9
                    ' Codes 9 and 10 report that a wavelength below or above the allowed range was
                    ' corrected automatically.
                    ERROR_text = "Der zulässige Wellenlängenbereich wurde unterschritten. Der Wert wurde automatisch angepasst!"
                Case 10
                    ERROR_text = "Der zulässige Wellenlängenbereich wurde überschritten. Der Wert wurde automatisch angepasst!"
                Case 11
                    ERROR_text = "Die Leistung auf dem Detektor ist zu hoch. Der lineare Messbereich wird überschritten. Bitte verwenden Sie einen Filter!"
                Case 12
                    ERROR_text = "Dem USB Anschluß dieses Computers kann nicht genügend Leistung für den OPM150 entnommen werden. Bitte verwenden Sie keine USB Hubs ohne externe Spannungsversorgung!"
            End Select
        End If

        If Glob_language = "EN" Then

            ' English texts for the same twelve codes, in the same meaning order as the German
            ' ones.
            Select Case ERROR_Code
                Case 1
                    ERROR_text = "The file could not be saved. Please check the drive!"
                Case 2
                    ERROR_text = "The file has the wrong format or is damaged!"
                Case 3
                    ERROR_text = "The detector is disconnected. Please connect a detector to the device!"
                Case 4
                    ERROR_text = "The maximum of 5 filter curves has been exceeded. Please delete one curve and try again."
                Case 5
                    ERROR_text = "This computer is too slow for the chosen sampling rate. Please decrease this value."
                Case 6
                    ERROR_text = "A detector was connected to the device. Please check the wavelength!"
                Case 7
                    ERROR_text = "The wavelength range of the selected filter and the detector do not fit. The lower end of the wavelength range has been truncated to fit the shared area!"
                Case 8
                    ERROR_text = "The wavelength range of the selected filter and the detector do not fit. The upper end of the wavelength range has been truncated to fit the shared area"
                Case 9
                    ERROR_text = "The allowed wavelength chosen was too low. The value was set automaticaly!"
                Case 10
                    ERROR_text = "The allowed wavelength range was exceeded. The value was set automaticaly!"
                Case 11
                    ERROR_text = "The Power an on the detector is to high. The linear range of the dectect was droped out. Please use a filter!"
                Case 12
                    ERROR_text = "The USB port of this computer could not provide the OPM150 with enough power. Please do not use passive or unpowered USB Hubs!"
            End Select

        End If

        If Glob_language = "CN" Then

            ' Chinese texts for the same twelve codes; with the CN branch of Glob_language_change
            ' they appear in the Chinese dialog font.
            Select Case ERROR_Code
                Case 1
                    ERROR_text = "文件无法保存, 请检查驱动器!"
                Case 2
                    ERROR_text = "文件格式不对或者文件已损坏!"
                Case 3
                    ERROR_text = "检测不到探测器, 请确认探测器已连接!"
                Case 4
                    ERROR_text = "最多只能选择5种滤光片, 请删除其中一种并重试."
                Case 5
                    ERROR_text = "采样率设置过高, 请重新设置采用率."
                Case 6
                    ERROR_text = "探测器已连接, 请检测波长!"
                Case 7
                    ERROR_text = "所选滤光片校准波长范围与探测器校准波长范围不匹配, 短波部分已被略去."
                Case 8
                    ERROR_text = "所选滤光片校准波长范围与探测器校准波长范围不匹配, 长波部分已被略去."
                Case 9
                    ERROR_text = "所选波长过小, 波长已被自动设置."
                Case 10
                    ERROR_text = "所选波长过大, 波长已被自动设置."
                Case 11
                    ERROR_text = "功率超出测量范围, 请选用衰减片."
                Case 12
                    ERROR_text = "USB 接口供电不足,请注意应选用主动式USB接口,被动式或未供电的USB接口无法使OPM150工作!"
            End Select

        End If

        'Glob_language change for the Dialog Screen

        FRM_Dialog.DLG_txt.Text = (ERROR_text) 'this command copys the string of the variable ERROR_text to the textbox DLG_txt

        ' Show does not wait for the dialog to close, so the next line runs at once and the main
        ' form is disabled while the dialog is open.
        FRM_Dialog.Show() 'and shows the selected error text
        ' Nothing in this module enables FRM_Main again; that has to happen elsewhere, for example
        ' when the dialog closes, or the main window stays blocked.
        FRM_Main.Enabled = False

    End Sub
    '******************************************************************************************************************************
    Public Function Context_menue_fill(ByVal Glob_language As String, ByVal menupoint As Integer, ByVal menusub As Integer) As String
        'Glob_language depending Context_menue_fill
        Dim context_menue_text As String = ""
        ' Returns one context-menu string for the graph: menupoint 1 to 11 picks the entry,
        ' menusub 1 or 2 returns its internal key and menusub 3 returns the caption shown to the
        ' user. Keys are the same in all three languages, so callers can match items by key
        ' whatever the language; for example ("DE", 4, 1) gives "save_as" and ("DE", 4, 3) gives
        ' "Bild speichern als...". Any menupoint, menusub or language outside these values returns
        ' an empty string.
        If Glob_language = "EN" Then
            ' Each menupoint runs separate If tests instead of ElseIf; since menusub holds one
            ' value, at most one of them matches.
            If menupoint = 1 Then
                ' menusub 1 and 2 always return the same key for each entry, so either can be used
                ' to look up the key.
                If menusub = 1 Then context_menue_text = "Copy"
                If menusub = 2 Then context_menue_text = "Copy"
                If menusub = 3 Then context_menue_text = "Copy"
            End If
            ' Entries 2 to 4 cover page setup, printing and saving the graph image.
            If menupoint = 2 Then
                If menusub = 1 Then context_menue_text = "page_setup"
                If menusub = 2 Then context_menue_text = "page_setup"
                If menusub = 3 Then context_menue_text = "Page Setup"
            End If
            If menupoint = 3 Then
                If menusub = 1 Then context_menue_text = "print"
                If menusub = 2 Then context_menue_text = "print"
                If menusub = 3 Then context_menue_text = "Print..."
            End If
            If menupoint = 4 Then
                If menusub = 1 Then context_menue_text = "save_as"
                If menusub = 2 Then context_menue_text = "save_as"
                If menusub = 3 Then context_menue_text = "Save Image As..."
            End If
            ' Entries 5 to 8 cover resetting the scale, showing point values and undoing zoom or
            ' pan steps.
            If menupoint = 5 Then
                If menusub = 1 Then context_menue_text = "set_default"
                If menusub = 2 Then context_menue_text = "set_default"
                If menusub = 3 Then context_menue_text = "Set Scale to Default"
            End If
            If menupoint = 6 Then
                If menusub = 1 Then context_menue_text = "show_val"
                If menusub = 2 Then context_menue_text = "show_val"
                If menusub = 3 Then context_menue_text = "Show Point Values"
            End If
            If menupoint = 7 Then
                If menusub = 1 Then context_menue_text = "undo_all"
                If menusub = 2 Then context_menue_text = "undo_all"
                If menusub = 3 Then context_menue_text = "Undo all Zoom/Pan"
            End If
            If menupoint = 8 Then
                If menusub = 1 Then context_menue_text = "unzoom"
                If menusub = 2 Then context_menue_text = "unzoom"
                If menusub = 3 Then context_menue_text = "Un-zoom"
            End If
            ' Entries 9 to 11 cover the Y-axis scale choices: automatic, manual and starting at
            ' zero.
            If menupoint = 9 Then
                If menusub = 1 Then context_menue_text = "Autoscale"
                If menusub = 2 Then context_menue_text = "Autoscale"
                If menusub = 3 Then context_menue_text = "Y-Axis Autoscale"
            End If
            If menupoint = 10 Then
                If menusub = 1 Then context_menue_text = "Manuscale"
                If menusub = 2 Then context_menue_text = "Manuscale"
                If menusub = 3 Then context_menue_text = "Y-Axis manuell scale"
            End If
            If menupoint = 11 Then
                If menusub = 1 Then context_menue_text = "Glob_begin_zero"
                If menusub = 2 Then context_menue_text = "Glob_begin_zero"
                If menusub = 3 Then context_menue_text = "Y-Axis starts at zero"
            End If
        End If
        ' German captions for the same eleven entries; the keys for menusub 1 and 2 are the same
        ' as in the English block.
        If Glob_language = "DE" Then
            If menupoint = 1 Then
                If menusub = 1 Then context_menue_text = "Copy"
                If menusub = 2 Then context_menue_text = "Copy"
                If menusub = 3 Then context_menue_text = "Kopieren"
            End If
            If menupoint = 2 Then
                If menusub = 1 Then context_menue_text = "page_setup"
                If menusub = 2 Then context_menue_text = "page_setup"
                If menusub = 3 Then context_menue_text = "Seite einrichten..."
            End If
            If menupoint = 3 Then
                If menusub = 1 Then context_menue_text = "print"
                If menusub = 2 Then context_menue_text = "print"
                If menusub = 3 Then context_menue_text = "Drucken..."
            End If
            If menupoint = 4 Then
                If menusub = 1 Then context_menue_text = "save_as"
                If menusub = 2 Then context_menue_text = "save_as"
                If menusub = 3 Then context_menue_text = "Bild speichern als..."
            End If
            If menupoint = 5 Then
                If menusub = 1 Then context_menue_text = "set_default"
                If menusub = 2 Then context_menue_text = "set_default"
                If menusub = 3 Then context_menue_text = "Maßstab auf Standardwert setzen"
            End If
            If menupoint = 6 Then
                If menusub = 1 Then context_menue_text = "show_val"
                If menusub = 2 Then context_menue_text = "show_val"
                If menusub = 3 Then context_menue_text = "Punktwerte anzeigen"
            End If
            If menupoint = 7 Then
                If menusub = 1 Then context_menue_text = "undo_all"
                If menusub = 2 Then context_menue_text = "undo_all"
                If menusub = 3 Then context_menue_text = "Alle Zoom-/Schwenkaktionen Rückgängig"
            End If
            If menupoint = 8 Then
                If menusub = 1 Then context_menue_text = "unzoom"
                If menusub = 2 Then context_menue_text = "unzoom"
                If menusub = 3 Then context_menue_text = "Letzte Zoomaktion Rückgängig"
            End If
            If menupoint = 9 Then
                If menusub = 1 Then context_menue_text = "Autoscale"
                If menusub = 2 Then context_menue_text = "Autoscale"
                If menusub = 3 Then context_menue_text = "Automatische Skalierung der Y-Achse"
            End If
            If menupoint = 10 Then
                If menusub = 1 Then context_menue_text = "Manuscale"
                If menusub = 2 Then context_menue_text = "Manuscale"
                If menusub = 3 Then context_menue_text = "Manuelle Skaliereung der Y-Achse"
            End If
            If menupoint = 11 Then
                If menusub = 1 Then context_menue_text = "Glob_begin_zero"
                If menusub = 2 Then context_menue_text = "Glob_begin_zero"
                If menusub = 3 Then context_menue_text = "Beginn der Y-Achsen bei Null"

            End If
        End If

        ' Chinese captions; the keys stay English so code matching keys works unchanged.
        If Glob_language = "CN" Then

            If menupoint = 1 Then
                If menusub = 1 Then context_menue_text = "Copy"
                If menusub = 2 Then context_menue_text = "Copy"
                If menusub = 3 Then context_menue_text = "复制"
            End If
            If menupoint = 2 Then
                If menusub = 1 Then context_menue_text = "page_setup"
                If menusub = 2 Then context_menue_text = "page_setup"
                If menusub = 3 Then context_menue_text = "页面设置"
            End If
            If menupoint = 3 Then
                If menusub = 1 Then context_menue_text = "print"
                If menusub = 2 Then context_menue_text = "print"
                If menusub = 3 Then context_menue_text = "打印"
            End If
            If menupoint = 4 Then
                If menusub = 1 Then context_menue_text = "save_as"
                If menusub = 2 Then context_menue_text = "save_as"
                If menusub = 3 Then context_menue_text = "图片另存为"
            End If
            If menupoint = 5 Then
                If menusub = 1 Then context_menue_text = "set_default"
                If menusub = 2 Then context_menue_text = "set_default"
                If menusub = 3 Then context_menue_text = "恢复默认设置"
            End If
            If menupoint = 6 Then
                If menusub = 1 Then context_menue_text = "show_val"
                If menusub = 2 Then context_menue_text = "show_val"
                If menusub = 3 Then context_menue_text = "显示数值"
            End If
            If menupoint = 7 Then
                If menusub = 1 Then context_menue_text = "undo_all"
                If menusub = 2 Then context_menue_text = "undo_all"
                If menusub = 3 Then context_menue_text = "撤消缩放/平移"
            End If
            If menupoint = 8 Then
                If menusub = 1 Then context_menue_text = "unzoom"
                If menusub = 2 Then context_menue_text = "unzoom"
                If menusub = 3 Then context_menue_text = "恢复缩放"
            End If
            If menupoint = 9 Then
                If menusub = 1 Then context_menue_text = "Autoscale"
                If menusub = 2 Then context_menue_text = "Autoscale"
                If menusub = 3 Then context_menue_text = "Y轴自动设置"
            End If
            If menupoint = 10 Then
                If menusub = 1 Then context_menue_text = "Manuscale"
                If menusub = 2 Then context_menue_text = "Manuscale"
                If menusub = 3 Then context_menue_text = "Y轴手动设置"
            End If
            If menupoint = 11 Then
                If menusub = 1 Then context_menue_text = "Glob_begin_zero"
                If menusub = 2 Then context_menue_text = "Glob_begin_zero"
                If menusub = 3 Then context_menue_text = "Y轴置零"
            End If
        End If
        ' Empty when no language or menu point matched.
        Return context_menue_text
    End Function

    ''' <summary>
    ''' Builds the middle part of the text shown for a graph point: text1 is placed inside a
    ''' language-specific phrase whose end is the label for the point number, so the number is meant
    ''' to follow directly. In English, text1 "1.5 mW" gives " is 1.5 mW at Point No. ". An unknown
    ''' language gives an empty string and text1 is dropped.
    ''' </summary>
    Public Function graph_pointevent(ByVal Glob_language As String, ByVal text1 As String) As String
        Dim context_menue As String = ""

        If Glob_language = "DE" Then
            ' The German phrase begins with a space so it can be joined after a preceding name
            ' without extra spacing.
            context_menue = " beträgt " + text1 + " bei Meßpunkt Nr. "

        End If
        If Glob_language = "EN" Then

            context_menue = " is " + text1 + " at Point No. "

        End If
        If Glob_language = "CN" Then

            ' The Chinese phrase has a different word order and adds a channel word in front of
            ' text1; it also starts and ends with a space.
            context_menue = " 通道 " + text1 + " 点值为 "

        End If
        Return context_menue

    End Function
    '*********************************************************************************************************************CONStatus

    Public Function CON_Status(ByVal Glob_language As String, ByVal Message As Integer) As String
        ' Stays empty for an unknown code or language; the font is still applied whenever the
        ' language is known.
        Dim CON_Status_Message As String = "" ' This is the variable that will hold the value to return ot the colling formula.

        If Glob_language = "DE" Then
            ' Side effect on each call: the graph's context menu gets the European font, so a
            ' status update also keeps the menu font in step with the language.
            FRM_Main.zg1.ContextMenuStrip.Font = EU_Font_grp
            Select Case Message
                Case 0
                    CON_Status_Message = "OPM 150 nicht verbunden"
                Case 1
                    CON_Status_Message = "SetBaudRate Fehlgeschlagen"
                Case 2
                    CON_Status_Message = "SetDataCharacteristics Fehlgeschlagen"
                Case 3
                    CON_Status_Message = "SetFlowControl Fehlgeschlagen"
                ' Codes 3, 4 and 5 give the same flow-control text, so the caller cannot tell
                ' these three apart from the returned string.
                Case 4
                    CON_Status_Message = "SetFlowControl Fehlgeschlagen"
                Case 5
                    CON_Status_Message = "SetFlowControl Fehlgeschlagen"
                Case 6
                    CON_Status_Message = "OPM150 Verbunden"
                Case 7
                    CON_Status_Message = "Verbindungstest Fehlgeschlagen"
                Case 8
                    ' Code 8 reads as a general communication error in German, while the English
                    ' text for the same code names a failed write.
                    CON_Status_Message = "Kommunikationsfehler"


            End Select

        End If

        If Glob_language = "EN" Then
            FRM_Main.zg1.ContextMenuStrip.Font = EU_Font_grp
            Select Case Message
                Case 0
                    CON_Status_Message = "OPM 150 not Connected"
                Case 1
                    CON_Status_Message = "SetBaudRate Failed"
                Case 2
                    CON_Status_Message = "SetDataCharacteristics Failed"
                Case 3
                    CON_Status_Message = "SetFlowControl Failed"
                Case 4
                    CON_Status_Message = "SetFlowControl Failed"
                Case 5
                    CON_Status_Message = "SetFlowControl Failed"
                Case 6
                    CON_Status_Message = "OPM150 connected"
                Case 7
                    CON_Status_Message = "Test Failed"
                Case 8
                    CON_Status_Message = "Write Failed"


            End Select
        End If

        If Glob_language = "CN" Then

            ' The Chinese branch applies the larger CN font to the graph's context menu before
            ' choosing the text.
            FRM_Main.zg1.ContextMenuStrip.Font = CN_Font_grp

            Select Case Message
                Case 0
                    CON_Status_Message = "OPM150 未连接"
                Case 1
                    CON_Status_Message = "波特率设置失败"
                Case 2
                    CON_Status_Message = "数据格式设置失败"
                Case 3
                    CON_Status_Message = "流量控制设置失败"
                Case 4
                    CON_Status_Message = "流量控制设置失败"
                Case 5
                    CON_Status_Message = "流量控制设置失败"
                Case 6
                    CON_Status_Message = "OPM150 已连接"
                Case 7
                    CON_Status_Message = "测试失败"
                Case 8
                    CON_Status_Message = "写入失败"
            End Select
        End If
        ' Returned to the caller; this function does not display the text itself.
        Return CON_Status_Message

    End Function
    '*********************************************************************************************************************************
    Public Function disclaimer(ByVal Glob_language As String) As String
        Dim disclaimer_text As String = ""

        If Glob_language = "DE" Then
            disclaimer_text = "Dieses Programm ist eine Anwedungssoftware für den OPM150. Dieses Programm ist ausschließlich für die Einbindung des OPM in eigene Projekte. Eine weiterführende Verwendung ist unzulässig! Bei Fragen oder Bugs wenden Sie sich bitte an Dortetor Engineering. Die Verwendung dieses Programms geschieht auf eigene Gefahr. Für Schäden, die durch die Verwendung dieses Programms entstanden sind, wird nicht gehaftet!"
        End If
        If Glob_language = "EN" Then
            disclaimer_text = "This program is a utility software for a OPM150. It is exclusively for the usage in own projects.  Any other purposes are not suitable!  If you have any questions or Bugs please contact Dortetor Engineering. The use of this program is at your own risk."
        End If
        If Glob_language = "CN" Then
            disclaimer_text = "本程序只为OPM150开发并使用, 不得用于其它用途! 对于此软件的应用或使用中的问题请与Dortetor Engineering联系. 用户必须自行担负所有可能因使用本程序而发生的风险！"
        End If
        ' Only one of the three If tests can match a given code, so the returned text belongs to
        ' that one language.
        Return disclaimer_text

    End Function
End Module
