Imports System.Reflection
Imports System.Threading
Imports Microsoft.Win32
Imports ZedGraph

''' <summary>Acquisition modes, readout, averaging, preferences, chart menu.</summary>
<Order(1)>
Public Class ViewTests

    ''' <summary>
    ''' Program.Reset leaves each test the same state: 1000 in the meter file, graph view, averaging
    ''' off, no open message, autogain and no filter.
    ''' </summary>
    <SetUp>
    Public Sub Reset()
        Program.Reset()
    End Sub

    ''' <summary>
    ''' Read this scale only inside Program.Ui, on the window's thread.
    ''' </summary>
    Private Shared Function Axis() As Scale
        Return Program.Main.zg1.GraphPane.XAxis.Scale
    End Function

    ''' <summary>
    ''' Calls a non-public On… handler by reflection, so that a test can fire leave, lost-focus, key
    ''' and mouse events that PerformClick cannot produce.
    ''' </summary>
    Private Shared Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As Object)
        Dim handler As MethodInfo = Nothing
        Dim type As Type = target.GetType()
        ' DeclaredOnly finds only methods declared on that exact type, so the search climbs base
        ' types until one declares the handler.
        Do While handler Is Nothing
            handler = type.GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
            type = type.BaseType
        Loop
        ' The handler runs on the window's thread, and args is passed as its single parameter.
        Program.Ui(Sub() handler.Invoke(target, {args}))
    End Sub

    ''' <summary>
    ''' Clicking the menu opens the default preferences instance, which is then fetched from
    ''' My.Forms. The tests expect the main window to be disabled while it is open.
    ''' </summary>
    Private Shared Function Preferences() As FRM_Preferences
        Program.Ui(Sub() Program.Main.EinstellungenToolStripMenuItem.PerformClick())
        Return Program.Ui(Function() OPM150.My.MyProject.Forms.FRM_Preferences)
    End Function

    Private Shared Function ChartMenu() As ToolStripItemCollection
        ' The items are read only after the menu has been shown at a point inside the chart.
        Program.Ui(Sub() Program.Main.zg1.ContextMenuStrip.Show(Program.Main.zg1, New Point(200, 150)))
        Return Program.Ui(Function() Program.Main.zg1.ContextMenuStrip.Items)
    End Function

    ''' <summary>
    ''' Matches by Tag rather than text, so it works in any language. Closing the menu afterwards
    ''' lets the next ChartMenu call open it afresh.
    ''' </summary>
    Private Shared Sub ClickChartMenu(ByVal tag As String)
        For Each item As ToolStripItem In ChartMenu()
            If CStr(item.Tag) = tag Then Program.Ui(Sub() item.PerformClick())
        Next
        Program.Ui(Sub() Program.Main.zg1.ContextMenuStrip.Close())
    End Sub

    <Test>
    Public Sub ScrollRepeatStopAndClear()
        Program.Ui(Sub() Program.Main.ScrollModeToolStripMenuItem.PerformClick())
        ' More than 60 points exceeds the stored repeat width of 50, so the axis must already have
        ' scrolled.
        Program.WaitFor(Function() Program.Points().Count > 60, "scrolling past the graph width")
        Program.Ui(Sub() Program.Main.StopToolStripMenuItem.PerformClick())
        ' After Stop, the X axis ends at the last point index (Count − 1) and still spans exactly
        ' the repeat width.
        Program.Ui(Sub() Assert.AreEqual(Program.Points().Count - 1, Axis().Max, 0.001))
        Assert.AreEqual(50.0, Program.Ui(Function() Axis().Max - Axis().Min))
        ' Two counts taken 300 ms apart must match, showing that acquisition halted rather than
        ' slowed.
        Thread.Sleep(300)
        Dim stopped As Integer = Program.Ui(Function() Program.Points().Count)
        Thread.Sleep(300)
        Assert.AreEqual(stopped, Program.Ui(Function() Program.Points().Count), "Stop halts")
        Program.Ui(Sub() Program.Main.ClearGraphToolStripButton.PerformClick())
        Assert.AreEqual(0, Program.Ui(Function() Program.Points().Count), "Clear empties")
        ' Repeat mode fills the width and then starts over. A count of at least 45 followed by
        ' fewer than 10 can only come from that clear, and the axis stays at 50.
        Program.Ui(Sub() Program.Main.WiederholungToolStripMenuItem.PerformClick())
        Program.WaitFor(Function() Program.Points().Count >= 45, "a full repeat width")
        Program.WaitFor(Function() Program.Points().Count < 10, "the repeat clear")
        Assert.AreEqual(50.0, Program.Ui(Function() Axis().Max))
    End Sub

    <Test>
    Public Sub SamplingPeriodIsStoredAndAtLeast30ms()
        ' Each change to the text applies at once, to both the timer interval and the stored
        ' time_delay.
        Program.Ui(Sub() Program.Main.SamplingPeriodToolStripTextBox.Text = "70")
        Assert.AreEqual(70, OPM150.MOD_Timer.Interval)
        Assert.AreEqual("70", Registry.GetValue(Program.Key, "time_delay", ""))
        Program.Ui(Sub() Program.Main.SamplingPeriodToolStripTextBox.Text = "20")
        ' 20 is below the 30 ms minimum, and the correction happens when focus leaves the box, so
        ' OnLeave is raised. Text, registry and timer all become 30.
        Raise(Program.Main.SamplingPeriodToolStripTextBox, "OnLeave", EventArgs.Empty)
        Assert.AreEqual({"30", "30"}, {Program.Ui(Function() Program.Main.SamplingPeriodToolStripTextBox.Text), Registry.GetValue(Program.Key, "time_delay", "")})
        Assert.AreEqual(30, OPM150.MOD_Timer.Interval)
        ' Restores the period of 40 stored at start, which later tests rely on.
        Program.Ui(Sub() Program.Main.SamplingPeriodToolStripTextBox.Text = "40")
    End Sub

    <Test>
    Public Sub YAxisTitleTakesTheUnitOfItsScale()
        ' The meter file holds nW, so 2000000 nW = 2 mW. The chart is cleared before the 300 nW
        ' reading so that only those points remain on it.
        Program.Meter("2000000")
        Program.WaitForPower(2000000)
        Program.WaitFor(Function() Program.Main.zg1.GraphPane.YAxis.Title.Text.EndsWith("mW"), "the mW title")
        Program.Meter("300")
        Program.Ui(Sub() Program.Main.LöschenToolStripMenuItem.PerformClick())
        Program.WaitForPower(300)
        Program.WaitFor(Function() Program.Main.zg1.GraphPane.YAxis.Title.Text.EndsWith("nW"), "the nW title")
    End Sub

    <Test>
    Public Sub DigitalReadoutShowsThePowerWithItsUnit()
        ' 2500 nW is expected as 2.5 followed by µW. CStr gives 2.5 with the current culture's
        ' decimal separator.
        Program.Meter("2500")
        Program.Ui(Sub() Program.Main.DisplayToolStripButton.PerformClick())
        ' The readout runs the timer at the stored delay_display of 200 ms, and switching back to
        ' the graph restores time_delay of 40.
        Assert.AreEqual(200, OPM150.MOD_Timer.Interval)
        Program.WaitFor(Function() Program.Main.lbl_powerdisplay.Text = CStr(2.5) & "µW", "2.5µW in the readout")
        Assert.IsFalse(Program.Ui(Function() Program.Main.zg1.Visible))
        Program.Ui(Sub() Program.Main.GraphToolStripButton.PerformClick())
        Assert.IsTrue(Program.Ui(Function() Program.Main.zg1.Visible And Not Program.Main.lbl_powerdisplay.Visible))
        Assert.AreEqual(40, OPM150.MOD_Timer.Interval)
    End Sub

    <Test>
    Public Sub AveragingSmoothsAStep()
        Program.WaitForPower(1000)
        Program.Ui(Sub() Program.Main.AveragingToolStripButton.PerformClick())
        Assert.IsTrue(Program.Main.averaging_mode)
        ' Waits until acquisition_init reaches average_samples (4), i.e. the averaging window is
        ' full of samples.
        Program.WaitFor(Function() OPM150.MOD_Communication.acquisition_init = Program.Main.average_samples, "averaging over the stored samples")
        Program.Meter("2000")
        ' After the step from 1000 to 2000 nW, a point strictly between 1100 and 1900 shows a
        ' mixed window. For example, two old and two new samples average to 1500. A reading within
        ' 20 of 2000 follows once only new samples remain.
        Program.WaitFor(Function() Program.Points()(Program.Points().Count - 1).Y > 1100 And Program.Points()(Program.Points().Count - 1).Y < 1900, "an averaged step")
        Program.WaitFor(Function() Math.Abs(Program.Points()(Program.Points().Count - 1).Y - 2000) < 20, "the new power")
        Program.Ui(Sub() Program.Main.AveragingToolStripButton.PerformClick())
        Assert.IsFalse(Program.Main.averaging_mode)
    End Sub

    <Test>
    Public Sub PreferencesAreCheckedStoredAndApplied()
        Dim form As FRM_Preferences = Preferences()
        Assert.IsFalse(Program.Ui(Function() Program.Main.Enabled))
        ' The fields show the stored 50, 40, 200 and 4.
        Assert.AreEqual({"50", "40", "200", "4"}, Program.Ui(Function() {form.Txt_repeat_xwidth.Text, form.txt_set_timedelay.Text, form.txt_set_displaydelay.Text, form.txt_set_average.Text}))
        Program.Ui(Sub() form.Txt_repeat_xwidth.Text = "5")
        ' Range checks run on lost focus: repeat width 5 is raised to 10 and 1 average to 2.
        Raise(form.Txt_repeat_xwidth, "OnLostFocus", EventArgs.Empty)
        Program.Ui(Sub() form.txt_set_average.Text = "1")
        Raise(form.txt_set_average, "OnLostFocus", EventArgs.Empty)
        Assert.AreEqual({"10", "2"}, Program.Ui(Function() {form.Txt_repeat_xwidth.Text, form.txt_set_average.Text}))
        ' A lone "." is no number, so the previous 2 is kept.
        Program.Ui(Sub() form.txt_set_average.Text = ".")
        Raise(form.txt_set_average, "OnLostFocus", EventArgs.Empty)
        Assert.AreEqual("2", Program.Ui(Function() form.txt_set_average.Text))
        Program.Ui(Sub() form.BTN_Set_Cancel.PerformClick())
        Assert.AreEqual({50, 4}, {Program.Main.repeat_xwidth, Program.Main.average_samples}, "Cancel keeps the old values")
        Assert.IsTrue(Program.Ui(Function() Program.Main.Enabled))

        ' OK applies and stores width 60, averages 6 and the dBm unit, which has index 1.
        form = Preferences()
        Program.Ui(Sub()
                       form.Txt_repeat_xwidth.Text = "60"
                       form.txt_set_average.Text = "6"
                       form.Pref_Radio_unit_dBm.Checked = True
                       form.BTN_set_OK.PerformClick()
                   End Sub)
        Assert.AreEqual({60, 6, 1}, {Program.Main.repeat_xwidth, Program.Main.average_samples, Program.Main.Units})
        Assert.AreEqual({"60", "6", "1"}, {Registry.GetValue(Program.Key, "X_repeat_width", ""), Registry.GetValue(Program.Key, "averaging_samples", ""), Registry.GetValue(Program.Key, "Units", "").ToString})
        ' A zero reading has no finite dBm value and shows as minus infinity. 1000 nW is 1 µW, and
        ' 10·log10(10⁻⁶ W / 10⁻³ W) gives −30 dBm.
        Program.Meter("0")
        Program.Ui(Sub() Program.Main.DisplayToolStripButton.PerformClick())
        Program.WaitFor(Function() Program.Main.lbl_powerdisplay.Text = "- " & ChrW(&H221E) & " dBm", "minus infinity dBm")
        Program.Meter("1000")
        Program.WaitFor(Function() Program.Main.lbl_powerdisplay.Text = "-30dBm", "-30dBm")
        Program.Ui(Sub() Program.Main.GraphToolStripButton.PerformClick())

        ' Puts back the width, averages and watt unit (0) that Start stored.
        form = Preferences()
        Program.Ui(Sub()
                       form.Txt_repeat_xwidth.Text = "50"
                       form.txt_set_average.Text = "4"
                       form.Pref_Radio_unit_W.Checked = True
                       form.BTN_set_OK.PerformClick()
                   End Sub)
        Assert.AreEqual(0, Program.Main.Units)
    End Sub

    <Test>
    Public Sub LanguageRelabelsWindowsMenusStatusAndMessages()
        ' The combo order is DE (0), EN (1), CN (2). The loop ends with EN so the program stays in
        ' English for later tests.
        For Each choice As Object() In {({0, "DE", "&Datei", "OPM150 Verbunden", "Gerät:"}), ({2, "CN", "文件", "OPM150 已连接", "设备"}), ({1, "EN", "&File", "OPM150 connected", "Device:"})}
            Dim form As FRM_Preferences = Preferences()
            Program.Ui(Sub()
                           form.Combo_Language.SelectedIndex = CInt(choice(0))
                           form.BTN_set_OK.PerformClick()
                       End Sub)
            Assert.AreEqual(choice(1), Registry.GetValue(Program.Key, "language", ""))
            Assert.AreEqual(choice.Skip(2).ToArray(), Program.Ui(Function() New Object() {Program.Main.DateiToolStripMenuItem.Text, Program.Main.ConnectionToolStripStatusLabel.Text, OPM150.My.MyProject.Forms.FRM_Info.Lbl_Device.Text}))
            ' Relabelling must keep the gain factor in the status text.
            StringAssert.Contains("= x ", Program.Ui(Function() Program.Main.GainToolStripStatusLabel.Text), "the gain is kept")
        Next
        ' With the language field set directly to DE, an out-of-range wavelength raises the German
        ' message. English and 0650 are restored afterwards.
        Program.Ui(Sub() Program.Main.language = "DE")
        Program.Ui(Sub() Program.Main.WavelengthToolStripTextBox.Text = "1500")
        StringAssert.StartsWith("Der zulässige Wellenlängenbereich", Program.CloseMessage())
        Program.Ui(Sub() Program.Main.language = "EN")
        Program.Ui(Sub() Program.Main.WavelengthToolStripTextBox.Text = "0650")
    End Sub

    <Test>
    Public Sub ChartMenuHasTheProgramsItemsAndShowsPointValues()
        ' The chart is cleared, then at least 30 points at 1000 nW and a step to 2000 nW are taken
        ' before stopping. This gives a fixed set of points.
        Program.Ui(Sub() Program.Main.LöschenToolStripMenuItem.PerformClick())
        Program.WaitForPower(1000)
        Program.WaitFor(Function() Program.Points().Count >= 30, "30 points")
        Program.Meter("2000")
        Program.WaitForPower(2000)
        Program.Ui(Sub() Program.Main.StopToolStripMenuItem.PerformClick())
        Dim items As ToolStripItemCollection = ChartMenu()
        Dim texts As New List(Of String)
        For Each item As ToolStripItem In items
            texts.Add(item.Text)
        Next
        Program.Ui(Sub() Program.Main.zg1.ContextMenuStrip.Close())
        Dim expected As New List(Of String)
        ' The expected menu texts are entries 1 to 11 of Context_menue_fill for English, compared
        ' in order.
        For point As Integer = 1 To 11
            expected.Add(Context_menue_fill("EN", point, 3))
        Next
        Assert.AreEqual(expected, texts)

        ' show_val toggles: the first click turns point values off and the second turns them back
        ' on.
        ClickChartMenu("show_val")
        Assert.IsFalse(Program.Ui(Function() Program.Main.zg1.IsShowPointValues))
        ClickChartMenu("show_val")
        ClickChartMenu("Begin_zero")
        Assert.IsTrue(Program.Main.begin_zero)
        ' The middle point's index and power are converted to pixels, after Refresh so that the
        ' transform uses the current scales. A mouse move there makes the chart fill its private
        ' tooltip, which is read by reflection.
        Dim middle As Integer = Program.Ui(Function() Program.Points().Count \ 2)
        Dim tip As String = Program.Ui(Function()
                                           Dim chart As ZedGraphControl = Program.Main.zg1
                                           chart.Refresh()
                                           Dim at As PointF = chart.GraphPane.GeneralTransform(middle, Program.Points()(middle).Y, CoordType.AxisXYScale)
                                           Raise(chart, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, CInt(at.X), CInt(at.Y), 0))
                                           Dim tooltip As ToolTip = CType(GetType(ZedGraphControl).GetField("pointToolTip", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(chart), ToolTip)
                                           Return tooltip.GetToolTip(chart)
                                       End Function)
        ' The X value equals the point index, and the power is rounded to 2 decimals with " nW".
        Assert.AreEqual("Channel 1" & graph_pointevent("EN", Math.Round(Program.Ui(Function() Program.Points()(middle).Y), 2) & " nW") & middle, tip)
        ClickChartMenu("Begin_zero")
        Assert.IsFalse(Program.Main.begin_zero)

        Dim graph As ZedGraphControl = Program.Main.zg1
        Dim shown As Double = Program.Ui(Function() Axis().Max - Axis().Min)
        Dim frame As RectangleF = Program.Ui(Function() graph.GraphPane.Chart.Rect)
        ' Dragging from a quarter to half of the chart rectangle selects about a quarter of the
        ' width, so the span must drop below half. undo_all must restore the original span.
        Raise(graph, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, CInt(frame.Left + frame.Width / 4), CInt(frame.Top + frame.Height / 4), 0))
        Raise(graph, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, CInt(frame.Left + frame.Width / 2), CInt(frame.Top + frame.Height / 2), 0))
        Raise(graph, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, CInt(frame.Left + frame.Width / 2), CInt(frame.Top + frame.Height / 2), 0))
        Assert.Less(Program.Ui(Function() Axis().Max - Axis().Min), shown / 2, "a drag zoom narrows the chart")
        ClickChartMenu("undo_all")
        Assert.AreEqual(shown, Program.Ui(Function() Axis().Max - Axis().Min))
    End Sub

    <Test>
    Public Sub ManualScaleFixesTheYAxis()
        Dim scale As Scale = Program.Main.zg1.GraphPane.YAxis.Scale
        Dim shown As Double() = Program.Ui(Function() {scale.Min, scale.Max})
        ClickChartMenu("Manuscale")
        Dim form As FRM_MScale = Program.Ui(Function() OPM150.My.MyProject.Forms.FRM_MScale)
        Program.Ui(Sub()
                       form.Txt_MScale_Min.Text = "."
                       form.Txt_MScale_Max.Text = "1..2"
                   End Sub)
        ' Neither "." nor "1..2" parses. Enter still closes the form and re-enables the main
        ' window, but leaves the axis unchanged.
        Raise(form.Txt_MScale_Max, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        Assert.AreEqual(shown, Program.Ui(Function() {scale.Min, scale.Max}), "text that is no number leaves the axis")
        Assert.IsTrue(Program.Ui(Function() Program.Main.Enabled And form.IsDisposed))

        ClickChartMenu("Manuscale")
        form = Program.Ui(Function() OPM150.My.MyProject.Forms.FRM_MScale)
        Assert.IsFalse(Program.Ui(Function() Program.Main.Enabled))
        ' The culture is switched to German to check that "2.5" is still read with a point. Min 5
        ' and max 2.5 with unit index 1 give an axis of 2500 to 5000, ordered and multiplied by
        ' 1000.
        Program.Ui(Sub()
                       Dim culture As Globalization.CultureInfo = Thread.CurrentThread.CurrentCulture
                       Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                       form.Txt_MScale_Min.Text = "5"
                       form.Txt_MScale_Max.Text = "2.5"
                       form.Combo_MScale.SelectedIndex = 1
                       Raise(form.Txt_MScale_Max, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                       Thread.CurrentThread.CurrentCulture = culture
                   End Sub)
        Assert.AreEqual({2500.0, 5000.0}, Program.Ui(Function() {scale.Min, scale.Max}), "the decimal point under German settings")
        ' The manual scale sets its flag and clears autoscale, and the Autoscale item sets
        ' autoscale back.
        Assert.IsTrue(Program.Ui(Function() Program.Main.Enabled And Program.Main.context_menue_manuellscale And Not Program.Main.context_menue_autoscale))
        ClickChartMenu("Autoscale")
        Assert.IsTrue(Program.Main.context_menue_autoscale)
    End Sub

    <Test>
    Public Sub AboutShowsVersionCopyrightAndDisclaimer()
        Program.Ui(Sub() Program.Main.InfoToolStripMenuItem.PerformClick())
        Dim about As FRM_About = Program.Ui(Function() OPM150.My.MyProject.Forms.FRM_About)
        Assert.IsFalse(Program.Ui(Function() Program.Main.Enabled))
        Assert.AreEqual({"Version", "1.0.0.0", "Copyright", "Copyright © Dortetor Engineering", disclaimer("EN")},
                        Program.Ui(Function() {about.LabelVersion.Text, about.Lbl_Version.Text, about.LabelCopyright.Text, about.Lbl_Copyright.Text, about.Txt_Disclaimer.Text}))
        Program.Ui(Sub() about.Btn_OK.PerformClick())
        Assert.IsTrue(Program.Ui(Function() Program.Main.Enabled))
    End Sub
End Class
