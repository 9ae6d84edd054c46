''' <summary>
''' Sets the visible text and fonts of the program's forms for one of three language codes, "DE",
''' "EN" or "CN", and returns translated strings for error dialogs, the graph's context menu, point
''' read-outs, connection status and the disclaimer. Every routine tests the language code in
''' separate If blocks, so an unrecognized code changes nothing and yields an empty string.
''' language_change takes a second selector so one form can be relabelled on its own, while "ALL"
''' walks the main, about, info, scale, preferences and dialog sections in that fixed order. The
''' module-level fonts are built once and shared by reference with every control they are assigned
''' to. ERROR_Messages is the only routine that also shows a form and disables the main window.
''' </summary>
Module MOD_Language

    'used fonts
    Dim EU_Font_grp As New Drawing.Font("Tahoma", 8, FontStyle.Regular)
    ''' <summary>
    ''' The same family as a plain name, because the graph's FontSpec.Family takes a family-name
    ''' string rather than a Font object. Keep it matching the family used in EU_Font_grp, or graph
    ''' titles and menus will show different typefaces.
    ''' </summary>
    Dim EU_Font As String = "Tahoma"

    ''' <summary>
    ''' Family name for Chinese text on the graph titles, paired with CN_Font_grp below in the same
    ''' way as the Latin pair above.
    ''' </summary>
    Dim CN_Font As String = "KaiTi_GB2312"
    ''' <summary>
    ''' Chinese-script font for controls. It is one point larger than the Latin one (10 vs 8),
    ''' presumably for legibility of the glyphs; both sizes are fixed here and nowhere else in this
    ''' module.
    ''' </summary>
    Dim CN_Font_grp As New Drawing.Font("KaiTi_GB2312", 10, FontStyle.Regular)

    ''' <summary>
    ''' Relabels controls for the given language, limited to the section(s) named by Frame: "MAIN",
    ''' "ABOUT", "INFO", "MSCALE", "PREF", "MSG" or "ALL". Any other Frame or language leaves every
    ''' control untouched without an error. Each language block is a full copy of the same
    ''' assignments, so a control added to one block must be added to all three or it will keep the
    ''' previous language's text after a switch.
    ''' </summary>
    Public Sub language_change(ByVal language As String, ByVal Frame As String)

        'The parameter "Frame" is neccessary to change language of special windows only
        ' "ALL" for global change
        'Global change of all Windows not possible because the windows are not loaded and so sometimes the code breaks

        'change for each new language create a new IF loop

        'change the display language for each control on the GUI

        'for german language
        If language = "DE" Then

            ' Main-form section: fonts first, then menu, toolstrip, status strip and graph
            ' captions. With Frame "ALL" this runs before the other sections.
            If Frame = "ALL" Or Frame = "MAIN" Then

                'all menuestrips und toolstrips
                For Each c As Control In FRM_Main.Controls
                    ' Controls enumerates only the direct children of the main form, so strips
                    ' placed inside a panel or container are not reached. A MenuStrip is also a
                    ' ToolStrip, so it matches both tests and receives the same font twice, which
                    ' is harmless.
                    If TypeOf c Is MenuStrip Then CType(c, MenuStrip).Font = EU_Font_grp
                    If TypeOf c Is ToolStrip Then CType(c, ToolStrip).Font = EU_Font_grp
                Next
                'grafenbeschriftung
                FRM_Main.zg1.GraphPane.Title.FontSpec.Family = EU_Font
                ' Graph titles take a family name only; size and style stay whatever the graph
                ' pane already has.
                FRM_Main.zg1.GraphPane.XAxis.Title.FontSpec.Family = EU_Font
                FRM_Main.zg1.GraphPane.YAxis.Title.FontSpec.Family = EU_Font

                'toolstrip
                FRM_Main.LoggerModeToolStripButton.Font = EU_Font_grp

                'main menue
                FRM_Main.DateiToolStripMenuItem.Text = "&Datei"
                ' The ampersand marks the following letter as the Alt access key and is not
                ' displayed; a literal ampersand would need "&&". Two items in the same menu
                ' should not share a marked letter.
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
                FRM_Main.EinzelsequenzToolStripMenuItem.Text = "Start &Logger Modus"
                FRM_Main.ScrollModeToolStripMenuItem.Text = "Start Scroll Mo&dus"
                FRM_Main.WiederholungToolStripMenuItem.Text = "Start &Repeat Modus"
                FRM_Main.StopToolStripMenuItem.Text = "&Stop"
                FRM_Main.LöschenToolStripMenuItem.Text = "Lösche&n"
                FRM_Main.VerstärkungToolStripMenuItem.Text = "&Verstärkung"
                ' The five gain items map to fixed factors x1 through x10,000; the dot in "1.000"
                ' is the German thousands separator and is reused as is in the English block.
                FRM_Main.Stufe1ToolStripMenuItem.Text = "Verstärkung x1"
                FRM_Main.Stufe2ToolStripMenuItem.Text = "Verstärkung x10"
                FRM_Main.Stufe3ToolStripMenuItem.Text = "Verstärkung x100"
                FRM_Main.Stufe4ToolStripMenuItem.Text = "Verstärkung x1.000"
                FRM_Main.Stufe5ToolStripMenuItem.Text = "Verstärkung x10.000"
                FRM_Main.AutogainToolStripMenuItem.Text = "&Auto"
                FRM_Main.FilterToolStripMenuItem.Text = "&Filter"
                FRM_Main.LoadFilterToolStripMenuItem.Text = "F&ilter Laden"
                FRM_Main.DeleteFilterToolStripMenuItem.Text = "Fi&lter Löschen"
                FRM_Main.NoFilterToolStripMenuItem.Text = "Kein Filter"
                FRM_Main.HilfeToolStripMenuItem.Text = "&Hilfe"
                FRM_Main.InhaltToolStripMenuItem.Text = "I&nhalt"
                FRM_Main.IndexToolStripMenuItem.Text = "&Index"
                FRM_Main.SuchenToolStripMenuItem.Text = "&Suchen"
                FRM_Main.InfoToolStripMenuItem.Text = "Inf&o..."
                ' Separate item from InfoToolStripMenuItem above; both get captions in every
                ' language block.
                FRM_Main.TZAInfoToolStripMenuItem1.Text = "OPM Info"

                'toolstrip
                FRM_Main.WavelengthToolStripLabel.Text = "Wellenlänge:"
                ' Toolstrip buttons mirror the menu items and carry their own captions, so
                ' renaming a menu entry does not rename its button.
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

                'statusstrip
                FRM_Main.FilterToolStripStatusLabel.Text = "Filter: -"
                ' Status label is set to its bare prefix here; any value shown after it must be
                ' written elsewhere and would be overwritten by a later call to this routine.
                FRM_Main.GainToolStripStatusLabel.Text = "Verstärkung ="
                FRM_Main.SamplingPeriodUnitToolStripLabel.Text = "ms"
                FRM_Main.WavelengthUnitToolStripLabel.Text = "nm"

                'graph
                FRM_Main.zg1.GraphPane.Title.Text = "OPM150"
                ' The Y-axis caption keeps its trailing slash and spaces exactly as written in all
                ' three languages.
                FRM_Main.zg1.GraphPane.XAxis.Title.Text = "Punkte"
                FRM_Main.zg1.GraphPane.YAxis.Title.Text = "Leistung /   "
                ' Caption for the sampling-period field, set inside the main section even though
                ' it sits after the graph titles.
                FRM_Main.SamplingPeriodToolStripLabel.Text = "Wiederholrate:"

            End If

            'about form
            If Frame = "ALL" Or Frame = "ABOUT" Then
                ' With Frame "ALL", the title set here is later replaced by the "MSG" section
                ' below, which also writes FRM_About.Text; only Frame "ABOUT" alone leaves this
                ' caption visible.
                FRM_About.Font = EU_Font_grp
                FRM_About.Text = "Über das Programm"
            End If

            'info form
            If Frame = "ALL" Or Frame = "INFO" Then
                ' Info dialog: field labels only. The serial number, date and detector values
                ' themselves are not touched here.
                FRM_Info.Font = EU_Font_grp
                FRM_Info.Text = "OPM 150 -Info-"
                FRM_Info.Lbl_Device.Text = "Gerät:"
                FRM_Info.Lbl_Serial.Text = "Serien Nr.:"
                FRM_Info.Lbl_DoM.Text = "Herstellungsdatum:"
                FRM_Info.LbL_Det.Text = "Detektor:"
                FRM_Info.Btn_OK.Text = "Fertig"
            End If

            'message scaling
            If Frame = "ALL" Or Frame = "MSCALE" Then
                ' Y-axis scaling dialog. Its unit list depends on the current unit mode of the
                ' main form, so this section must be re-run after that mode changes.
                FRM_MScale.Font = EU_Font_grp
                FRM_MScale.Text = "Y - Achse"
                FRM_MScale.Lbl_Min.Text = "Min"
                FRM_MScale.Lbl_Max.Text = "Max"

                ' Units = 0 selects the three power units (nano-, micro-, milliwatt, in that
                ' order, so index 0 is the smallest); any other value leaves only "dBm". Code that
                ' maps the selected index back to a unit depends on this order, which is kept the
                ' same in all three languages.
                If FRM_Main.Units = 0 Then
                    ' Clearing before adding stops repeated calls from piling up duplicate
                    ' entries. Clearing also drops the current selection, so the dialog has to
                    ' reselect an item after each relabel.
                    FRM_MScale.Combo_MScale.Items.Clear()
                    FRM_MScale.Combo_MScale.Items.Add("nW")
                    FRM_MScale.Combo_MScale.Items.Add("µW")
                    FRM_MScale.Combo_MScale.Items.Add("mW")
                Else
                    FRM_MScale.Combo_MScale.Items.Clear()
                    FRM_MScale.Combo_MScale.Items.Add("dBm")
                End If

                ' The OK button text differs by language ("Fertig" here, "OK" in English), so
                ' layout must fit the longest of the three.
                FRM_MScale.Btn_OK.Text = "Fertig"
            End If

            'Preferences
            If Frame = "ALL" Or Frame = "PREF" Then
                ' Preferences form: group boxes, their labels, buttons and the two unit radio
                ' buttons. Only captions change; checked states and entered values stay.
                FRM_Preferences.Font = EU_Font_grp
                FRM_Preferences.Text = "Einstellungen"
                FRM_Preferences.Group_YAxis.Text = "Y-Achse"
                FRM_Preferences.CHK_set_beginzero.Text = "Beginne immer bei Null"
                FRM_Preferences.Group_XAxis.Text = "Graph (X-Achse)"
                FRM_Preferences.Lbl_XAxis_Graphwidth.Text = "Graphenbreite (Repeat- und Scrollmodus)"
                FRM_Preferences.Lbl_XAxis_Samplerate.Text = "Wiederholrate"
                FRM_Preferences.Lbl_XAxis_Timeunit.Text = "ms"
                FRM_Preferences.Group_LCDdisplay.Text = "Digitalanzeige"
                FRM_Preferences.Lbl_LCD_samplerate.Text = "Wiederholrate"
                FRM_Preferences.Lbl_LCD_Timeunit.Text = "ms"
                FRM_Preferences.Group_Language.Text = "Sprache"
                FRM_Preferences.Lbl_Language_Language.Text = "Sprache"
                FRM_Preferences.Group_Averaging.Text = "Mittelwertbildung"
                FRM_Preferences.Lbl_Average.Text = "Anzahl der Messwerte über die gemittelt werden soll"
                FRM_Preferences.BTN_set_OK.Text = "OK"
                FRM_Preferences.BTN_Set_Cancel.Text = "Abbruch"
                ' Captions only; which radio button is checked is decided elsewhere and is not
                ' affected by the language switch.
                FRM_Preferences.Pref_Radio_unit_dBm.Text = "Einheiten in dBm"
                FRM_Preferences.Pref_Radio_unit_W.Text = "Einheiten in W"
            End If

            'all forms
            If Frame = "ALL" Or Frame = "MSG" Then
                FRM_Dialog.Font = EU_Font_grp
                FRM_About.LabelVersion.Text = "Version"
                FRM_About.LabelCopyright.Text = "Copyright"
                FRM_About.Text = "OPM150"
            End If

            'end of german language
        End If

        'english language
        If language = "EN" Then

            ' English main-form section; same controls and order as the German block, differing
            ' only in strings.
            If Frame = "ALL" Or Frame = "MAIN" Then

                'all menuestrips und toolstrips
                For Each c As Control In FRM_Main.Controls
                    ' Same direct-children walk as in the German block; English reuses the Latin
                    ' font.
                    If TypeOf c Is MenuStrip Then CType(c, MenuStrip).Font = EU_Font_grp
                    If TypeOf c Is ToolStrip Then CType(c, ToolStrip).Font = EU_Font_grp
                Next
                'grafenbeschriftung
                FRM_Main.zg1.GraphPane.Title.FontSpec.Family = EU_Font
                FRM_Main.zg1.GraphPane.XAxis.Title.FontSpec.Family = EU_Font
                FRM_Main.zg1.GraphPane.YAxis.Title.FontSpec.Family = EU_Font

                'toolstrip
                FRM_Main.LoggerModeToolStripButton.Font = EU_Font_grp

                'main menue
                FRM_Main.DateiToolStripMenuItem.Text = "&File"
                ' Access keys move in this block, for example Open uses "O" here where the German
                ' block marks "f".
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
                FRM_Main.EinzelsequenzToolStripMenuItem.Text = "Start &logger Mode"
                FRM_Main.ScrollModeToolStripMenuItem.Text = "Start scroll Mo&de"
                FRM_Main.WiederholungToolStripMenuItem.Text = "Start &repeat Mode"
                FRM_Main.StopToolStripMenuItem.Text = "&Stop"
                FRM_Main.LöschenToolStripMenuItem.Text = "&Clear Graph"
                FRM_Main.VerstärkungToolStripMenuItem.Text = "&Gain"
                FRM_Main.Stufe1ToolStripMenuItem.Text = "Gain x1"
                FRM_Main.Stufe2ToolStripMenuItem.Text = "Gain x10"
                FRM_Main.Stufe3ToolStripMenuItem.Text = "Gain x100"
                FRM_Main.Stufe4ToolStripMenuItem.Text = "Gain x1.000"
                FRM_Main.Stufe5ToolStripMenuItem.Text = "Gain x10.000"
                FRM_Main.AutogainToolStripMenuItem.Text = "&Auto Gain"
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

                'toolstrip
                FRM_Main.WavelengthToolStripLabel.Text = "Wavelength:"
                ' The Open button's access key differs from the Open menu item's ("p" vs "O"),
                ' which keeps Alt+O for the menu item.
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

                'statusstrip
                FRM_Main.FilterToolStripStatusLabel.Text = "Filter: -"
                FRM_Main.GainToolStripStatusLabel.Text = "Gain ="
                FRM_Main.SamplingPeriodUnitToolStripLabel.Text = "ms"
                FRM_Main.WavelengthUnitToolStripLabel.Text = "nm"

                'graph
                FRM_Main.zg1.GraphPane.Title.Text = "OPM150"
                FRM_Main.zg1.GraphPane.XAxis.Title.Text = "Points"
                FRM_Main.zg1.GraphPane.YAxis.Title.Text = "Power /   "
                FRM_Main.SamplingPeriodToolStripLabel.Text = "Sampling period:"

            End If

            'about form
            If Frame = "ALL" Or Frame = "ABOUT" Then
                FRM_About.Font = EU_Font_grp
                FRM_About.Text = "About"
            End If

            'info form
            If Frame = "ALL" Or Frame = "INFO" Then
                FRM_Info.Font = EU_Font_grp
                FRM_Info.Text = "OPM 150 -Info-"
                FRM_Info.Lbl_Device.Text = "Device:"
                FRM_Info.Lbl_Serial.Text = "Serial No.:"
                FRM_Info.Lbl_DoM.Text = "Date of manufacture:"
                FRM_Info.LbL_Det.Text = "Detector:"
                FRM_Info.Btn_OK.Text = "OK"
            End If

            'message scaling
            If Frame = "ALL" Or Frame = "MSCALE" Then
                FRM_MScale.Font = EU_Font_grp
                FRM_MScale.Text = "Y - Axis"
                FRM_MScale.Lbl_Min.Text = "Min"
                FRM_MScale.Lbl_Max.Text = "Max"

                ' Same unit-list rule as in the German block: 0 gives three watt units, anything
                ' else gives dBm only.
                If FRM_Main.Units = 0 Then
                    FRM_MScale.Combo_MScale.Items.Clear()
                    FRM_MScale.Combo_MScale.Items.Add("nW")
                    FRM_MScale.Combo_MScale.Items.Add("µW")
                    FRM_MScale.Combo_MScale.Items.Add("mW")
                Else
                    FRM_MScale.Combo_MScale.Items.Clear()
                    FRM_MScale.Combo_MScale.Items.Add("dBm")
                End If

                FRM_MScale.Btn_OK.Text = "OK"
            End If

            'Preferences
            If Frame = "ALL" Or Frame = "PREF" Then
                FRM_Preferences.Font = EU_Font_grp
                FRM_Preferences.Text = "Preferences"
                FRM_Preferences.Group_YAxis.Text = "Y-Axis"
                FRM_Preferences.CHK_set_beginzero.Text = "Start at zero"
                FRM_Preferences.Group_XAxis.Text = "Graph (x-axis)"
                FRM_Preferences.Lbl_XAxis_Graphwidth.Text = "Graph width (Repeat- and scroll mode)"
                FRM_Preferences.Lbl_XAxis_Samplerate.Text = "Sampling rate"
                FRM_Preferences.Lbl_XAxis_Timeunit.Text = "ms"
                FRM_Preferences.Group_LCDdisplay.Text = "LCD Display"
                FRM_Preferences.Lbl_LCD_samplerate.Text = "Sampling rate"
                FRM_Preferences.Lbl_LCD_Timeunit.Text = "ms"
                FRM_Preferences.Group_Language.Text = "Language"
                FRM_Preferences.Lbl_Language_Language.Text = "Language"
                FRM_Preferences.Group_Averaging.Text = "Averaging"
                FRM_Preferences.Lbl_Average.Text = "Number of samples to average"
                FRM_Preferences.BTN_set_OK.Text = "OK"
                FRM_Preferences.BTN_Set_Cancel.Text = "Cancel"
                FRM_Preferences.Pref_Radio_unit_dBm.Text = "Units in dBm"
                FRM_Preferences.Pref_Radio_unit_W.Text = "Units in W"
            End If

            'all forms
            If Frame = "ALL" Or Frame = "MSG" Then
                FRM_Dialog.Font = EU_Font_grp
                FRM_About.LabelVersion.Text = "Version"
                FRM_About.LabelCopyright.Text = "Copyright"
                FRM_About.Text = "OPM150"
            End If

            'end of english language
        End If

        'chinese language
        If language = "CN" Then

            ' Chinese main-form section. Fonts switch to the KaiTi pair so the strips and graph
            ' can render the glyphs.
            If Frame = "ALL" Or Frame = "MAIN" Then

                'all menuestrips und toolstrips
                For Each c As Control In FRM_Main.Controls
                    ' Assigning CN_Font_grp to the strips changes the font of every item in them
                    ' that inherits it, including toolstrip buttons that keep English text below.
                    If TypeOf c Is MenuStrip Then CType(c, MenuStrip).Font = CN_Font_grp
                    If TypeOf c Is ToolStrip Then CType(c, ToolStrip).Font = CN_Font_grp
                Next

                'grafenbeschriftung
                FRM_Main.zg1.GraphPane.Title.FontSpec.Family = CN_Font
                ' Graph title font family switches to CN_Font; only the family changes, not the
                ' size.
                FRM_Main.zg1.GraphPane.XAxis.Title.FontSpec.Family = CN_Font
                FRM_Main.zg1.GraphPane.YAxis.Title.FontSpec.Family = CN_Font

                'toolstrip
                FRM_Main.LoggerModeToolStripButton.Font = CN_Font_grp

                'main menue
                FRM_Main.DateiToolStripMenuItem.Text = "文件"
                ' No ampersands in these captions, so the Chinese menus have no Alt access keys.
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
                FRM_Main.EinzelsequenzToolStripMenuItem.Text = "logger测量模式"
                FRM_Main.ScrollModeToolStripMenuItem.Text = "Scroll测量模式"
                FRM_Main.WiederholungToolStripMenuItem.Text = "Repeat测量模式"
                FRM_Main.StopToolStripMenuItem.Text = "停止"
                FRM_Main.LöschenToolStripMenuItem.Text = "清除图表"
                FRM_Main.VerstärkungToolStripMenuItem.Text = "增益"
                FRM_Main.Stufe1ToolStripMenuItem.Text = "1倍增益"
                FRM_Main.Stufe2ToolStripMenuItem.Text = "10倍增益"
                FRM_Main.Stufe3ToolStripMenuItem.Text = "100倍增益"
                FRM_Main.Stufe4ToolStripMenuItem.Text = "1000倍增益"
                FRM_Main.Stufe5ToolStripMenuItem.Text = "10000倍增益"
                FRM_Main.AutogainToolStripMenuItem.Text = "自动设定增益"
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

                'toolstrip
                FRM_Main.WavelengthToolStripLabel.Text = "波长"
                ' These toolstrip buttons receive the same strings as in the English block, with
                ' their access keys.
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

                'statusstrip
                FRM_Main.FilterToolStripStatusLabel.Text = "滤光片: -"
                FRM_Main.GainToolStripStatusLabel.Text = "增益="
                FRM_Main.SamplingPeriodUnitToolStripLabel.Text = "毫秒"
                FRM_Main.WavelengthUnitToolStripLabel.Text = "纳米"

                'graph
                FRM_Main.zg1.GraphPane.Title.Text = "OPM150"
                FRM_Main.zg1.GraphPane.XAxis.Title.Text = "点"
                FRM_Main.zg1.GraphPane.YAxis.Title.Text = "功率 /   "
                FRM_Main.SamplingPeriodToolStripLabel.Text = "采样周期:"

            End If

            'about form
            If Frame = "ALL" Or Frame = "ABOUT" Then
                FRM_About.Font = CN_Font_grp
                FRM_About.Text = "About"
            End If

            'info form
            If Frame = "ALL" Or Frame = "INFO" Then
                FRM_Info.Font = CN_Font_grp
                FRM_Info.Text = "OPM 150 -Info-"
                FRM_Info.Lbl_Device.Text = "设备"
                FRM_Info.Lbl_Serial.Text = "序列号:"
                FRM_Info.Lbl_DoM.Text = "生产日期:"
                FRM_Info.LbL_Det.Text = "探测器:"
                FRM_Info.Btn_OK.Text = "确定"
            End If

            'message scaling
            If Frame = "ALL" Or Frame = "MSCALE" Then
                ' Unlike the labels, the dialog title here is the same text as in the English
                ' block.
                FRM_MScale.Font = CN_Font_grp
                FRM_MScale.Text = "Y - Axis"
                FRM_MScale.Lbl_Min.Text = "最小"
                FRM_MScale.Lbl_Max.Text = "最大"

                ' Same index order as the other languages, with Chinese unit names for the watt
                ' case; the dBm entry is identical in all three.
                If FRM_Main.Units = 0 Then
                    FRM_MScale.Combo_MScale.Items.Clear()
                    FRM_MScale.Combo_MScale.Items.Add("纳瓦")
                    FRM_MScale.Combo_MScale.Items.Add("微瓦")
                    FRM_MScale.Combo_MScale.Items.Add("毫瓦")
                Else
                    FRM_MScale.Combo_MScale.Items.Clear()
                    FRM_MScale.Combo_MScale.Items.Add("dBm")
                End If

                FRM_MScale.Btn_OK.Text = "确定"
            End If

            'Preferences
            If Frame = "ALL" Or Frame = "PREF" Then
                ' The form title here is the same as in the English block, while its groups and
                ' labels are in Chinese.
                FRM_Preferences.Font = CN_Font_grp
                FRM_Preferences.Text = "Preferences"
                FRM_Preferences.Group_YAxis.Text = "Y轴"
                FRM_Preferences.CHK_set_beginzero.Text = "置零"
                FRM_Preferences.Group_XAxis.Text = "图表(X轴)"
                FRM_Preferences.Lbl_XAxis_Graphwidth.Text = "图表宽度"
                FRM_Preferences.Lbl_XAxis_Samplerate.Text = "采样率"
                FRM_Preferences.Lbl_XAxis_Timeunit.Text = "毫秒"
                FRM_Preferences.Group_LCDdisplay.Text = "LCD 显示"
                FRM_Preferences.Lbl_LCD_samplerate.Text = "采样率"
                FRM_Preferences.Lbl_LCD_Timeunit.Text = "毫秒"
                FRM_Preferences.Group_Language.Text = "语言"
                FRM_Preferences.Group_Averaging.Text = "平均"
                FRM_Preferences.Lbl_Average.Text = "平均值取样数"
                FRM_Preferences.Lbl_Language_Language.Text = "语言"
                FRM_Preferences.BTN_set_OK.Text = "确定"
                FRM_Preferences.BTN_Set_Cancel.Text = "取消"
                FRM_Preferences.Pref_Radio_unit_dBm.Text = "单位:dBM"
                FRM_Preferences.Pref_Radio_unit_W.Text = "单位:W"

            End If

            'all forms
            If Frame = "ALL" Or Frame = "MSG" Then
                FRM_Dialog.Font = CN_Font_grp
                FRM_About.LabelVersion.Text = "版本"
                FRM_About.LabelCopyright.Text = " 版权"
                FRM_About.Text = "OPM150"
            End If

            'end of chinese language
        End If

    End Sub

    ''' <summary>
    ''' Picks a message by language and ERROR_Code, puts it in the shared dialog, shows it and
    ''' disables the main form. Codes run 1 to 12 with the same meaning in every language; any other
    ''' code, or an unknown language, still shows the dialog with empty text.
    ''' </summary>
    Public Sub ERROR_Messages(ByVal language As String, ByVal ERROR_Code As Integer)

        ' Starts empty so that an unmatched language or code falls through to a blank dialog
        ' instead of leaving the text from a previous error.
        Dim ERROR_Message As String = ""

        'german language
        If language = "DE" Then
            'code 1 = filesave error
            'code 2 = fileopen error
            'code 3 = Detector error
            'code 4 = Filter error
            'code 5 = Sampling error
            Select Case ERROR_Code

                ' Cases 7 and 8 are the filter/detector mismatch for the two ends of the
                ' wavelength range, and 9 and 10 are the below and above limits; keep each pair in
                ' the same order when adding languages.
                Case 1
                    ERROR_Message = "Die Datei konnte nicht gespeichert werden. Bitte überprüfen Sie das Laufwerk!"
                Case 2
                    ERROR_Message = "Die Datei liegt in einem falschen Format vor oder ist beschädigt!"
                Case 3
                    ERROR_Message = "Der Detektor wurde entfernt. Bitte Verbinden Sie das Gerät mit einem Detektor!"
                Case 4
                    ERROR_Message = "Die Maximale Menge von 5 Filterkurven wurde überschritten. Bitte löschen Sie vorher eine Kurve und versuchen Sie es erneut."
                Case 5
                    ERROR_Message = "Dieses System ist zu langsam für die gewählte Abtastrate. Bitte reduzieren Sie diesen Wert."
                Case 6
                    ERROR_Message = "Ein Detektor wurde an das Gerät angeschlossen. Bitte prüfen Sie die ausgewählte Wellenlänge!"
                Case 7
                    ERROR_Message = "Der Wellenlängenbereich des Filters und des Detektors stimmen nicht überein. Der verwendbare Wellenlängenbereich wurde auf den gemeinsamen Bereich nach oben geändert!"
                Case 8
                    ERROR_Message = "Der Wellenlängenbereich des Filters und des Detektors stimmen nicht überein. Der verwendbare Wellenlängenbereich wurde auf den gemeinsamen Bereich nach unten geändert!"
                Case 9
                    ERROR_Message = "Der zulässige Wellenlängenbereich wurde unterschritten. Der Wert wurde automatisch angepasst!"
                Case 10
                    ERROR_Message = "Der zulässige Wellenlängenbereich wurde überschritten. Der Wert wurde automatisch angepasst!"
                Case 11
                    ERROR_Message = "Die Leistung auf dem Detektor ist zu hoch. Der lineare Messbereich wird überschritten. Bitte verwenden Sie einen Filter!"
                Case 12
                    ERROR_Message = "Dem USB Anschluß dieses Computers kann nicht genügend Leistung für den OPM150 entnommen werden. Bitte verwenden Sie keine USB Hubs ohne externe Spannungsversorgung!"

            End Select
        End If

        'english language
        If language = "EN" Then

            Select Case ERROR_Code

                Case 1
                    ERROR_Message = "The file could not be saved. Please check the drive!"
                Case 2
                    ERROR_Message = "The file has the wrong format or is damaged!"
                Case 3
                    ERROR_Message = "The detector is disconnected. Please connect a detector to the device!"
                Case 4
                    ERROR_Message = "The maximum of 5 filter curves has been exceeded. Please delete one curve and try again."
                Case 5
                    ERROR_Message = "This computer is too slow for the chosen sampling rate. Please decrease this value."
                Case 6
                    ERROR_Message = "A detector was connected to the device. Please check the wavelength!"
                Case 7
                    ERROR_Message = "The wavelength range of the selected filter and the detector do not fit. The lower end of the wavelength range has been truncated to fit the shared area!"
                Case 8
                    ERROR_Message = "The wavelength range of the selected filter and the detector do not fit. The upper end of the wavelength range has been truncated to fit the shared area"
                Case 9
                    ERROR_Message = "The allowed wavelength chosen was too low. The value was set automaticaly!"
                Case 10
                    ERROR_Message = "The allowed wavelength range was exceeded. The value was set automaticaly!"
                Case 11
                    ERROR_Message = "The Power an on the detector is to high. The linear range of the dectect was droped out. Please use a filter!"
                Case 12
                    ERROR_Message = "The USB port of this computer could not provide the OPM150 with enough power. Please do not use passive or unpowered USB Hubs!"

            End Select
        End If

        'Chinese language
        If language = "CN" Then

            Select Case ERROR_Code

                Case 1
                    ERROR_Message = "文件无法保存, 请检查驱动器!"
                Case 2
                    ERROR_Message = "文件格式不对或者文件已损坏!"
                Case 3
                    ERROR_Message = "检测不到探测器, 请确认探测器已连接!"
                Case 4
                    ERROR_Message = "最多只能选择5种滤光片, 请删除其中一种并重试."
                Case 5
                    ERROR_Message = "采样率设置过高, 请重新设置采用率."
                Case 6
                    ERROR_Message = "探测器已连接, 请检测波长!"
                Case 7
                    ERROR_Message = "所选滤光片校准波长范围与探测器校准波长范围不匹配, 短波部分已被略去."
                Case 8
                    ERROR_Message = "所选滤光片校准波长范围与探测器校准波长范围不匹配, 长波部分已被略去."
                Case 9
                    ERROR_Message = "所选波长过小, 波长已被自动设置."
                Case 10
                    ERROR_Message = "所选波长过大, 波长已被自动设置."
                Case 11
                    ERROR_Message = "功率超出测量范围, 请选用衰减片."
                Case 12
                    ERROR_Message = "USB 接口供电不足,请注意应选用主动式USB接口,被动式或未供电的USB接口无法使OPM150工作!"


            End Select
        End If

        ' Text is set before Show so the dialog never appears with the previous message.
        FRM_Dialog.DLG_txt.Text = ERROR_Message
        ' Show is modeless and returns at once, so the caller continues while the dialog is open.
        FRM_Dialog.Show()
        ' Disabling the main form makes the dialog act as blocking without ShowDialog. Nothing in
        ' this module enables the main form again; the dialog's own code has to do that, or the
        ' main window stays unusable.
        FRM_Main.Enabled = False

    End Sub

    'fills text to the context menu
    Public Function Context_menue_fill(ByVal language As String, ByVal menupoint As Integer, ByVal menusub As Integer) As String

        ' Returns "" when language, menupoint or menusub match nothing. Valid inputs are menupoint
        ' 1 to 11 and menusub 1 to 3.
        Dim menuetext As String = ""

        'english menue items
        If language = "EN" Then
            'menue level
            If menupoint = 1 Then
                'sub menue items
                If menusub = 1 Then menuetext = "Copy"
                ' For every menupoint, menusub 1 and 2 return the same identifier string and that
                ' identifier is identical across languages, while menusub 3 returns the translated
                ' caption. Example: ("CN", 4, 1) gives "save_as", ("DE", 4, 3) gives the German
                ' "Bild speichern als...". A caller can therefore match items by identifier
                ' whatever language is active.
                If menusub = 2 Then menuetext = "Copy"
                If menusub = 3 Then menuetext = "Copy"
            End If

            ' The If blocks are independent rather than ElseIf, so once one matches the remaining
            ' tests still run but cannot match again, and the value is kept.
            If menupoint = 2 Then
                If menusub = 1 Then menuetext = "page_setup"
                If menusub = 2 Then menuetext = "page_setup"
                ' Capitalisation of identifiers varies ("Copy", "Autoscale" vs "page_setup"), and
                ' a caller comparing them must use them exactly as spelled here.
                If menusub = 3 Then menuetext = "Page Setup"
            End If

            If menupoint = 3 Then
                If menusub = 1 Then menuetext = "print"
                If menusub = 2 Then menuetext = "print"
                If menusub = 3 Then menuetext = "Print..."
            End If

            If menupoint = 4 Then
                If menusub = 1 Then menuetext = "save_as"
                If menusub = 2 Then menuetext = "save_as"
                If menusub = 3 Then menuetext = "Save Image As..."
            End If

            If menupoint = 5 Then
                If menusub = 1 Then menuetext = "set_default"
                If menusub = 2 Then menuetext = "set_default"
                If menusub = 3 Then menuetext = "Set Scale to Default"
            End If

            If menupoint = 6 Then
                If menusub = 1 Then menuetext = "show_val"
                If menusub = 2 Then menuetext = "show_val"
                If menusub = 3 Then menuetext = "Show Point Values"
            End If

            If menupoint = 7 Then
                If menusub = 1 Then menuetext = "undo_all"
                If menusub = 2 Then menuetext = "undo_all"
                If menusub = 3 Then menuetext = "Undo all Zoom/Pan"
            End If

            If menupoint = 8 Then
                If menusub = 1 Then menuetext = "unzoom"
                If menusub = 2 Then menuetext = "unzoom"
                If menusub = 3 Then menuetext = "Un-zoom"
            End If

            If menupoint = 9 Then
                If menusub = 1 Then menuetext = "Autoscale"
                If menusub = 2 Then menuetext = "Autoscale"
                If menusub = 3 Then menuetext = "Y-Axis Autoscale"
            End If

            If menupoint = 10 Then
                If menusub = 1 Then menuetext = "Manuscale"
                If menusub = 2 Then menuetext = "Manuscale"
                If menusub = 3 Then menuetext = "Y-Axis manuell scale"
            End If

            If menupoint = 11 Then
                If menusub = 1 Then menuetext = "Begin_zero"
                If menusub = 2 Then menuetext = "Begin_zero"
                If menusub = 3 Then menuetext = "Y-Axis starts at zero"
            End If
        End If

        'german menue items
        If language = "DE" Then
            'menue level
            If menupoint = 1 Then
                'sub menue items
                If menusub = 1 Then menuetext = "Copy"
                If menusub = 2 Then menuetext = "Copy"
                If menusub = 3 Then menuetext = "Kopieren"
            End If

            If menupoint = 2 Then
                If menusub = 1 Then menuetext = "page_setup"
                If menusub = 2 Then menuetext = "page_setup"
                If menusub = 3 Then menuetext = "Seite einrichten..."
            End If

            If menupoint = 3 Then
                If menusub = 1 Then menuetext = "print"
                If menusub = 2 Then menuetext = "print"
                If menusub = 3 Then menuetext = "Drucken..."
            End If

            If menupoint = 4 Then
                If menusub = 1 Then menuetext = "save_as"
                If menusub = 2 Then menuetext = "save_as"
                If menusub = 3 Then menuetext = "Bild speichern als..."
            End If

            If menupoint = 5 Then
                If menusub = 1 Then menuetext = "set_default"
                If menusub = 2 Then menuetext = "set_default"
                If menusub = 3 Then menuetext = "Maßstab auf Standardwert setzen"
            End If

            If menupoint = 6 Then
                If menusub = 1 Then menuetext = "show_val"
                If menusub = 2 Then menuetext = "show_val"
                If menusub = 3 Then menuetext = "Punktwerte anzeigen"
            End If

            If menupoint = 7 Then
                If menusub = 1 Then menuetext = "undo_all"
                If menusub = 2 Then menuetext = "undo_all"
                If menusub = 3 Then menuetext = "Alle Zoom-/Schwenkaktionen Rückgängig"
            End If

            If menupoint = 8 Then
                If menusub = 1 Then menuetext = "unzoom"
                If menusub = 2 Then menuetext = "unzoom"
                If menusub = 3 Then menuetext = "Letzte Zoomaktion Rückgängig"
            End If

            If menupoint = 9 Then
                If menusub = 1 Then menuetext = "Autoscale"
                If menusub = 2 Then menuetext = "Autoscale"
                If menusub = 3 Then menuetext = "Automatische Skalierung der Y-Achse"
            End If

            If menupoint = 10 Then
                If menusub = 1 Then menuetext = "Manuscale"
                If menusub = 2 Then menuetext = "Manuscale"
                If menusub = 3 Then menuetext = "Manuelle Skaliereung der Y-Achse"
            End If

            If menupoint = 11 Then
                If menusub = 1 Then menuetext = "Begin_zero"
                If menusub = 2 Then menuetext = "Begin_zero"
                If menusub = 3 Then menuetext = "Beginn der Y-Achsen bei Null"
            End If
        End If

        'chinese menue items
        If language = "CN" Then
            'menue level
            If menupoint = 1 Then
                'sub menue items
                If menusub = 1 Then menuetext = "Copy"
                If menusub = 2 Then menuetext = "Copy"
                If menusub = 3 Then menuetext = "复制"
            End If

            If menupoint = 2 Then
                If menusub = 1 Then menuetext = "page_setup"
                If menusub = 2 Then menuetext = "page_setup"
                If menusub = 3 Then menuetext = "页面设置"
            End If

            If menupoint = 3 Then
                If menusub = 1 Then menuetext = "print"
                If menusub = 2 Then menuetext = "print"
                If menusub = 3 Then menuetext = "打印"
            End If

            If menupoint = 4 Then
                If menusub = 1 Then menuetext = "save_as"
                If menusub = 2 Then menuetext = "save_as"
                If menusub = 3 Then menuetext = "图片另存为"
            End If

            If menupoint = 5 Then
                If menusub = 1 Then menuetext = "set_default"
                If menusub = 2 Then menuetext = "set_default"
                If menusub = 3 Then menuetext = "恢复默认设置"
            End If

            If menupoint = 6 Then
                If menusub = 1 Then menuetext = "show_val"
                If menusub = 2 Then menuetext = "show_val"
                If menusub = 3 Then menuetext = "显示数值"
            End If

            If menupoint = 7 Then
                If menusub = 1 Then menuetext = "undo_all"
                If menusub = 2 Then menuetext = "undo_all"
                If menusub = 3 Then menuetext = "撤消缩放/平移"
            End If

            If menupoint = 8 Then
                If menusub = 1 Then menuetext = "unzoom"
                If menusub = 2 Then menuetext = "unzoom"
                If menusub = 3 Then menuetext = "恢复缩放"
            End If

            If menupoint = 9 Then
                If menusub = 1 Then menuetext = "Autoscale"
                If menusub = 2 Then menuetext = "Autoscale"
                If menusub = 3 Then menuetext = "Y轴自动设置"
            End If

            If menupoint = 10 Then
                If menusub = 1 Then menuetext = "Manuscale"
                If menusub = 2 Then menuetext = "Manuscale"
                If menusub = 3 Then menuetext = "Y轴手动设置"
            End If

            If menupoint = 11 Then
                If menusub = 1 Then menuetext = "Begin_zero"
                If menusub = 2 Then menuetext = "Begin_zero"
                If menusub = 3 Then menuetext = "Y轴置零"
            End If
        End If

        ' Only the last matching assignment counts, and since at most one language and one
        ' point/sub pair can match, that is the single caption or identifier picked.
        Return menuetext

    End Function

    'return text for pointevents
    Public Function graph_pointevent(ByVal language As String, ByVal text1 As String) As String

        ' Stays empty for an unknown language, so callers that join this with other text get only
        ' their own parts.
        Dim returnstring As String = ""

        If language = "DE" Then
            ' text1 sits in the middle, and the fragment starts and ends with a space so that text
            ' placed before and after it is not run together.
            returnstring = " beträgt " + text1 + " bei Meßpunkt Nr. "
        End If
        If language = "EN" Then
            returnstring = " is " + text1 + " at Point No. "
        End If
        If language = "CN" Then
            ' The Chinese fragment orders the words differently from the German and English ones,
            ' so a caller must not assume the point number's meaning from its position.
            returnstring = " 通道 " + text1 + " 点值为 "
        End If


        ' Returns by assigning to the function name, which has the same effect as Return.
        graph_pointevent = returnstring

    End Function

    'Connection status Messages
    Public Function CON_Status(ByVal language As String, ByVal Message As Integer) As String

        ' Empty result for unknown language or for codes outside 0 to 8.
        Dim message_1 As String = ""

        If language = "DE" Then
            ' Besides returning the text, each language branch resets the font of the graph's
            ' context menu, so the menu font follows the language whenever a status string is
            ' fetched.
            FRM_Main.zg1.ContextMenuStrip.Font = EU_Font_grp
            'code 0 = OPM not connected 
            'code 1 = SetBaudRate Failed
            'code 2 = SetDataCharacteristics Failed
            'code 3 = SetFlowControl Failed
            'code 6 = OPM connected
            'code 7 = Failed
            'code 8 = Write Failed
            Select Case Message
                ' Codes 3, 4 and 5 all return the same flow-control text, so a caller cannot tell
                ' them apart from the string alone.
                Case 0
                    message_1 = "OPM 150 nicht verbunden"
                Case 1
                    message_1 = "SetBaudRate Fehlgeschlagen"
                Case 2
                    message_1 = "SetDataCharacteristics Fehlgeschlagen"
                Case 3
                    message_1 = "SetFlowControl Fehlgeschlagen"
                Case 4
                    message_1 = "SetFlowControl Fehlgeschlagen"
                Case 5
                    message_1 = "SetFlowControl Fehlgeschlagen"
                Case 6
                    message_1 = "OPM150 Verbunden"
                Case 7
                    message_1 = "Verbindungstest Fehlgeschlagen"
                Case 8
                    message_1 = "Kommunikationsfehler"
            End Select

        End If

        If language = "EN" Then

            ' Same side effect as the German branch, using the Latin font.
            FRM_Main.zg1.ContextMenuStrip.Font = EU_Font_grp
            'code 0 = OPM not connected 
            'code 1 = SetBaudRate Failed
            'code 2 = SetDataCharacteristics Failed
            'code 3 = SetFlowControl Failed
            'code 6 = OPM connected
            'code 7 = Failed
            'code 8 = Write Failed

            Select Case Message
                Case 0
                    message_1 = "OPM 150 not Connected"
                Case 1
                    message_1 = "SetBaudRate Failed"
                Case 2
                    message_1 = "SetDataCharacteristics Failed"
                Case 3
                    message_1 = "SetFlowControl Failed"
                Case 4
                    message_1 = "SetFlowControl Failed"
                Case 5
                    message_1 = "SetFlowControl Failed"
                Case 6
                    message_1 = "OPM150 connected"
                Case 7
                    message_1 = "Test Failed"
                Case 8
                    message_1 = "Write Failed"
            End Select

        End If

        If language = "CN" Then
            ' The Chinese branch switches the context-menu font to the KaiTi font so its items
            ' render; it has no code list comments but uses the same codes 0 to 8.
            FRM_Main.zg1.ContextMenuStrip.Font = CN_Font_grp
            Select Case Message
                Case 0
                    message_1 = "OPM150 未连接"
                Case 1
                    message_1 = "波特率设置失败"
                Case 2
                    message_1 = "数据格式设置失败"
                Case 3
                    message_1 = "流量控制设置失败"
                Case 4
                    message_1 = "流量控制设置失败"
                Case 5
                    message_1 = "流量控制设置失败"
                Case 6
                    message_1 = "OPM150 已连接"
                Case 7
                    message_1 = "测试失败"
                Case 8
                    message_1 = "写入失败"
            End Select
        End If

        ' Single exit point; every language branch only assigns message_1.
        Return message_1

    End Function

    'return disclaime message
    Public Function disclaimer(ByVal language As String) As String
        ' Empty for an unknown language, in which case the caller gets no disclaimer text at all.
        Dim disclaimer_message As String = ""

        If language = "DE" Then

            ' Pieces are joined with & and line continuations; each continued piece starts with a
            ' space, or ends with one, so words are not glued at the joins.
            disclaimer_message = "Dieses Programm ist eine Anwedungssoftware für den OPM150. " & _
                "Dieses Programm ist ausschließlich für die Einbindung des OPM in eigene Projekte. Eine" & _
                " weiterführende Verwendung ist unzulässig! Bei Fragen oder" & _
                " Bugs wenden Sie sich bitte an Dortetor Engineering." & _
                " Die Verwendung dieses Programms geschieht auf" & _
                " eigene Gefahr. Für Schäden, die durch die Verwendung dieses Programms entstanden" & _
                " sind, wird nicht gehaftet!"
        End If

        If language = "EN" Then

            ' The English text is shorter than the German one and its sentences are not a
            ' line-by-line translation.
            disclaimer_message = "This program is a utility software for a OPM150. It is exclusively for the usage in own projects. " & _
                " Any other purposes are not suitable!  If you have" & _
                " any questions or Bugs please contact Dortetor Engineering." & _
                " The use of this program is at your own risk."

        End If

        If language = "CN" Then

            ' The Chinese text is built from three pieces with the same joining rule as the other
            ' languages.
            disclaimer_message = "本程序只为OPM150开发并使用, 不得用于其它用途! " & _
                "对于此软件的应用或使用中的问题请与Dortetor Engineering联系." & _
                " 用户必须自行担负所有可能因使用本程序而发生的风险！"

        End If

        ' Returned as one string with no line breaks; any wrapping is left to the control that
        ' shows it.
        Return disclaimer_message
    End Function


End Module
