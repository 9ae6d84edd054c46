' Main window logic for a power-reading device. On load it seeds and reads settings stored in the
' current user's registry, builds a single-curve ZedGraph chart and starts three worker threads:
' one to open the device, one to read from it and one to time acquisition. Reply strings reach
' updatemeasure, which dispatches on their leading characters, while redraw_graph appends one
' sample per call and keeps the X range in expanding, scrolling or repeat mode. Y rescaling and
' the unit suffix in the axis title are refreshed only every few samples, as set by
' interval_loop_counter, interval_loop_set and interval_loop_block, which buffer_error also
' adjusts. The chart's own context menu is replaced by entries whose Tag strings drive
' Context_Menue, which shares flags such as context_menue_autoscale and begin_zero with the redraw
' path.
Partial Public Class FRM_Main
    Inherits System.Windows.Forms.Form

    '1... rot/keine Verbindung
    '2... grün/Verbindung OK


    '********************************************************************
    'Providing GUI
    '********************************************************************

    Private Sub FRM_Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Used only when the settings are first created, to pick an initial language from the UI
        ' culture.
        Dim Startup_Lang As String
        '************************************************************************
        'wenn es nicht vorhanden ist, dann neu anlegen und auf default
        'einstellungen setzen

        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "X_repeat_width", Nothing) Is Nothing Then

            ' A missing X_repeat_width value is taken as a first run, and every default is written
            ' in one go so that the reads below find stored values.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "X_repeat_width", "100")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "beginn_zero", "false")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "time_delay", "10")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "Lambda", "500")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "delay_display", "500")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "averaging_samples", "30")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "Units", "0")
            ' Takes the two-letter prefix of the culture name, so "de-AT" gives "de". Chinese is
            ' stored as CN, and any culture not listed falls back to EN.
            Startup_Lang = Strings.Left(System.Windows.Forms.Application.CurrentCulture.Name, 2)

            Select Case Startup_Lang
                Case "de"
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "language", "DE")
                Case "en"
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "language", "EN")
                Case "zh"
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "language", "CN")
                Case Else
                    My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "language", "EN")
            End Select


        End If

        ' Setting WavelengthToolStripTextBox.Text below would raise TextChanged while the settings are
        ' still loading, so the handler is detached here and attached again once all values are
        ' read.
        RemoveHandler WavelengthToolStripTextBox.TextChanged, New System.EventHandler(AddressOf WavelengthToolStripTextBox_TextChanged)
        ' The third argument of GetValue applies only when the value is absent. The returned
        ' registry values are assigned directly and rely on VB's implicit conversion wherever the
        ' field type differs.
        repeat_xwidth = My.Computer.Registry.GetValue( _
        "HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "X_repeat_width", "100")

        time_delay = My.Computer.Registry.GetValue( _
        "HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "time_delay", "30")

        begin_zero = My.Computer.Registry.GetValue( _
        "HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "beginn_zero", "false")

        ' Because TextChanged is detached at this point, loading the stored wavelength does not
        ' trigger the handler's side effects.
        WavelengthToolStripTextBox.Text = My.Computer.Registry.GetValue( _
            "HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "Lambda", "500")

        delay_display = My.Computer.Registry.GetValue( _
        "HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "delay_display", "500")

        language = My.Computer.Registry.GetValue( _
        "HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "language", "EN")

        average_samples = My.Computer.Registry.GetValue( _
        "HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "averaging_samples", "10")

        Units = My.Computer.Registry.GetValue( _
        "HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "Units", "0")

        'Abfrage ob minimum Sampling besser als Select delay_time
        If time_delay < min_sampling_rate Then
            ' Enforces a lower bound: if the stored delay were 5 and min_sampling_rate were 10,
            ' sampling would run at 10.
            time_delay = min_sampling_rate

        End If

        ' Reattached only after every setting is loaded, so user edits from now on are handled
        ' normally.
        AddHandler WavelengthToolStripTextBox.TextChanged, New System.EventHandler(AddressOf WavelengthToolStripTextBox_TextChanged)

        ' The chart must exist before it is sized and before language_change relabels the
        ' controls.
        CreateGraph(zg1)
        SetSize_Graph()
        language_change(language, "MAIN")

        ' Status 0 is the same code updateframe later receives, so the label starts in the
        ' not-connected text.
        ConnectionToolStripStatusLabel.Text = CON_Status(language, 0)
        SamplingPeriodToolStripTextBox.Text = time_delay

        AutogainToolStripMenuItem.Checked = True
        ' Starts with controls in the same greyed state that updateframe sets for a red LED, until
        ' the device reports a connection.
        grey_out(0)
        Dim Loopcounter As Integer
        ' Filter_array is declared with rows 0 to 6 and columns 0 to 204, so this loop stays inside it.
        For Loopcounter = 0 To 203
            Filter_array(0, Loopcounter) = 1
            Filter_array(1, Loopcounter) = 0
            Filter_array(2, Loopcounter) = 0
            Filter_array(3, Loopcounter) = 0
            Filter_array(4, Loopcounter) = 0
            Filter_array(5, Loopcounter) = 0
        Next
        Filter_array(0, 2) = 2000
        NoFilterToolStripMenuItem.Checked = True

        ' Starte Thread um mit Device zu reden
        Dim Open_Device_thread As New System.Threading.Thread(AddressOf OpenDevice)
        ' The three threads are created without IsBackground, so they are foreground threads and
        ' keep the process alive until they return.
        Open_Device_thread.Start()

        ' Starte Thread um vom Device zu lesen
        Dim Read_Device_thread As New System.Threading.Thread(AddressOf Read_Device)
        Read_Device_thread.Start()

        ' Starte Thread um Timer zu erstellen
        Dim Timer_execute_thread As New System.Threading.Thread(AddressOf acquisition_timer)
        ' The timing thread gets the highest priority so that sample timing is disturbed as little
        ' as possible by UI work.
        Timer_execute_thread.Priority = Threading.ThreadPriority.Highest
        Timer_execute_thread.Start()

    End Sub

    ''' <summary>
    ''' Keeps the layout of whichever view is currently shown, either the graph or the LCD panel.
    ''' </summary>
    Private Sub FRM_Main_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        If zg1.Visible Then
            SetSize_Graph()
        Else
            SetSize_LCD()
        End If
    End Sub

    Private Sub FRM_Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only flags are set here and nothing waits for the threads, so the form can close before
        ' the workers have finished.
        MOD_Communication.termination = True
        MOD_Timer.termination = True
    End Sub

    '***********************************************************************

    'Daten Grafik Funktionen

    Private Sub CreateGraph(ByVal zgc As ZedGraph.ZedGraphControl)
        ' The pane is taken from zg1 rather than from zgc, so this setup always applies to the
        ' form's own chart.
        Dim myPane As ZedGraph.GraphPane = zg1.GraphPane
        ' erzeugt eine neue leere Liste für den Kanal 1
        Dim PointPair_OPM150_Ch1 As New ZedGraph.PointPairList()
        ' baut den Linie für den Kanal 1 auf und befüllt sie mit der Liste
        Dim myCurve_ch1 As ZedGraph.LineItem = _
        myPane.AddCurve("Channel 1", PointPair_OPM150_Ch1, Color.Red, ZedGraph.SymbolType.None)
        ' Titel ist nicht verfügbar da die Legende ausgeschalten ist
        myPane.legend.IsVisible = False
        ' die Punkte innerhalb der Linie sind weiss aufgefüllt
        myCurve_ch1.Symbol.Fill = New ZedGraph.Fill(Color.White)
        ' Gitter, nur in der x-Achse
        myPane.XAxis.MajorGrid.IsVisible = True
        ' Schriftfarbe des Kanal1 = Rot
        myPane.YAxis.Scale.FontSpec.FontColor = Color.Red
        ' Achsenbeschriftung = Rot
        myPane.YAxis.Title.FontSpec.FontColor = Color.Red
        ' Damit sich das Kreuz für die Ausgabe der Achse, rechts auf der rechten
        ' Seite des Graphen befindet, muss die Optionen IsOpposite gesetzt werden.
        myPane.YAxis.MajorTic.IsOpposite = False
        ' Hauptteilung beschriften
        myPane.YAxis.MinorTic.IsOpposite = False
        ' Nebenteilung beschriften
        myPane.YAxis.MajorGrid.IsZeroLine = False
        ' der null Nulllinie auswischen
        myPane.YAxis.Scale.Align = ZedGraph.AlignP.Inside
        ' Werte innerhalb Diagramm
        myPane.YAxis.Scale.FormatAuto = True
        '  Format automatisch angepasst
        If begin_zero = True And Units = 0 Then ' bei mW ist 0 OK
            ' A zero floor is applied only for linear units (Units 0), since dBm readings can be
            ' negative.
            myPane.YAxis.Scale.Min = 0
            ' Startdarstellung auf Null
        End If


        ' Gives the plot area a diagonal white-to-light-grey gradient at 45 degrees.
        myPane.chart.Fill = New ZedGraph.Fill(Color.White, Color.LightGray, 45.0F)
        zg1.IsShowHScrollBar = False
        zg1.IsShowVScrollBar = False
        zg1.IsAutoScrollRange = True
        zg1.IsShowPointValues = True
        ' Resets the plotted data before the first repaint and axis recalculation.
        Graph_clear()
        zg1.Invalidate()
        zgc.AxisChange()

    End Sub
    ''' <summary>
    ''' Appends one sample y at the next index and adjusts the axes. It is the per-sample entry
    ''' point for new readings.
    ''' </summary>
    Public Sub redraw_graph(ByVal y As Double)

        ' Guards against being called before CreateGraph has added the curve.
        If zg1.GraphPane.CurveList.Count <= 0 Then
            Exit Sub
        End If

        ' Suchen der richtigen Linie
        Dim curve As ZedGraph.LineItem = zg1.GraphPane.CurveList(0)

        If curve Is Nothing Then
            Exit Sub
        End If

        ' holen PointPairList und hinzufügen neue Punktepaare
        Dim list As ZedGraph.IPointListEdit = curve.Points
        If list Is Nothing Then
            Exit Sub
        End If
        ' The index is the count before Add, so samples are placed at X = 0, 1, 2 and so on.
        Dim x As Double = list.Count

        list.Add(x, y)

        ' X-Skala verwalten
        Dim xScale As ZedGraph.Scale = zg1.GraphPane.XAxis.Scale

        If Modus_repeat = False Then
            ' Expanding mode: once a point enters the last major step, Max moves ahead of it. With
            ' Max 100 and MajorStep 20, x = 81 sets Max to 101.
            If x > xScale.Max - xScale.MajorStep Then
                xScale.Max = xScale.MajorStep + x
                xScale.Min = 0

            End If
        Else
            If Modus_scroll = True Then
                ' Scrolling mode: once repeat_xwidth points exist, the window follows the newest
                ' point. With a width of 100 and x = 250, it shows 150 to 250.
                If list.Count >= repeat_xwidth Then
                    zg1.GraphPane.XAxis.Scale.Min = CInt(x) - repeat_xwidth
                    zg1.GraphPane.XAxis.Scale.Max = CInt(x)
                End If
            Else 'repeat mode
                ' Repeat mode: Graph_clear is called when the list reaches repeat_xwidth points,
                ' so drawing restarts from the left.
                If list.Count >= repeat_xwidth Then
                    Graph_clear()

                End If
            End If
        End If

        ' extra zum updaten alle 6 Sekunde
        If interval_loop_counter <= 0 And interval_loop_block = False Then
            If context_menue_autoscale = True Then
                zg1.GraphPane.YAxis.Scale.MaxAuto = True
                ' The minimum stays fixed at 0 only when begin_zero is set in linear units. In dBm
                ' the minimum is always auto-scaled.
                If begin_zero = False Or Units = 1 Then
                    zg1.GraphPane.YAxis.Scale.MinAuto = True
                End If
            Else
                zg1.GraphPane.YAxis.Scale.MaxAuto = False
                zg1.GraphPane.YAxis.Scale.MinAuto = False
            End If

            ' AxisChange recomputes the scale, including Mag, so it must run before the title
            ' suffix is chosen from Mag below.
            zg1.AxisChange()

            ' Hiding ZedGraph's own magnitude label leaves the unit suffix in the title as the
            ' only indication of scale.
            zg1.GraphPane.YAxis.Title.IsOmitMag = True
            If Units = 0 Then
                ' Mag is the power of ten ZedGraph factors out of the raw values, which are
                ' treated as nW. Mag 3 therefore means µW, and a title ending in "nW" becomes one
                ' ending in "µW".
                Select Case zg1.GraphPane.YAxis.Scale.Mag
                    Case Is = 0
                        ' nW
                        zg1.GraphPane.YAxis.Title.Text = _
                        Strings.Left(zg1.GraphPane.YAxis.Title.Text, Len(zg1.GraphPane.YAxis.Title.Text) - 2) & "nW"
                    Case Is = 3
                        'uW
                        zg1.GraphPane.YAxis.Title.Text = _
                        Strings.Left(zg1.GraphPane.YAxis.Title.Text, Len(zg1.GraphPane.YAxis.Title.Text) - 2) & "µW"
                    Case Is = 6
                        ' mW
                        zg1.GraphPane.YAxis.Title.Text = _
                        Strings.Left(zg1.GraphPane.YAxis.Title.Text, Len(zg1.GraphPane.YAxis.Title.Text) - 2) & "mW"
                    Case Is = 9
                        ' W
                        zg1.GraphPane.YAxis.Title.Text = _
                        Strings.Left(zg1.GraphPane.YAxis.Title.Text, Len(zg1.GraphPane.YAxis.Title.Text) - 2) & " W"
                    Case Is = 12
                        ' kW
                        zg1.GraphPane.YAxis.Title.Text = _
                        Strings.Left(zg1.GraphPane.YAxis.Title.Text, Len(zg1.GraphPane.YAxis.Title.Text) - 2) & "kW"
                End Select
            Else
                ' In dBm mode the whole title is replaced rather than only its suffix.
                zg1.GraphPane.YAxis.Title.Text = "dBm"
            End If


            zg1.Invalidate()
            ' With interval_loop_set = 10, after a refresh the next 10 calls only count down, and
            ' the 12th refreshes again, so the axes update every 11 samples.
            interval_loop_counter = interval_loop_set
        Else
            ' While interval_loop_block is set, this keeps counting below zero, so the first call
            ' after the block is cleared refreshes at once.
            interval_loop_counter = interval_loop_counter - 1
        End If


    End Sub
    ''' <summary>
    ''' Fills the client area below the tool strip, leaving a 10-pixel margin on the left and right.
    ''' </summary>
    Private Sub SetSize_Graph()
        ' set load and size of the zedgraphcontrol
        ' normale Anwendung
        ' zentriere das Fenster unten rechts
        zg1.Location = New System.Drawing.Point(10, 52)
        ' Angepasste richtige groesse
        zg1.Size = New Size(Me.ClientRectangle.Width - 20, Me.ClientRectangle.Height - ToolStrip1.Height - 60)
    End Sub
    Private Sub set_redraw_interval()
        ' setz Updatefaktor:
        If time_delay < 100 Then
            ' Fast sampling refreshes less often. A time_delay of 10 gives 1000 / 100 = 10 (every
            ' 11th sample), 20 gives 5 (every 6th), and 100 or more gives 0, which refreshes on
            ' every sample.
            interval_loop_set = 1000 / (10 * time_delay)
        Else
            interval_loop_set = 0
        End If
    End Sub

    ''' <summary>
    ''' Zooming changes Mag, so the unit suffix is recomputed with the same mapping used in
    ''' redraw_graph.
    ''' </summary>
    Private Sub MyZoomEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal oldState As ZedGraph.ZoomState, ByVal newstate As ZedGraph.ZoomState) Handles zg1.ZoomEvent
        zg1.GraphPane.YAxis.Title.IsOmitMag = True
        If Units = 0 Then
            Select Case zg1.GraphPane.YAxis.Scale.Mag
                Case Is = 0
                    ' nW
                    zg1.GraphPane.YAxis.Title.Text = _
                    Strings.Left(zg1.GraphPane.YAxis.Title.Text, Len(zg1.GraphPane.YAxis.Title.Text) - 2) & "nW"
                Case Is = 3
                    'uW
                    zg1.GraphPane.YAxis.Title.Text = _
                    Strings.Left(zg1.GraphPane.YAxis.Title.Text, Len(zg1.GraphPane.YAxis.Title.Text) - 2) & "µW"
                Case Is = 6
                    ' mW
                    zg1.GraphPane.YAxis.Title.Text = _
                    Strings.Left(zg1.GraphPane.YAxis.Title.Text, Len(zg1.GraphPane.YAxis.Title.Text) - 2) & "mW"
                Case Is = 9
                    ' W
                    zg1.GraphPane.YAxis.Title.Text = _
                    Strings.Left(zg1.GraphPane.YAxis.Title.Text, Len(zg1.GraphPane.YAxis.Title.Text) - 2) & " W"
                Case Is = 12
                    ' kW
                    zg1.GraphPane.YAxis.Title.Text = _
                    Strings.Left(zg1.GraphPane.YAxis.Title.Text, Len(zg1.GraphPane.YAxis.Title.Text) - 2) & "kW"
            End Select
        Else
            zg1.GraphPane.YAxis.Title.Text = "dBm"
        End If
    End Sub

    ''' <summary>
    ''' Runs on every paint, so the title also follows scale changes made outside redraw_graph and
    ''' zoom, such as the context menu actions.
    ''' </summary>
    Private Sub MyZoomEvent_refresh(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles zg1.Paint
        zg1.GraphPane.YAxis.Title.IsOmitMag = True

        If Units = 0 Then
            Select Case zg1.GraphPane.YAxis.Scale.Mag
                Case Is = 0
                    ' nW
                    zg1.GraphPane.YAxis.Title.Text = _
                    Strings.Left(zg1.GraphPane.YAxis.Title.Text, Len(zg1.GraphPane.YAxis.Title.Text) - 2) & "nW"
                Case Is = 3
                    'uW
                    zg1.GraphPane.YAxis.Title.Text = _
                    Strings.Left(zg1.GraphPane.YAxis.Title.Text, Len(zg1.GraphPane.YAxis.Title.Text) - 2) & "µW"
                Case Is = 6
                    ' mW
                    zg1.GraphPane.YAxis.Title.Text = _
                    Strings.Left(zg1.GraphPane.YAxis.Title.Text, Len(zg1.GraphPane.YAxis.Title.Text) - 2) & "mW"
                Case Is = 9
                    ' W
                    zg1.GraphPane.YAxis.Title.Text = _
                    Strings.Left(zg1.GraphPane.YAxis.Title.Text, Len(zg1.GraphPane.YAxis.Title.Text) - 2) & " W"
                Case Is = 12
                    ' kW
                    zg1.GraphPane.YAxis.Title.Text = _
                    Strings.Left(zg1.GraphPane.YAxis.Title.Text, Len(zg1.GraphPane.YAxis.Title.Text) - 2) & "kW"
            End Select
        Else
            zg1.GraphPane.YAxis.Title.Text = "dBm"
        End If

    End Sub

    ''' <summary>
    ''' Removes ZedGraph's built-in entries by key and adds the application's own entries. The Tag
    ''' of each new entry, not its text, selects the action in Context_Menue.
    ''' </summary>
    Private Sub MyContextMenuBuilder(ByVal control As ZedGraph.ZedGraphControl, ByVal menu As ContextMenuStrip, ByVal mousePt As Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles zg1.ContextMenuBuilder
        ' komplett löschen der Originalmenue Einträge
        zg1.contextmenustrip.Items.RemoveByKey("copy")
        zg1.contextmenustrip.Items.RemoveByKey("page_setup")
        zg1.contextmenustrip.Items.RemoveByKey("print")
        zg1.contextmenustrip.Items.RemoveByKey("save_as")
        zg1.contextmenustrip.Items.RemoveByKey("set_default")
        zg1.contextmenustrip.Items.RemoveByKey("save_default")
        zg1.contextmenustrip.Items.RemoveByKey("show_val")
        zg1.contextmenustrip.Items.RemoveByKey("undo_all")
        zg1.contextmenustrip.Items.RemoveByKey("unzoom")


        ' füge neue Einträge in das eigene Contextmenue
        Dim Loopcounter As Integer
        Dim newItem As System.Windows.Forms.ToolStripMenuItem
        ' Builds 11 entries for Units 0 but only 10 for Units 1, which drops the begin-at-zero
        ' entry (number 11) in dBm mode.
        For Loopcounter = 1 To 10 + Math.Abs(Units - 1)
            newItem = New System.Windows.Forms.ToolStripMenuItem()
            ' Context_menue_fill supplies three columns per entry in the current language: 1 for
            ' the name, 2 for the action tag and 3 for the display text.
            newItem.Name = Context_menue_fill(language, Loopcounter, 1)
            newItem.Tag = Context_menue_fill(language, Loopcounter, 2)
            newItem.Text = Context_menue_fill(language, Loopcounter, 3)
            ' Entries 6, 9, 10 and 11 are toggles, and each is checked from the matching state
            ' flag so the menu reflects the current state.
            If Loopcounter = 6 Then
                If context_menue_show_val = True Then
                    newItem.Checked = True
                End If
            End If
            If Loopcounter = 9 Then
                If context_menue_autoscale = True Then
                    newItem.Checked = True
                End If
            End If
            If Loopcounter = 10 Then
                If context_menue_manuellscale = True Then
                    newItem.Checked = True
                End If
            End If
            If Loopcounter = 11 Then
                If begin_zero = True Then
                    newItem.Checked = True
                End If
            End If

            menu.Items.Add(newItem)
            ' The entries are new objects on every build, so each handler is attached only to its
            ' own entry.
            AddHandler newItem.Click, AddressOf Context_Menue
        Next

    End Sub

    Private Sub Context_Menue(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Matches the Tag set by MyContextMenuBuilder. A tag that is not listed does nothing.
        Select Case CStr(CType(sender, ToolStripItem).Tag)
            Case Is = "Copy"
                'copy grafic.
                zg1.Copy(False)
            Case Is = "page_setup"
                'Anpassung Drucker
                zg1.DoPageSetup()
            Case Is = "print"
                ' drucken
                zg1.DoPrint()
            Case Is = "save_as"
                ' Grafik abspeichern
                zg1.SaveAs()
            Case Is = "set_default"
                ' Bereich auf letzte maximale setzen
                zg1.RestoreScale(zg1.GraphPane)
            Case Is = "show_val"
                ' Werte innerhalb des Diagramms anzeigen
                If Not zg1.IsShowPointValues Then
                    zg1.IsShowPointValues = True
                    context_menue_show_val = True
                Else
                    zg1.IsShowPointValues = False
                    context_menue_show_val = False
                End If
            Case Is = "undo_all"
                ' ganz heraus zoomen
                zg1.ZoomOutAll(zg1.GraphPane)

            Case Is = "unzoom"
                ' heraus zoomen
                zg1.ZoomOut(zg1.GraphPane)

            Case Is = "Autoscale"
                ' Grafik autoscale
                If context_menue_autoscale Then
                    context_menue_autoscale = False
                    context_menue_manuellscale = True
                    zg1.AxisChange()
                Else
                    zg1.GraphPane.YAxis.Scale.MaxAuto = True
                    ' When begin_zero is set the Y minimum is pinned to 0. Otherwise it follows
                    ' the data like the maximum.
                    If begin_zero Then
                        zg1.GraphPane.YAxis.Scale.Min = 0

                    Else
                        zg1.GraphPane.YAxis.Scale.MinAuto = True
                    End If
                    zg1.GraphPane.YAxis.Scale.MaxAuto = True

                    zg1.AxisChange()
                    zg1.Invalidate()
                    context_menue_manuellscale = False
                    context_menue_autoscale = True
                End If

            Case Is = "Manuscale"
                ' Benutzer fragen
                zg1.GraphPane.YAxis.Scale.FormatAuto = True
                ' The main form stays disabled while the manual scale form is shown, so no other
                ' input reaches it in the meantime.
                Me.Enabled = False
                FRM_MScale.Show()

            Case Is = "Begin_zero"
                ' Beginn bei Nullpunkt

                If begin_zero Then
                    begin_zero = False
                    zg1.GraphPane.YAxis.Scale.MinAuto = True
                Else
                    zg1.GraphPane.YAxis.Scale.Min = 0
                    begin_zero = True
                End If
                zg1.AxisChange()
                zg1.Invalidate()

        End Select

    End Sub

    ''' <summary>
    ''' With point values on, the point under the mouse is described in the current language.
    ''' </summary>
    Private Function MyPointValueEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal pane As ZedGraph.GraphPane, ByVal curve As ZedGraph.CurveItem, ByVal iPt As Integer) As String Handles zg1.PointValueEvent
        ' Only the raw values are labelled in nW here. The Mag-based suffix used in the axis title
        ' is not applied.
        Dim unit As String = " nW"
        If Units = 1 Then unit = " dBm"
        ' For Y = 12.3456 in linear units, the value part is "12.35 nW". It is wrapped by
        ' graph_pointevent for the language and followed by the point index.
        Return curve.Label.Text & graph_pointevent(language, Math.Round(curve.Points(iPt).Y, 2) & unit) & iPt
    End Function

    ''' <summary>
    ''' Routes a device reply by its first one or two characters. A string matching none of the
    ''' prefixes is ignored apart from the detector check below.
    ''' </summary>
    Public Sub updatemeasure(ByVal Return_String As String)
        If Strings.Left(Return_String, 1) = "V" Then Return_Gain(Return_String)
        If Strings.Left(Return_String, 1) = "I" Then Return_Measure(Return_String)

        If Strings.Left(Return_String, 1) = "S" Then Return_OPMInfo(Return_String)
        If Strings.Left(Return_String, 2) = "Da" Then Return_OPMInfo(Return_String)
        If Strings.Left(Return_String, 2) = "De" Then Return_OPMInfo(Return_String)
        If Strings.Left(Return_String, 1) = "T" Then Return_OPMInfo(Return_String)
        If Strings.Left(Return_String, 1) = "O" Then Return_OPMInfo(Return_String)
        If Strings.Left(Return_String, 1) = "K" Then Return_LambdaCorrection(Return_String)
        If Strings.Left(Return_String, 2) = "DE" Then Return_Detektor_Error(Return_String)
        If Strings.Left(Return_String, 2) = "PW" Then Return_Power_Error(Return_String)

        ' While a detector error is active, any reply other than a "DE" message clears it by
        ' passing a synthetic "DETOK" message through the same handler.
        If DET_ERR = True Then
            If Not Strings.Left(Return_String, 2) = "DE" Then
                Return_Detektor_Error("DETOK")
            End If
        End If


    End Sub

    ''' <summary>
    ''' Updates the status text and the shared Device_Comm_Status. LED 1 shows red and greys out the
    ''' controls, LED 2 shows green and enables them, and any other value changes only the text.
    ''' </summary>
    Public Sub updateframe(ByVal LED As Integer, ByVal status As Integer)
        ConnectionToolStripStatusLabel.Text = CON_Status(language, status)
        Device_Comm_Status = status
        If LED = 1 Then 'red
            ConnectionToolStripStatusLabel.Image = My.Resources.LedRed
            grey_out(0)
        End If
        If LED = 2 Then ' green
            ConnectionToolStripStatusLabel.Image = My.Resources.LedGreen
            grey_out(1)
        End If

    End Sub

    ''' <summary>
    ''' Reacts to buffer states from the reading side. Code 1 slows axis refreshes, code 2 resumes
    ''' them and code 3 reports an error and stops the timer.
    ''' </summary>
    Public Sub buffer_error(ByVal err As Integer)


        If err = 1 Then
            ' Input buffer overrun
            interval_loop_set = interval_loop_set + 1
            interval_loop_block = True

        End If

        If err = 2 Then
            ' keep going
            interval_loop_block = False
        End If

        If err = 3 Then
            ERROR_Messages(language, err)
            ' Besides showing the message, this clears timer_active, the flag for acquisition
            ' timing.
            timer_active = False
        End If

    End Sub

End Class
