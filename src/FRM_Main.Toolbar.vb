' Handles the main form's menu and toolbar events: print, page-setup, export and clipboard
' commands act on the ZedGraph control zg1, and most toolbar buttons forward to the matching menu
' handler. The filter items keep Filter_array rows 1 to 5 and the no-filter row 0 in step with the
' menu check marks, and every check change runs check_minmax_wavelength. The wavelength and
' sampling-period boxes filter keystrokes and clamp their text on Leave. On TextChanged they hand
' the value to Send_Wavelength or the timer and store it in the current user's registry. The
' graph, display and scroll handlers switch the visible view and set the shared timer interval and
' mode flags.
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports ZedGraph


Partial Public Class FRM_Main
    Inherits System.Windows.Forms.Form

 ''' <summary>
 ''' Delegate types for an integer error code, an LED/status pair and a logger buffer string, the
 ''' signatures needed to pass such values through a delegate invocation.
 ''' </summary>
 Delegate Sub setcallback_Buff_error(ByVal err As Integer)
 Delegate Sub setcallback_Conn(ByVal LED As Integer, ByVal Status As Integer)
 Delegate Sub setcallback_measure(ByVal strLoggerBuffer As String)

 ''' <summary>
 ''' Show does not block, so the main form is disabled right after to keep it from taking input
 ''' while the preferences form is open; nothing in this handler re-enables it.
 ''' </summary>
 Private Sub EinstellungenToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EinstellungenToolStripMenuItem.Click
  FRM_Preferences.Show()
  Me.Enabled = False
 End Sub

 ''' <summary>
 ''' Empties only the first curve of the pane. In repeat mode the x axis is reset to
 ''' 0..repeat_xwidth. In a single-line If, both colon-joined assignments belong to the Then branch.
 ''' AxisChange recomputes the scales and Invalidate forces a repaint.
 ''' </summary>
 Private Sub Graph_clear()
  zg1.GraphPane.CurveList.Item(0).Clear()
  If Modus_repeat Then zg1.GraphPane.XAxis.Scale.Max = repeat_xwidth : zg1.GraphPane.XAxis.Scale.Min = 0
  zg1.AxisChange()
  zg1.Invalidate()
 End Sub

 ''' <summary>
 ''' Save-as reuses the save handler, first emptying File_Path so that handler runs with no
 ''' remembered path.
 ''' </summary>
 Private Sub SpeichernunterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernunterToolStripMenuItem.Click
  File_Path = ""
  SpeichernToolStripMenuItem_Click(Me, Nothing)
 End Sub

 Private Sub NeuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
  Graph_clear()
 End Sub

 Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
  ' Closing the window ends the threads (FRM_Main_FormClosing), which send "$T" and close the meter.
  Me.Close()
 End Sub

 ''' <summary>
 ''' Printing, preview, page setup, copy and export are all delegated to the ZedGraph control, which
 ''' renders the current pane itself.
 ''' </summary>
 Private Sub DruckenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DruckenToolStripMenuItem.Click
  zg1.DoPrint()
 End Sub
 Private Sub SeitenansichtToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeitenansichtToolStripMenuItem.Click
  zg1.DoPrintPreview()
 End Sub

 Private Sub SeiteEinrichtenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeiteEinrichtenToolStripMenuItem.Click
  zg1.DoPageSetup()
 End Sub

 Private Sub KopierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KopierenToolStripMenuItem.Click
  ' Passing False copies the graph image to the clipboard without ZedGraph's confirmation message
  ' box.
  zg1.Copy(False)
 End Sub

 Private Sub ExportierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportierenToolStripMenuItem.Click
  zg1.SaveAs()
 End Sub

 Private Sub EinfügenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
  zg1.GetImage()
 End Sub

 Private Sub NeuToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
  Graph_clear()
 End Sub
 ''' <summary>
 ''' Toolbar buttons call the menu handlers with Me and Nothing, so those handlers must not depend
 ''' on sender or e.
 ''' </summary>
 Private Sub ÖffnenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ÖffnenToolStripButton.Click
  ÖffnenToolStripMenuItem_Click(Me, Nothing)
 End Sub

 Private Sub SpeichernToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernToolStripButton.Click
  SpeichernToolStripMenuItem_Click(Me, Nothing)
 End Sub

 Private Sub DruckenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DruckenToolStripButton.Click
  zg1.DoPrint()
 End Sub

 Private Sub KopierenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KopierenToolStripButton.Click
  zg1.Copy(False)
 End Sub

 Private Sub InfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfoToolStripMenuItem.Click
  ' Same disable-after-Show pattern as the preferences item, making the about form behave like a
  ' modal dialog without blocking.
  FRM_About.Show()
  Me.Enabled = False
 End Sub

 Private Sub LoggerModeToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoggerModeToolStripButton.Click
  EinzelsequenzToolStripMenuItem_Click(Me, Nothing)
 End Sub

 Private Sub RepeatModeToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepeatModeToolStripButton.Click
  WiederholungToolStripMenuItem_Click(Me, Nothing)
 End Sub

 Private Sub StopToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopToolStripButton.Click
  StopToolStripMenuItem_Click(Me, Nothing)
 End Sub

 Private Sub ClearGraphToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearGraphToolStripButton.Click
  LöschenToolStripMenuItem_Click(Me, Nothing)
 End Sub

 Private Sub TZAInfoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TZAInfoToolStripMenuItem1.Click
  Me.Enabled = False
  FRM_Info.Show()
 End Sub


 ''' <summary>
 ''' Switches to the graph view. The display label's timer flag is cleared and the timer runs at the
 ''' sampling period time_delay. The curve is emptied before resizing, so the redrawn graph starts
 ''' without old points.
 ''' </summary>
 Private Sub GraphToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphToolStripButton.Click
  timer_active = False
  zg1.Visible = True
  lbl_powerdisplay.Visible = False
  MOD_Timer.Interval = time_delay
  Graph_clear()
  SetSize_Graph()

  grey_out(1)
 End Sub

 ''' <summary>
 ''' Switches to the numeric display. The timer uses delay_display instead of the sampling period,
 ''' and the label is blanked and moved to the top-left corner until new readings fill it.
 ''' </summary>
 Private Sub DisplayToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayToolStripButton.Click
  zg1.Visible = False
  lbl_powerdisplay.Visible = True
  MOD_Timer.Interval = delay_display
  timer_active = True
  grey_out(2)
  lbl_powerdisplay.Text = ""
  lbl_powerdisplay.Left = 0
  lbl_powerdisplay.Top = 0
 End Sub

 ''' <summary>
 ''' Turns autogain on and unchecks the toolbar toggle buttons. This handler only sets Autogain to
 ''' True and never clears it.
 ''' </summary>
 Private Sub AutogainToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutogainToolStripMenuItem.Click
  AutogainToolStripMenuItem.Checked = True
  Autogain = True
  LoggerModeToolStripButton.Checked = False
  RepeatModeToolStripButton.Checked = False
  ClearGraphToolStripButton.Checked = False
  StopToolStripButton.Checked = False
  GraphToolStripButton.Checked = False
  DisplayToolStripButton.Checked = False
 End Sub

 ''' <summary>
 ''' The axis range is set explicitly before Graph_clear because Modus_repeat may still be False at
 ''' that point, in which case Graph_clear would skip the reset. Both repeat and scroll flags are
 ''' raised only after the graph is empty, and acquisition_init = 1 marks the next acquisition as a
 ''' fresh start.
 ''' </summary>
 Private Sub ScrollModeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScrollModeToolStripMenuItem.Click
  set_redraw_interval()
  zg1.GraphPane.XAxis.Scale.Max = repeat_xwidth
  zg1.GraphPane.XAxis.Scale.Min = 0
  Graph_clear()
  MOD_Communication.acquisition_init = 1
  timer_active = True
  Modus_repeat = True
  Modus_scroll = True
 End Sub

 Private Sub ScrollModeToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScrollModeToolStripButton.Click
  ScrollModeToolStripMenuItem_Click(Me, Nothing)
 End Sub

 ''' <summary>
 ''' Checked changes made by the click handlers below raise CheckStateChanged, so the allowed
 ''' wavelength range is recomputed whenever a filter's check mark changes.
 ''' </summary>
 Private Sub Filter1ToolStripMenuItem_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Filter1ToolStripMenuItem.CheckStateChanged
  check_minmax_wavelength()
 End Sub
 ''' <summary>
 ''' Filter_array(n, 0) holds 1 when filter n is selected, and row 0 is 1 only when rows 1 to 5 are
 ''' all 0. Example: filters 1 and 3 are on and filter 1 is clicked. Row 1 becomes 0, row 3 is still
 ''' 1, so row 0 stays 0. Clicking 3 afterwards leaves all rows zero and falls back to no filter.
 ''' </summary>
 Private Sub Filter1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Filter1ToolStripMenuItem.Click
  If Filter_array(1, 0) = 1 Then
   Filter_array(1, 0) = 0
   Filter1ToolStripMenuItem.Checked = False
   If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
    Filter_array(0, 0) = 1
    NoFilterToolStripMenuItem.Checked = True
   End If
  Else
   Filter_array(1, 0) = 1
   Filter1ToolStripMenuItem.Checked = True
   Filter_array(0, 0) = 0
   NoFilterToolStripMenuItem.Checked = False
  End If
  filtername_to_statusbar()
 End Sub

 ''' <summary>
 ''' Resets every filter row and check mark. Only items whose check state actually changes raise
 ''' CheckStateChanged, so if no filter was checked, check_minmax_wavelength is not run from here.
 ''' </summary>
 Private Sub NoFilterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoFilterToolStripMenuItem.Click
  Filter_array(0, 0) = 1
  Filter_array(1, 0) = 0
  Filter_array(2, 0) = 0
  Filter_array(3, 0) = 0
  Filter_array(4, 0) = 0
  Filter_array(5, 0) = 0
  NoFilterToolStripMenuItem.Checked = True
  Filter1ToolStripMenuItem.Checked = False
  Filter2ToolStripMenuItem.Checked = False
  Filter3ToolStripMenuItem.Checked = False
  Filter4ToolStripMenuItem.Checked = False
  Filter5ToolStripMenuItem.Checked = False
  filtername_to_statusbar()
 End Sub

 Private Sub Filter2ToolStripMenuItem_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Filter2ToolStripMenuItem.CheckStateChanged
  check_minmax_wavelength()
 End Sub
 ''' <summary>
 ''' Same toggle rule as filter 1, applied to row 2.
 ''' </summary>
 Private Sub Filter2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Filter2ToolStripMenuItem.Click
  If Filter_array(2, 0) = 1 Then
   Filter_array(2, 0) = 0
   Filter2ToolStripMenuItem.Checked = False
   If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
    Filter_array(0, 0) = 1
    NoFilterToolStripMenuItem.Checked = True
   End If
  Else
   Filter_array(2, 0) = 1
   Filter2ToolStripMenuItem.Checked = True
   Filter_array(0, 0) = 0
   NoFilterToolStripMenuItem.Checked = False
  End If
  filtername_to_statusbar()
 End Sub

 Private Sub Filter3ToolStripMenuItem_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Filter3ToolStripMenuItem.CheckStateChanged
  check_minmax_wavelength()
 End Sub
 ''' <summary>
 ''' Same toggle rule as filter 1, applied to row 3.
 ''' </summary>
 Private Sub Filter3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Filter3ToolStripMenuItem.Click
  If Filter_array(3, 0) = 1 Then
   Filter_array(3, 0) = 0
   Filter3ToolStripMenuItem.Checked = False
   If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
    Filter_array(0, 0) = 1
    NoFilterToolStripMenuItem.Checked = True
   End If
  Else
   Filter_array(3, 0) = 1
   Filter3ToolStripMenuItem.Checked = True
   Filter_array(0, 0) = 0
   NoFilterToolStripMenuItem.Checked = False
  End If
  filtername_to_statusbar()
 End Sub

 Private Sub Filter4ToolStripMenuItem_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Filter4ToolStripMenuItem.CheckStateChanged
  check_minmax_wavelength()
 End Sub
 ''' <summary>
 ''' Same toggle rule as filter 1, applied to row 4.
 ''' </summary>
 Private Sub Filter4ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Filter4ToolStripMenuItem.Click
  If Filter_array(4, 0) = 1 Then
   Filter_array(4, 0) = 0
   Filter4ToolStripMenuItem.Checked = False
   If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
    Filter_array(0, 0) = 1
    NoFilterToolStripMenuItem.Checked = True
   End If
  Else
   Filter_array(4, 0) = 1
   Filter4ToolStripMenuItem.Checked = True
   Filter_array(0, 0) = 0
   NoFilterToolStripMenuItem.Checked = False
  End If
  filtername_to_statusbar()
 End Sub


 Private Sub Filter5ToolStripMenuItem_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Filter5ToolStripMenuItem.CheckStateChanged
  check_minmax_wavelength()
 End Sub
 ''' <summary>
 ''' Same toggle rule as filter 1, applied to row 5.
 ''' </summary>
 Private Sub Filter5ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Filter5ToolStripMenuItem.Click
  If Filter_array(5, 0) = 1 Then
   Filter_array(5, 0) = 0
   Filter5ToolStripMenuItem.Checked = False
   If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
    Filter_array(0, 0) = 1
    NoFilterToolStripMenuItem.Checked = True
   End If
  Else
   Filter_array(5, 0) = 1
   Filter5ToolStripMenuItem.Checked = True
   Filter_array(0, 0) = 0
   NoFilterToolStripMenuItem.Checked = False
  End If
  filtername_to_statusbar()
 End Sub

 ''' <summary>
 ''' Hides filter 1 and this companion item and clears its row. If the filter was checked,
 ''' unchecking it raises CheckStateChanged and may drop the selection back to no filter. An
 ''' unchecked filter needs no further change because its row was already 0.
 ''' </summary>
 Private Sub Filter1ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Filter1ToolStripMenuItem1.Click
  Filter1ToolStripMenuItem.Visible = False
  Filter1ToolStripMenuItem1.Visible = False
  Filter_array(1, 0) = 0
  If Filter1ToolStripMenuItem.Checked = True Then
   Filter1ToolStripMenuItem.Checked = False
   If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
    Filter_array(0, 0) = 1
    NoFilterToolStripMenuItem.Checked = True
   End If
  End If
  filtername_to_statusbar()
 End Sub

 ''' <summary>
 ''' Hide-and-deselect handling as for filter 1, applied to filter 2.
 ''' </summary>
 Private Sub Filter2ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Filter2ToolStripMenuItem1.Click
  Filter2ToolStripMenuItem.Visible = False
  Filter2ToolStripMenuItem1.Visible = False
  Filter_array(2, 0) = 0
  If Filter2ToolStripMenuItem.Checked = True Then
   Filter2ToolStripMenuItem.Checked = False
   If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
    Filter_array(0, 0) = 1
    NoFilterToolStripMenuItem.Checked = True
   End If
  End If
  filtername_to_statusbar()
 End Sub

 ''' <summary>
 ''' Hide-and-deselect handling as for filter 1, applied to filter 3.
 ''' </summary>
 Private Sub Filter3ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Filter3ToolStripMenuItem1.Click
  Filter3ToolStripMenuItem.Visible = False
  Filter3ToolStripMenuItem1.Visible = False
  Filter_array(3, 0) = 0
  If Filter3ToolStripMenuItem.Checked = True Then
   Filter3ToolStripMenuItem.Checked = False
   If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
    Filter_array(0, 0) = 1
    NoFilterToolStripMenuItem.Checked = True
   End If
  End If
  filtername_to_statusbar()
 End Sub

 ''' <summary>
 ''' Hide-and-deselect handling as for filter 1, applied to filter 4.
 ''' </summary>
 Private Sub Filter4ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Filter4ToolStripMenuItem1.Click
  Filter4ToolStripMenuItem.Visible = False
  Filter4ToolStripMenuItem1.Visible = False
  Filter_array(4, 0) = 0
  If Filter4ToolStripMenuItem.Checked = True Then
   Filter4ToolStripMenuItem.Checked = False
   If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
    Filter_array(0, 0) = 1
    NoFilterToolStripMenuItem.Checked = True
   End If
  End If
  filtername_to_statusbar()
 End Sub

 ''' <summary>
 ''' Hide-and-deselect handling as for filter 1, applied to filter 5.
 ''' </summary>
 Private Sub Filter5ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Filter5ToolStripMenuItem1.Click
  Filter5ToolStripMenuItem.Visible = False
  Filter5ToolStripMenuItem1.Visible = False
  Filter_array(5, 0) = 0
  If Filter5ToolStripMenuItem.Checked = True Then
   Filter5ToolStripMenuItem.Checked = False
   If Filter_array(1, 0) = 0 And Filter_array(2, 0) = 0 And Filter_array(3, 0) = 0 And Filter_array(4, 0) = 0 And Filter_array(5, 0) = 0 Then
    Filter_array(0, 0) = 1
    NoFilterToolStripMenuItem.Checked = True
   End If
  End If
  filtername_to_statusbar()
 End Sub


