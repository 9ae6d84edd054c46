' Handles the menus of the main measurement window. It saves the first ZedGraph curve with a
' six-line header, reads that layout back onto the curve, loads wavelength-correction filter files
' into free rows of Filter_array, and switches menu and toolbar items between greyed-out, normal
' and active states. Each filter load ends in check_minmax_wavelength, which narrows the
' detector's wavelength limits to the active filters' ranges. The status-bar filter text is
' rebuilt from the checked filter items at the same point. Several handlers only send short
' command strings through Send_Device. The acquisition items set the shared flags timer_active,
' acquisition_init, Modus_repeat and Modus_scroll together with the X-axis range.
Imports ZedGraph

Imports System.IO
Imports System.Globalization

Partial Public Class FRM_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reapplies the shared settings to the graph and the status bar. lang_change reloads all texts
    ''' through language_change but keeps the current gain value. unit_change resets the X axis to
    ''' 0..1 and clears the plot, so no points drawn in the previous unit remain.
    ''' </summary>
    Sub settings_init(ByVal lang_change As Boolean, ByVal unit_change As Boolean)

        Dim vorübergehend As String

        If begin_zero Then zg1.GraphPane.YAxis.Scale.Min = 0

        ' The power-display delay is assigned second, so when both the graph and the display label
        ' are visible the timer uses delay_display.
        If zg1.Visible Then MOD_Timer.Interval = time_delay
        If lbl_powerdisplay.Visible Then MOD_Timer.Interval = delay_display

        If unit_change Then
            zg1.GraphPane.XAxis.Scale.Max = 1
            zg1.GraphPane.XAxis.Scale.Min = 0
            Call Graph_clear()
        End If
        ' The title gets two blanks because the open handler replaces the title's last two
        ' characters with a unit, and that needs a title at least two characters long.
        zg1.GraphPane.YAxis.Title.Text = "  "
        zg1.AxisChange()
        zg1.Invalidate()

        If lang_change Then
            ' Keeps whatever follows "= " in the gain label. IndexOf is zero-based and Mid is
            ' one-based, so +2 starts one character after the "=". For "Gain = 3", IndexOf gives 5
            ' and Mid from 7 returns " 3", which is appended again after language_change has
            ' rewritten the label. Without an "=", Mid starts at 1 and the whole text is kept.
            vorübergehend = Mid(GainToolStripStatusLabel.Text, GainToolStripStatusLabel.Text.IndexOf("=") + 2)
            language_change(language, "ALL")
            GainToolStripStatusLabel.Text = GainToolStripStatusLabel.Text & vorübergehend
        End If

        ConnectionToolStripStatusLabel.Text = CON_Status(language, Device_Comm_Status)

        SamplingPeriodToolStripTextBox.Text = time_delay

    End Sub

    ''' <summary>
    ''' Writes the first curve's Y values to a text file after six header lines. Any runtime error
    ''' jumps to ERROR_TRAP and shows message 1 instead of propagating.
    ''' </summary>
    Private Sub SpeichernToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernToolStripMenuItem.Click

        On Error GoTo ERROR_TRAP

        Dim saveFileDialog1 As New SaveFileDialog()
        Dim oLineItem As LineItem
        Dim i As Integer
        Dim oCurveList As IPointList

        Dim sw As StreamWriter

        ' An empty curve list raises an error here, which lands in ERROR_TRAP.
        oLineItem = CType(zg1.GraphPane.CurveList(0), LineItem)

        If oLineItem Is Nothing Then Exit Sub

        oCurveList = oLineItem.Points

        Call Send_Device("$I")

        ' Only the first save asks for a name, and File_Path is set only when the dialog returns
        ' OK. Later saves reuse File_Path without a dialog, so FilterIndex keeps its default of 1
        ' and the single-line layout is written whatever the extension.
        If File_Path = "" Then
            saveFileDialog1.Filter = "TZA files (*.TZA)|*.TZA|All files (*.*)|*.*|CSV files (*.CSV)|*.CSV"
            saveFileDialog1.FilterIndex = 1
            saveFileDialog1.RestoreDirectory = True
            saveFileDialog1.AddExtension = True

            If saveFileDialog1.ShowDialog() = DialogResult.OK Then
                File_Path = saveFileDialog1.FileName
            Else
                Exit Sub
            End If

        Else
            saveFileDialog1.FileName = File_Path
        End If

        ' Daten in die Datei speichern
        sw = New StreamWriter(saveFileDialog1.FileName, False)
        ' The writer was opened with append False, so an existing file is overwritten.
        If Not (sw Is Nothing Or oCurveList Is Nothing) Then


            ' The header is exactly six lines (time, detector, wavelength, sampling period,
            ' filters, unit), which the open handler skips one ReadLine each before parsing data.
            sw.Write("Date and time :" & Date.Now.ToLocalTime())
            sw.Write(ControlChars.NewLine)

            sw.Write("Detektor: " & detector_name)
            sw.Write(ControlChars.NewLine)

            sw.Write("Wavelength: " & WavelengthToolStripTextBox.Text & "nm")
            sw.Write(ControlChars.NewLine)

            sw.Write("Sampling rate: " & SamplingPeriodToolStripTextBox.Text & "ms")
            sw.Write(ControlChars.NewLine)

            ' Every checked filter's menu text is written followed by "; ", all on this one header
            ' line.
            sw.Write("Filter: ")
            If Filter1ToolStripMenuItem.Checked Then
                sw.Write(Filter1ToolStripMenuItem.Text & "; ")
            End If
            If Filter2ToolStripMenuItem.Checked Then
                sw.Write(Filter2ToolStripMenuItem.Text & "; ")
            End If
            If Filter3ToolStripMenuItem.Checked Then
                sw.Write(Filter3ToolStripMenuItem.Text & "; ")
            End If
            If Filter4ToolStripMenuItem.Checked Then
                sw.Write(Filter4ToolStripMenuItem.Text & "; ")
            End If
            If Filter5ToolStripMenuItem.Checked Then
                sw.Write(Filter5ToolStripMenuItem.Text & "; ")
            End If
            If NoFilterToolStripMenuItem.Checked Then
                sw.Write(NoFilterToolStripMenuItem.Text & "; ")
            End If
            sw.Write(ControlChars.NewLine)

            ' Units 0 labels the values nW; any other value labels them dBm.
            If Units = 0 Then
                sw.Write("Unit: nW")
            Else
                sw.Write("Unit: dBm")
            End If
            sw.Write(ControlChars.NewLine)

            ' CSV (FilterIndex 3) writes one "index;value" line per point. Every other choice
            ' writes all values on one line, each followed by ";", which is the layout the open
            ' handler parses. Y values 1.234 and 5.678 give "0;1.23" and "1;5.68" as CSV, or
            ' "1.23;5.68;" otherwise, using the current culture's decimal separator.
            For i = 0 To oCurveList.Count - 1

                If Not oCurveList(i) Is Nothing Then
                    If saveFileDialog1.FilterIndex = 3 Then 'CSV file
                        sw.Write(i)
                        sw.Write(";")
                        sw.Write(Math.Round(oCurveList.Item(i).Y, 2))
                        sw.Write(ControlChars.NewLine)

                    Else
                        sw.Write(Math.Round(oCurveList.Item(i).Y, 2))
                        sw.Write(";")
                    End If
                End If
            Next
            sw.Dispose()
            sw.Close()
        End If

        Exit Sub

' Failures in the dialog, the device call or the file writing all end here with message 1.
ERROR_TRAP:
        Call ERROR_Messages(language, 1)

    End Sub

    ''' <summary>
    ''' Reads a file in the single-line layout back into the first curve, using each field's
    ''' position as its X value. It then widens the X axis to fit and relabels the Y axis with a
    ''' unit prefix matching the magnitude ZedGraph picks.
    ''' </summary>
    Private Sub ÖffnenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ÖffnenToolStripMenuItem.Click

        On Error GoTo ERROR_TRAP

        Dim i As Integer
        Dim openFileDialog1 As New OpenFileDialog
        Dim oLineItem As LineItem
        Dim input_string As String
        Dim counter As Integer
        Dim oCurveList As IPointListEdit
        Dim pointer As Integer
        Dim s As Double
        Dim oScale As ZedGraph.Scale

        Dim sr As StreamReader

        oLineItem = CType(zg1.GraphPane.CurveList(0), LineItem)

        If oLineItem Is Nothing Then Exit Sub

        oCurveList = oLineItem.Points
        If oCurveList Is Nothing Then Exit Sub

        openFileDialog1.Filter = "TZA files (*.TZA)|*.TZA|All files (*.*)|*.*"
        openFileDialog1.FilterIndex = 1
        openFileDialog1.RestoreDirectory = True


        ' Graph_clear runs only after the file has opened, so Cancel or an unopenable file leaves
        ' the current curve in place.
        If openFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            sr = New StreamReader(openFileDialog1.FileName, False)

            If Not (sr Is Nothing Or oCurveList Is Nothing) Then

                Call Graph_clear()

                'skip first lines
                For i = 0 To 5
                    ' Six ReadLine calls, one per header line the save handler writes.
                    input_string = sr.ReadLine
                Next

                input_string = sr.ReadToEnd

                ' The loop runs once more than there are semicolons. For "1,5;2,25;" there are
                ' two, so counter runs 0..2. Pass 0 finds ";" at 4 and adds (0, 1.5), leaving
                ' "2,25;". Pass 1 adds (1, 2.25), leaving "". Pass 2 finds no ";" (InStr 0) and
                ' adds nothing.
                For counter = 0 To StringCount(input_string, ";", StringComparison.Ordinal)
                    pointer = InStr(input_string, ";")
                    ' A field is taken only when text precedes the ";"; anything after the last
                    ' ";" is never parsed.
                    If pointer > 1 Then
                        oCurveList.Add(counter, double_parser(Microsoft.VisualBasic.Left(input_string, pointer - 1)))
                        input_string = Microsoft.VisualBasic.Right(input_string, Microsoft.VisualBasic.Len(input_string) - pointer)
                    End If
                Next

                sr.Dispose()
                sr.Close()

                ' s is one past the last point. When s comes within one major step of the right
                ' edge, the axis is stretched to s plus one major step and restarted at 0. With
                ' Max 50 and MajorStep 10, 100 points give s = 101 > 40, so Max becomes 111.
                s = oCurveList.Count + 1

                oScale = zg1.GraphPane.XAxis.Scale

                If s > oScale.Max - oScale.MajorStep Then
                    oScale.Max = oScale.MajorStep + s
                    oScale.Min = 0

                End If

                ' AxisChange lets ZedGraph choose the Y scale and its magnitude Mag, which the
                ' title is then built from.
                zg1.AxisChange()

                ' With IsOmitMag, ZedGraph leaves the power-of-ten factor out of the title, so the
                ' prefix set below carries the magnitude instead.
                zg1.GraphPane.YAxis.Title.IsOmitMag = True

                If Units = 0 Then
                    ' Values are in nW, so a Mag of 3, 6, 9 or 12 means the axis reads in µW, mW,
                    ' W or kW. The title's last two characters are replaced, and " W" keeps that
                    ' two-character width. Any other Mag leaves the title unchanged.
                    Select Case zg1.GraphPane.YAxis.Scale.Mag
                        Case 0
                            zg1.GraphPane.YAxis.Title.Text = Microsoft.VisualBasic.Left(zg1.GraphPane.YAxis.Title.Text, Microsoft.VisualBasic.Len(zg1.GraphPane.YAxis.Title.Text) - 2) & "nW"
                        Case 3
                            zg1.GraphPane.YAxis.Title.Text = Microsoft.VisualBasic.Left(zg1.GraphPane.YAxis.Title.Text, Microsoft.VisualBasic.Len(zg1.GraphPane.YAxis.Title.Text) - 2) & "µW"
                        Case 6
                            zg1.GraphPane.YAxis.Title.Text = Microsoft.VisualBasic.Left(zg1.GraphPane.YAxis.Title.Text, Microsoft.VisualBasic.Len(zg1.GraphPane.YAxis.Title.Text) - 2) & "mW"
                        Case 9
                            zg1.GraphPane.YAxis.Title.Text = Microsoft.VisualBasic.Left(zg1.GraphPane.YAxis.Title.Text, Microsoft.VisualBasic.Len(zg1.GraphPane.YAxis.Title.Text) - 2) & " W"
                        Case 12
                            zg1.GraphPane.YAxis.Title.Text = Microsoft.VisualBasic.Left(zg1.GraphPane.YAxis.Title.Text, Microsoft.VisualBasic.Len(zg1.GraphPane.YAxis.Title.Text) - 2) & "kW"
                    End Select
                Else
                    ' As in redraw_graph, the dBm title is the unit alone.
                    zg1.GraphPane.YAxis.Title.Text = "dBm"
                End If

                zg1.Invalidate()

            End If

        End If

        Exit Sub