''' <summary>
''' Backspace (Chr 8) passes straight through. Enter (Chr 13) runs the Leave validation and is then
''' swallowed, because it is not numeric. Every other non-digit key is suppressed by setting
''' Handled.
''' </summary>
Private Sub WavelengthToolStripTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles WavelengthToolStripTextBox.KeyPress
  If e.KeyChar = Chr(8) Then Exit Sub
  If e.KeyChar = Chr(13) Then WavelengthToolStripTextBox_Leave(Me, Nothing)
  If Not IsNumeric(e.KeyChar) Then e.Handled = True

 End Sub


Public  Sub WavelengthToolStripTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles WavelengthToolStripTextBox.Leave
  ' Each assignment to Text raises TextChanged, which may send and store the clamped value. An
  ' empty box counts as below the lower limit, and an upper limit of 0 disables its check.
  If WavelengthToolStripTextBox.Text = "" OrElse CInt(WavelengthToolStripTextBox.Text) < min_wavelength Then WavelengthToolStripTextBox.Text = min_wavelength : ERROR_Messages(language, 7)
  If CInt(WavelengthToolStripTextBox.Text) > max_wavelength And max_wavelength > 0 Then WavelengthToolStripTextBox.Text = max_wavelength : ERROR_Messages(language, 8)

  ' Rounds to the nearest ten, with halves going up: 1555 gives 155.5, then 156, then 1560. A
  ' three-digit value is left-padded so it reaches the four characters TextChanged acts on: 985
  ' gives 98.5, then 99, then 990, then "0990".
  If Len(WavelengthToolStripTextBox.Text) >= 3 Then WavelengthToolStripTextBox.Text = Math.Round(CInt(WavelengthToolStripTextBox.Text) / 10, 0, MidpointRounding.AwayFromZero) * 10   ''Round off to nearest 10
  If Len(WavelengthToolStripTextBox.Text) = 3 Then WavelengthToolStripTextBox.Text = "0" & WavelengthToolStripTextBox.Text
 End Sub

 ''' <summary>
 ''' Acts only on exactly four characters, so while typing, a value is sent as soon as the fourth
 ''' digit arrives. Shorter or longer text is ignored. The lower check applies only when
 ''' min_wavelength is positive. A clamping assignment re-raises this event with the limit value, so
 ''' a rounded result pushed past a limit is corrected here.
 ''' </summary>
 Private Sub WavelengthToolStripTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WavelengthToolStripTextBox.TextChanged
  If Len(WavelengthToolStripTextBox.Text) = 4 Then
   If CInt(WavelengthToolStripTextBox.Text) < min_wavelength And min_wavelength > 0 Then WavelengthToolStripTextBox.Text = min_wavelength : ERROR_Messages(language, 9)
   If CInt(WavelengthToolStripTextBox.Text) > max_wavelength And max_wavelength > 0 Then WavelengthToolStripTextBox.Text = max_wavelength : ERROR_Messages(language, 10)
   Send_Wavelength(WavelengthToolStripTextBox.Text)
   My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "Lambda", WavelengthToolStripTextBox.Text)
  End If
 End Sub

 ''' <summary>
 ''' Same keystroke filter as the wavelength box, without the Enter handling.
 ''' </summary>
 Private Sub SamplingPeriodToolStripTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SamplingPeriodToolStripTextBox.KeyPress
  If e.KeyChar = Chr(8) Then Exit Sub
  If Not IsNumeric(e.KeyChar) Then e.Handled = True
 End Sub

 ''' <summary>
 ''' Only empty or below-minimum text is corrected here. The registry write stores the minimum that
 ''' TextChanged has already applied to time_delay.
 ''' </summary>
 Private Sub SamplingPeriodToolStripTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SamplingPeriodToolStripTextBox.Leave
  If SamplingPeriodToolStripTextBox.Text = "" OrElse CInt(SamplingPeriodToolStripTextBox.Text) < min_sampling_rate Then
   SamplingPeriodToolStripTextBox.Text = min_sampling_rate
   My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "time_delay", SamplingPeriodToolStripTextBox.Text)
  End If
 End Sub

 ''' <summary>
 ''' Empty or non-positive text falls back to min_sampling_rate. Positive values below the minimum
 ''' are used as typed until Leave clamps them. Example with a minimum of 100: typing 5 then 0 sets
 ''' time_delay to 5, then 50, and leaving the box sets it to 100.
 ''' </summary>
 Private Sub SamplingPeriodToolStripTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SamplingPeriodToolStripTextBox.TextChanged
  If SamplingPeriodToolStripTextBox.Text = "" Then
   time_delay = min_sampling_rate
  Else
   If CInt(SamplingPeriodToolStripTextBox.Text) <= 0 Then time_delay = min_sampling_rate Else time_delay = CInt(SamplingPeriodToolStripTextBox.Text)
  End If

  ' The timer interval changes only in graph view, because the display view runs at delay_display.
  ' The raw text, which may be empty, is what gets stored.
  If zg1.Visible = True Then MOD_Timer.Interval = time_delay : set_redraw_interval()
  My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "time_delay", SamplingPeriodToolStripTextBox.Text)
 End Sub

 ''' <summary>
 ''' Toggles averaging and swaps the button image. In this single-line If/Else, every colon-joined
 ''' statement after Else belongs to the Else branch, so acquisition_init = 1 is set only when
 ''' averaging is switched on.
 ''' </summary>
 Private Sub AveragingToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AveragingToolStripButton.Click
  If averaging_mode = True Then averaging_mode = False : AveragingToolStripButton.Image = My.Resources.Average_off Else averaging_mode = True : acquisition_init = 1 : AveragingToolStripButton.Image = My.Resources.Average_on
 End Sub

End Class