ERROR_TRAP:
        ' sr is still Nothing when the error came before the file opened, hence the check; every
        ' failure here reports message 2.
        If Not sr Is Nothing Then sr.Close()
        Call ERROR_Messages(language, 2)

    End Sub


    ''' <summary>
    ''' Loads a filter file into the first free row 1 to 5 of Filter_array and shows it as a checked
    ''' menu entry. The file holds the name, the lower and upper wavelength, then one correction
    ''' value per line.
    ''' </summary>
    Private Sub LoadFilterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadFilterToolStripMenuItem.Click

        On Error GoTo ERROR_TRAP

        Dim openFileDialog1 As New OpenFileDialog()
        Dim sr As StreamReader
        Dim input_string As String
        Dim filter_name As String = ""
        Dim filter_max As Integer

        input_string = ""
        filter_name = ""

        openFileDialog1.Filter = "FLT files (*.FLT)|*.FLT|All files (*.*)|*.*"
        openFileDialog1.FilterIndex = 1
        openFileDialog1.RestoreDirectory = True

        If openFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then


            ' 7 marks "no free row"; the loop replaces it with the first row whose column-0 flag
            ' is 0.
            Filter_counter = 7


            For filter_max = 1 To 5
                If Filter_array(filter_max, 0) = 0 Then
                    Filter_counter = filter_max
                    Exit For
                End If
            Next


            ' With all five rows in use, message 4 appears and no file is read. This exit also
            ' skips the status-bar and wavelength-limit refresh at the end.
            If Filter_counter = 7 Then
                Call ERROR_Messages(language, 4)
                Exit Sub
            End If


            sr = New StreamReader(openFileDialog1.FileName, False)


            filter_max = 0
            Do
                input_string = sr.ReadLine

                If filter_max = 0 Then
                    filter_name = input_string
                    ' Column 0 of a row is its in-use flag; it stays 0 until the whole file is
                    ' read (Select Case below), so a broken file leaves the row free. Columns 1
                    ' and 2 hold the lower and upper wavelength, and from column 3 on the
                    ' correction values.
                Else
                    ' A line double_parser cannot read, or more lines than the array's second
                    ' dimension holds, raises an error ending in ERROR_TRAP with message 2.
                    Filter_array(Filter_counter, filter_max) = double_parser(input_string)
                End If

                filter_max += 1
            Loop While sr.EndOfStream = False

            ' The line count must match the wavelength range in steps of 10: name, lower, upper
            ' and one value per step including both ends. 400 to 1100 needs CInt(700 / 10) + 4 =
            ' 74 lines, that is 71 correction values.
            If filter_max <> CInt((Filter_array(Filter_counter, 2) - Filter_array(Filter_counter, 1)) / 10) + 4 Then
                GoTo ERROR_TRAP

            End If

            sr.Dispose()
            sr.Close()

            ' A loaded filter is switched on at once. "No filter" is unchecked, row 0's flag is
            ' cleared, and the new row's flag is set to 1. Both menu copies of that row are
            ' renamed and shown, and the first copy is checked.
            NoFilterToolStripMenuItem.Checked = False
            Filter_array(0, 0) = 0

            Select Case Filter_counter
                Case 1
                    Filter_array(1, 0) = 1
                    Filter1ToolStripMenuItem.Text = filter_name
                    Filter1ToolStripMenuItem1.Text = filter_name
                    Filter1ToolStripMenuItem.Visible = True
                    Filter1ToolStripMenuItem1.Visible = True
                    Filter1ToolStripMenuItem.Checked = True

                Case 2
                    Filter_array(2, 0) = 1
                    Filter2ToolStripMenuItem.Text = filter_name
                    Filter2ToolStripMenuItem1.Text = filter_name
                    Filter2ToolStripMenuItem.Visible = True
                    Filter2ToolStripMenuItem1.Visible = True
                    Filter2ToolStripMenuItem.Checked = True

                Case 3
                    Filter_array(3, 0) = 1
                    Filter3ToolStripMenuItem.Text = filter_name
                    Filter3ToolStripMenuItem1.Text = filter_name
                    Filter3ToolStripMenuItem.Visible = True
                    Filter3ToolStripMenuItem1.Visible = True
                    Filter3ToolStripMenuItem.Checked = True

                Case 4
                    Filter_array(4, 0) = 1
                    Filter4ToolStripMenuItem.Text = filter_name
                    Filter4ToolStripMenuItem1.Text = filter_name
                    Filter4ToolStripMenuItem.Visible = True
                    Filter4ToolStripMenuItem1.Visible = True
                    Filter4ToolStripMenuItem.Checked = True

                Case 5
                    Filter_array(5, 0) = 1
                    Filter5ToolStripMenuItem.Text = filter_name
                    Filter5ToolStripMenuItem1.Text = filter_name
                    Filter5ToolStripMenuItem.Visible = True
                    Filter5ToolStripMenuItem1.Visible = True
                    Filter5ToolStripMenuItem.Checked = True


            End Select

        End If

        ' These also run when the dialog is cancelled, refreshing the status text and the
        ' wavelength limits from the current checks and flags.
        Call filtername_to_statusbar()
        Call check_minmax_wavelength()

        Exit Sub

ERROR_TRAP:
        If Not sr Is Nothing Then sr.Close()
        Call ERROR_Messages(language, 2)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Accepts both "," and "." as decimal separator by turning each into the current culture's
    ''' separator before CDbl, so "1.5" and "1,5" both give 1.5. A value with a thousands separator
    ''' such as "1,234.5" ends up with two separators and fails. Nothing or empty input also raises
    ''' an error, which the caller must handle.
    ''' </summary>
    Public Function double_parser(ByVal input_string As String) As Double

        input_string = input_string.Replace(",", CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        input_string = input_string.Replace(".", CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)

        double_parser = CDbl(input_string)
    End Function

    ''' <summary>
    ''' Writes the checked filters after the colon of the filter status label, joined with " + ".
    ''' </summary>
    Private Sub filtername_to_statusbar()


        Dim input_string As String

        input_string = ""

        If Filter1ToolStripMenuItem.Checked Then
            input_string = input_string & Filter1ToolStripMenuItem.Text & " + "
        End If

        If Filter2ToolStripMenuItem.Checked Then
            input_string = input_string & Filter2ToolStripMenuItem.Text & " + "
        End If

        If Filter3ToolStripMenuItem.Checked Then
            input_string = input_string & Filter3ToolStripMenuItem.Text & " + "
        End If

        If Filter4ToolStripMenuItem.Checked Then
            input_string = input_string & Filter4ToolStripMenuItem.Text & " + "
        End If

        If Filter5ToolStripMenuItem.Checked Then
            input_string = input_string & Filter5ToolStripMenuItem.Text & " + "
        End If

        ' Remove cuts the final "+ " but leaves a trailing blank, so checked filters A and B give
        ' "A + B ". With none checked the text is " -".
        If input_string <> "" Then
            input_string = input_string.Remove(Microsoft.VisualBasic.Len(input_string) - 2, 2)
        Else
            input_string = " -"
        End If

        ' Everything after the first ":" is dropped before the new list is appended. InStr is
        ' one-based, so Remove at that position keeps the colon: "Filter: A " becomes "Filter:"
        ' and then "Filter: B ". A label without ":" makes InStr return 0, and Remove(0) empties
        ' it.
        If InStr(FilterToolStripStatusLabel.Text, ":") <> Microsoft.VisualBasic.Len(FilterToolStripStatusLabel.Text) Then
            FilterToolStripStatusLabel.Text = FilterToolStripStatusLabel.Text.Remove(InStr(FilterToolStripStatusLabel.Text, ":"))
        End If

        FilterToolStripStatusLabel.Text = FilterToolStripStatusLabel.Text & " " & input_string

    End Sub

    ''' <summary>
    ''' Centres the power display label in the form and scales its 40-point font by the current
    ''' client width over Form_width_init. Widths 800 and 1200 give 60 points; a Form_width_init of
    ''' 0 or less keeps 40.
    ''' </summary>
    Sub SetSize_LCD()

        Dim t As Integer
        Dim x As Single

        ' Two passes: the second centres the label again using the size it has after the first
        ' font change.
        For t = 0 To 1

            lbl_powerdisplay.Left = CInt(Me.Width / 2 - lbl_powerdisplay.Width / 2)
            lbl_powerdisplay.Top = CInt(Me.Height / 2 - lbl_powerdisplay.Height / 2)
            If Form_width_init > 0 Then
                x = CSng(ClientSize.Width / Form_width_init)
            Else
                x = 1
            End If

            lbl_powerdisplay.Font = New Font(lbl_powerdisplay.Font.Name, x * 40)

        Next

    End Sub

    ''' <summary>
    ''' Counts occurrences of Find in Text, returning -1 when Find is Nothing or empty. Each search
    ''' restarts one character after the last hit, so overlapping matches count: "aaa" holds "aa"
    ''' twice.
    ''' </summary>
    Private Function StringCount(ByVal Text As String, ByVal Find As String, ByVal CompareType As StringComparison) As Integer

        If IsNothing(Find) OrElse Find.Length = 0 Then
            Return -1 'no
        Else
            Dim Counts As Integer = 0, Index As Integer = -1
            Do
                Index = Text.IndexOf(Find, Index + 1, CompareType)
                If Index >= 0 Then
                    Counts += 1
                End If
            Loop Until Index < 0
            Return Counts
        End If

    End Function

    ''' <summary>
    ''' State 0 is greyed out, 1 is normal and 2 is active. Any other value changes nothing.
    ''' GraphToolStripButton is enabled only in state 2.
    ''' </summary>
    Public Sub grey_out(ByVal state As Integer)

        'greyed out state
        If state = 0 Then

            ÖffnenToolStripMenuItem.Enabled = True
            ' Greyed-out state: opening, printing, page setup and copying stay available, while
            ' saving, acquisition, gain, filter and input controls are off. All three states set
            ' the same controls, so the last call fully decides their state.
            SpeichernToolStripMenuItem.Enabled = False
            SpeichernunterToolStripMenuItem.Enabled = False
            DruckenToolStripMenuItem.Enabled = True
            SeiteEinrichtenToolStripMenuItem.Enabled = True
            SeitenansichtToolStripMenuItem.Enabled = True
            ExportierenToolStripMenuItem.Enabled = False
            EinzelsequenzToolStripMenuItem.Enabled = False
            ScrollModeToolStripMenuItem.Enabled = False
            WiederholungToolStripMenuItem.Enabled = False
            StopToolStripMenuItem.Enabled = False
            LöschenToolStripMenuItem.Enabled = False
            Stufe1ToolStripMenuItem.Enabled = False
            Stufe2ToolStripMenuItem.Enabled = False
            Stufe3ToolStripMenuItem.Enabled = False
            Stufe4ToolStripMenuItem.Enabled = False
            Stufe5ToolStripMenuItem.Enabled = False
            AutogainToolStripMenuItem.Enabled = False

            LoadFilterToolStripMenuItem.Enabled = False
            DeleteFilterToolStripMenuItem.Enabled = False
            NoFilterToolStripMenuItem.Enabled = False
            Filter1ToolStripMenuItem.Enabled = False
            Filter2ToolStripMenuItem.Enabled = False
            Filter3ToolStripMenuItem.Enabled = False
            Filter4ToolStripMenuItem.Enabled = False
            Filter5ToolStripMenuItem.Enabled = False

            Filter1ToolStripMenuItem1.Enabled = False
            Filter2ToolStripMenuItem1.Enabled = False
            Filter3ToolStripMenuItem1.Enabled = False
            Filter4ToolStripMenuItem1.Enabled = False
            Filter5ToolStripMenuItem1.Enabled = False

            TZAInfoToolStripMenuItem1.Enabled = False

            SpeichernToolStripButton.Enabled = False
            ÖffnenToolStripButton.Enabled = True
            DruckenToolStripButton.Enabled = True
            KopierenToolStripButton.Enabled = True
            KopierenToolStripMenuItem.Enabled = True
            LoggerModeToolStripButton.Enabled = False
            RepeatModeToolStripButton.Enabled = False
            ScrollModeToolStripButton.Enabled = False
            StopToolStripButton.Enabled = False
            ClearGraphToolStripButton.Enabled = False
            WavelengthToolStripTextBox.Enabled = False

            SamplingPeriodToolStripTextBox.Enabled = False
            GraphToolStripButton.Enabled = False
            DisplayToolStripButton.Enabled = False
            AveragingToolStripButton.Enabled = False

            WavelengthToolStripLabel.Enabled = False
            WavelengthUnitToolStripLabel.Enabled = False
            SamplingPeriodToolStripLabel.Enabled = False
            SamplingPeriodUnitToolStripLabel.Enabled = False

        End If

        'normal state
        If state = 1 Then

            ÖffnenToolStripMenuItem.Enabled = True
            ' Normal state: every listed control is enabled except GraphToolStripButton.
            SpeichernToolStripMenuItem.Enabled = True
            SpeichernunterToolStripMenuItem.Enabled = True
            DruckenToolStripMenuItem.Enabled = True
            SeiteEinrichtenToolStripMenuItem.Enabled = True
            SeitenansichtToolStripMenuItem.Enabled = True
            ExportierenToolStripMenuItem.Enabled = True
            EinzelsequenzToolStripMenuItem.Enabled = True
            ScrollModeToolStripMenuItem.Enabled = True
            WiederholungToolStripMenuItem.Enabled = True
            StopToolStripMenuItem.Enabled = True
            LöschenToolStripMenuItem.Enabled = True
            Stufe1ToolStripMenuItem.Enabled = True
            Stufe2ToolStripMenuItem.Enabled = True
            Stufe3ToolStripMenuItem.Enabled = True
            Stufe4ToolStripMenuItem.Enabled = True
            Stufe5ToolStripMenuItem.Enabled = True
            AutogainToolStripMenuItem.Enabled = True

            LoadFilterToolStripMenuItem.Enabled = True
            DeleteFilterToolStripMenuItem.Enabled = True
            NoFilterToolStripMenuItem.Enabled = True
            Filter1ToolStripMenuItem.Enabled = True
            Filter2ToolStripMenuItem.Enabled = True
            Filter3ToolStripMenuItem.Enabled = True
            Filter4ToolStripMenuItem.Enabled = True
            Filter5ToolStripMenuItem.Enabled = True

            Filter1ToolStripMenuItem1.Enabled = True
            Filter2ToolStripMenuItem1.Enabled = True
            Filter3ToolStripMenuItem1.Enabled = True
            Filter4ToolStripMenuItem1.Enabled = True
            Filter5ToolStripMenuItem1.Enabled = True

            TZAInfoToolStripMenuItem1.Enabled = True

            SpeichernToolStripButton.Enabled = True
            ÖffnenToolStripButton.Enabled = True
            DruckenToolStripButton.Enabled = True
            KopierenToolStripButton.Enabled = True
            KopierenToolStripMenuItem.Enabled = True
            LoggerModeToolStripButton.Enabled = True
            RepeatModeToolStripButton.Enabled = True
            ScrollModeToolStripButton.Enabled = True
            StopToolStripButton.Enabled = True
            ClearGraphToolStripButton.Enabled = True
            WavelengthToolStripTextBox.Enabled = True
            SamplingPeriodToolStripTextBox.Enabled = True
            GraphToolStripButton.Enabled = False
            DisplayToolStripButton.Enabled = True
            AveragingToolStripButton.Enabled = True

            WavelengthToolStripLabel.Enabled = True
            WavelengthUnitToolStripLabel.Enabled = True
            SamplingPeriodToolStripLabel.Enabled = True
            SamplingPeriodUnitToolStripLabel.Enabled = True

        End If

        'active state
        If state = 2 Then

            ÖffnenToolStripMenuItem.Enabled = False
            ' Active state: file, print, copy and acquisition commands are off, while gain,
            ' filter, wavelength, averaging and the graph button stay usable.
            SpeichernToolStripMenuItem.Enabled = False
            SpeichernunterToolStripMenuItem.Enabled = False
            DruckenToolStripMenuItem.Enabled = False
            SeiteEinrichtenToolStripMenuItem.Enabled = False
            SeitenansichtToolStripMenuItem.Enabled = False
            ExportierenToolStripMenuItem.Enabled = False
            EinzelsequenzToolStripMenuItem.Enabled = False
            ScrollModeToolStripMenuItem.Enabled = False
            WiederholungToolStripMenuItem.Enabled = False
            StopToolStripMenuItem.Enabled = False
            LöschenToolStripMenuItem.Enabled = False
            Stufe1ToolStripMenuItem.Enabled = True
            Stufe2ToolStripMenuItem.Enabled = True
            Stufe3ToolStripMenuItem.Enabled = True
            Stufe4ToolStripMenuItem.Enabled = True
            Stufe5ToolStripMenuItem.Enabled = True
            AutogainToolStripMenuItem.Enabled = True

            LoadFilterToolStripMenuItem.Enabled = True
            DeleteFilterToolStripMenuItem.Enabled = True
            NoFilterToolStripMenuItem.Enabled = True
            Filter1ToolStripMenuItem.Enabled = True
            Filter2ToolStripMenuItem.Enabled = True
            Filter3ToolStripMenuItem.Enabled = True
            Filter4ToolStripMenuItem.Enabled = True
            Filter5ToolStripMenuItem.Enabled = True

            Filter1ToolStripMenuItem1.Enabled = True
            Filter2ToolStripMenuItem1.Enabled = True
            Filter3ToolStripMenuItem1.Enabled = True
            Filter4ToolStripMenuItem1.Enabled = True
            Filter5ToolStripMenuItem1.Enabled = True

            TZAInfoToolStripMenuItem1.Enabled = True

            SpeichernToolStripButton.Enabled = False
            ÖffnenToolStripButton.Enabled = False
            DruckenToolStripButton.Enabled = False
            KopierenToolStripButton.Enabled = False
            KopierenToolStripMenuItem.Enabled = False
            LoggerModeToolStripButton.Enabled = False
            RepeatModeToolStripButton.Enabled = False
            ScrollModeToolStripButton.Enabled = False
            StopToolStripButton.Enabled = False
            ClearGraphToolStripButton.Enabled = False
            WavelengthToolStripTextBox.Enabled = True
            SamplingPeriodToolStripTextBox.Enabled = False
            GraphToolStripButton.Enabled = True
            DisplayToolStripButton.Enabled = False
            AveragingToolStripButton.Enabled = True

            WavelengthToolStripLabel.Enabled = True
            WavelengthUnitToolStripLabel.Enabled = True
            SamplingPeriodToolStripLabel.Enabled = False
            SamplingPeriodUnitToolStripLabel.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Starts from the detector limits and narrows them to the overlap of every row flagged 1.
    ''' Detector 400..1100 with filters 500..900 and 450..1000 gives 500..900. Limits are rounded
    ''' with CInt, and ranges that do not overlap leave min_wavelength above max_wavelength.
    ''' </summary>
    Public Sub check_minmax_wavelength()

        Dim wave_count As Integer

        max_wavelength = max_wavelength_Detector
        min_wavelength = min_wavelength_Detector

        For wave_count = 1 To 5
            If Filter_array(wave_count, 0) = 1 Then
                If CInt(Filter_array(wave_count, 1)) > min_wavelength Then
                    min_wavelength = CInt(Filter_array(wave_count, 1))
                End If
                If CInt(Filter_array(wave_count, 2)) < max_wavelength Then
                    max_wavelength = CInt(Filter_array(wave_count, 2))
                End If
            End If
        Next

        ' Runs after the limits are updated, so the wavelength box's Leave handling sees the new
        ' min_wavelength and max_wavelength.
        Call WavelengthToolStripTextBox_Leave(Me, Nothing)

    End Sub


    ''' <summary>
    ''' While the default FRM_Preferences instance's field is Nothing, the form is created and shown
    ''' and the main form is disabled. Otherwise the click does nothing. This handler has no Handles
    ''' clause.
    ''' </summary>
    Private Sub EinstellungenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Form wird nur einmal instanziiert
        If My.Forms.m_FRM_Preferences Is Nothing Then
            FRM_Preferences.Show()
            Me.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Each gain item sends V1 to V5 and clears both the Autogain flag and its menu check, so a
    ''' manual choice turns automatic gain off.
    ''' </summary>
    Private Sub Stufe1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stufe1ToolStripMenuItem.Click

        Call Send_Device("V1")
        Autogain = False
        AutogainToolStripMenuItem.Checked = False

    End Sub

    Private Sub Stufe2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stufe2ToolStripMenuItem.Click

        Call Send_Device("V2")
        Autogain = False
        AutogainToolStripMenuItem.Checked = False
    End Sub

    Private Sub Stufe3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stufe3ToolStripMenuItem.Click

        Call Send_Device("V3")
        Autogain = False
        AutogainToolStripMenuItem.Checked = False
    End Sub

    Private Sub Stufe4ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stufe4ToolStripMenuItem.Click

        Call Send_Device("V4")
        Autogain = False
        AutogainToolStripMenuItem.Checked = False
    End Sub

    Private Sub Stufe5ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Stufe5ToolStripMenuItem.Click

        Call Send_Device("V5")
        Autogain = False
        AutogainToolStripMenuItem.Checked = False
    End Sub


    ''' <summary>
    ''' Same pattern for V6; this handler has no Handles clause.
    ''' </summary>
    Private Sub Stufe6ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call Send_Device("V6")
        Autogain = False
        AutogainToolStripMenuItem.Checked = False
    End Sub

    ''' <summary>
    ''' B1 to B4 are sent by these four handlers, none of which has a Handles clause.
    ''' </summary>
    Private Sub KHzToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Call Send_Device("B1")

    End Sub

    Private Sub KHzToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Call Send_Device("B2")

    End Sub

    Private Sub HzToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Call Send_Device("B3")

    End Sub

    Private Sub HzToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Call Send_Device("B4")

    End Sub

    ''' <summary>
    ''' Starts a single acquisition: sets the redraw interval, resets the X axis to 0..1 and sets
    ''' timer_active with acquisition_init 1 and both repeat and scroll off. Unlike the repeat item
    ''' it does not call Graph_clear.
    ''' </summary>
    Private Sub EinzelsequenzToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EinzelsequenzToolStripMenuItem.Click

        Call set_redraw_interval()
        zg1.GraphPane.XAxis.Scale.Max = 1
        zg1.GraphPane.XAxis.Scale.Min = 0

        acquisition_init = 1

        Modus_repeat = False
        Modus_scroll = False

        timer_active = True

    End Sub

    ''' <summary>
    ''' Only clears timer_active; no command goes to the device here.
    ''' </summary>
    Private Sub StopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopToolStripMenuItem.Click

        timer_active = False

    End Sub

    ''' <summary>
    ''' The X axis is reset to 0..1 before Graph_clear, matching the single-acquisition range.
    ''' </summary>
    Private Sub LöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LöschenToolStripMenuItem.Click


        zg1.GraphPane.XAxis.Scale.Max = 1
        zg1.GraphPane.XAxis.Scale.Min = 0

        Call Graph_clear()

    End Sub

    ''' <summary>
    ''' Repeat mode: the X axis spans 0..repeat_xwidth and the graph is cleared before timer_active
    ''' is set with Modus_repeat on.
    ''' </summary>
    Private Sub WiederholungToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WiederholungToolStripMenuItem.Click


        Call set_redraw_interval()
        zg1.GraphPane.XAxis.Scale.Max = repeat_xwidth
        zg1.GraphPane.XAxis.Scale.Min = 0

        Call Graph_clear()

        acquisition_init = 1
        timer_active = True
        Modus_repeat = True
        Modus_scroll = False


    End Sub

    ''' <summary>
    ''' $A, $R, $L and $N are each sent unchanged by these four handlers, none of which has a
    ''' Handles clause.
    ''' </summary>
    Private Sub AutonullToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Call Send_Device("$A")


    End Sub

    Private Sub AutonullResetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Call Send_Device("$R")

    End Sub

    Private Sub InvertierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Call Send_Device("$L")

    End Sub

    Private Sub NichtInvertierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Call Send_Device("$N")

    End Sub

    ''' <summary>
    ''' The main form is disabled before FRM_Info is shown, so only the info window takes input
    ''' until the main form is enabled again.
    ''' </summary>
    Private Sub TZAInfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.Enabled = False
        FRM_Info.Show()

    End Sub

End Class
