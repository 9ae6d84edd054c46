''' <summary>
''' Lets the user edit the main form's measurement and display settings. On load it copies the
''' current values from FRM_Main into the controls. While the form is open it filters typed
''' characters and clamps fields when they lose focus. On OK it writes the values back into FRM_Main
''' and the current user's registry key, then calls FRM_Main.settings_init. Load and OK both rely on
''' a fixed combo order where index 0 is DE, 1 is EN and 2 is CN, and unit 0 means W while any other
''' value means dBm.
''' </summary>
Public Class FRM_Preferences

    Private Sub FRM_Preferences_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'language
        language_change(FRM_Main.language, "PREF")

        ' The items are inserted at fixed positions so that the index doubles as the language
        ' code, matching the checks below and the checks in the OK handler.
        Combo_Language.Items.Insert(0, "Deutsch-DE")
        Combo_Language.Items.Insert(1, "English - EN")
        Combo_Language.Items.Insert(2, "Chinese - CN")


        ' Any other language code leaves no item selected (SelectedIndex -1), and OK then leaves
        ' the language as it is.
        If FRM_Main.language = "DE" Then Combo_Language.SelectedIndex = 0
        If FRM_Main.language = "EN" Then Combo_Language.SelectedIndex = 1
        If FRM_Main.language = "CN" Then Combo_Language.SelectedIndex = 2

        Txt_repeat_xwidth.Text = FRM_Main.repeat_xwidth
        CHK_set_beginzero.Checked = FRM_Main.begin_zero

        txt_set_timedelay.Text = FRM_Main.time_delay
        txt_set_displaydelay.Text = FRM_Main.delay_display
        txt_set_average.Text = FRM_Main.average_samples

        ' The begin-at-zero option can only be changed in W mode, the same rule
        ' Pref_Radio_unit_dBm_CheckedChanged keeps while the form is open.
        If FRM_Main.Units = 0 Then
            Pref_Radio_unit_W.Checked = True
            CHK_set_beginzero.Enabled = True
        Else
            Pref_Radio_unit_dBm.Checked = True
            CHK_set_beginzero.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' OK and Cancel both end in Me.Close, so this runs on every way out and always re-enables the
    ''' main form.
    ''' </summary>
    Private Sub frm_preferences_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FRM_Main.Enabled = True

    End Sub

    Private Sub BTN_Set_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Set_Cancel.Click
        Me.Close()

    End Sub

    Private Sub BTN_set_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_set_OK.Click

        Dim language_changed As Boolean = False
        Dim unit_changed As Boolean = False


        ' A field is copied into FRM_Main only when it is non-empty and its numeric value is above
        ' zero, so "0" keeps the old value. Comparing the text with 0 converts it to a number.
        If Txt_repeat_xwidth.Text > "" And Txt_repeat_xwidth.Text > 0 Then FRM_Main.repeat_xwidth = Txt_repeat_xwidth.Text
        If txt_set_timedelay.Text > "" And txt_set_timedelay.Text > 0 Then FRM_Main.time_delay = txt_set_timedelay.Text
        If txt_set_displaydelay.Text > "" And txt_set_displaydelay.Text > 0 Then FRM_Main.delay_display = txt_set_displaydelay.Text
        If txt_set_average.Text > "" And txt_set_average.Text > 0 Then FRM_Main.average_samples = txt_set_average.Text
        FRM_Main.begin_zero = CHK_set_beginzero.Checked


        If Combo_Language.SelectedIndex = 0 Then
            If FRM_Main.language <> "DE" Then
                'language switch
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "language", "DE")
                FRM_Main.language = "DE"
                language_changed = True

            End If
        End If

        If Combo_Language.SelectedIndex = 1 Then
            If FRM_Main.language <> "EN" Then
                'language switch
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "language", "EN")
                FRM_Main.language = "EN"
                language_changed = True
            End If
        End If

        If Combo_Language.SelectedIndex = 2 Then
            If FRM_Main.language <> "CN" Then
                'language switch
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "language", "CN")
                FRM_Main.language = "CN"
                language_changed = True
            End If
        End If

        ' Units is written to the registry on every OK, but unit_changed is set only when the
        ' choice differs from the current value.
        If Pref_Radio_unit_W.Checked Then
            If Not FRM_Main.Units = 0 Then
                FRM_Main.Units = 0
                unit_changed = True
            End If
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "Units", 0)
        Else
            If Not FRM_Main.Units = 1 Then
                FRM_Main.Units = 1
                unit_changed = True
            End If
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "Units", 1)
        End If

        'store to registry
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "X_repeat_width", Txt_repeat_xwidth.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "beginn_zero", CHK_set_beginzero.Checked)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "time_delay", txt_set_timedelay.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "delay_display", txt_set_displaydelay.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "averaging_samples", txt_set_average.Text)

        ' This runs after every field and registry entry is updated, so settings_init sees the new
        ' state. The two flags tell it whether the language or the units actually changed.
        FRM_Main.settings_init(language_changed, unit_changed)

        Me.Close()
    End Sub

    Private Sub txt_set_timedelay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_set_timedelay.KeyPress

        ' A key is rejected unless it is Backspace, a period, or a digit typed while the text
        ' holds at most 6 characters. For example, with 7 characters present a digit is dropped,
        ' but Backspace and "." still pass.
        If (e.KeyChar <> ChrW(Keys.Back)) AndAlso (e.KeyChar <> "."c) AndAlso (Not IsNumeric(e.KeyChar) _
            Or Len(txt_set_timedelay.Text) > 6) Then
            e.Handled = True
        End If

    End Sub


    Private Sub Txt_repeat_xwidth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_repeat_xwidth.KeyPress


        ' This uses the same filter and the same 7-character limit for digits as the time delay
        ' field.
        If (e.KeyChar <> ChrW(Keys.Back)) AndAlso (e.KeyChar <> "."c) AndAlso (Not IsNumeric(e.KeyChar) _
            Or Len(Txt_repeat_xwidth.Text) > 6) Then
            e.Handled = True
        End If

    End Sub


    Private Sub txt_set_displaydelay_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_set_displaydelay.KeyPress
        If (e.KeyChar <> ChrW(Keys.Back)) AndAlso (e.KeyChar <> "."c) AndAlso (Not IsNumeric(e.KeyChar) _
           Or Len(txt_set_displaydelay.Text) > 6) Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' A value below min_sampling_rate is raised to that minimum and stored in the registry at
    ''' once, before OK is pressed. CInt rounds a decimal entry only for the comparison, and the
    ''' text keeps its decimals.
    ''' </summary>
    Private Sub txt_set_timedelay_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_set_timedelay.LostFocus
        ' Empty or non-numeric text makes CInt throw, which jumps to INITIALIZE.
        On Error GoTo INITIALIZE

        If CInt(txt_set_timedelay.Text) < FRM_Main.min_sampling_rate Then txt_set_timedelay.Text = FRM_Main.min_sampling_rate

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "time_delay", txt_set_timedelay.Text)
        Exit Sub

INITIALIZE:

        ' The default is shown in the field but is not written to the registry on this path.
        txt_set_timedelay.Text = FRM_Main.default_samplingrate_graph


    End Sub

    Private Sub txt_set_displaydelay_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_set_displaydelay.LostFocus
        On Error GoTo INITIALIZE
        ' This is the same clamp against min_sampling_rate, but the fallback for bad text is
        ' default_samplingrate_LCD.
        If CInt(txt_set_displaydelay.Text) < FRM_Main.min_sampling_rate Then txt_set_displaydelay.Text = FRM_Main.min_sampling_rate

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "delay_display", txt_set_displaydelay.Text)
        Exit Sub

INITIALIZE:
        txt_set_displaydelay.Text = FRM_Main.default_samplingrate_LCD
    End Sub

    Private Sub Txt_repeat_xwidth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_repeat_xwidth.LostFocus
        On Error GoTo INITIALIZE
        ' The value is clamped against min_graph_width, and unconvertible text falls back to
        ' default_graph_width.
        If CInt(Txt_repeat_xwidth.Text) < FRM_Main.min_graph_width Then Txt_repeat_xwidth.Text = FRM_Main.min_graph_width
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150", "X_repeat_width", Txt_repeat_xwidth.Text)
        Exit Sub

INITIALIZE:
        Txt_repeat_xwidth.Text = FRM_Main.default_graph_width
    End Sub

    Private Sub txt_set_average_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_set_average.KeyPress
        ' Digits stop once the text exceeds 3 characters, which allows at most 4.
        If (e.KeyChar <> ChrW(Keys.Back)) AndAlso (e.KeyChar <> "."c) AndAlso (Not IsNumeric(e.KeyChar) _
           Or Len(txt_set_average.Text) > 3) Then
            e.Handled = True
        End If

    End Sub


    ''' <summary>
    ''' Unlike the other LostFocus handlers, this one writes nothing to the registry, so the value
    ''' is stored only by OK.
    ''' </summary>
    Private Sub txt_set_average_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_set_average.LostFocus
        On Error GoTo INITIALIZE

        ' Averaging needs at least 2 samples, so an empty field, text that cannot be converted or
        ' any value of 1 or less becomes "2".
        If txt_set_average.Text = "" Then
            txt_set_average.Text = "2"
        ElseIf CInt(txt_set_average.Text) <= 1 Then
            txt_set_average.Text = "2"
        End If
        Exit Sub

INITIALIZE:
        txt_set_average.Text = "2"
    End Sub


    Private Sub Pref_Radio_unit_dBm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pref_Radio_unit_dBm.CheckedChanged
        ' CheckedChanged fires both when dBm is selected and when it is deselected, so this one
        ' handler covers switching in either direction.
        If Pref_Radio_unit_dBm.Checked = True Then
            CHK_set_beginzero.Enabled = False
        Else
            CHK_set_beginzero.Enabled = True
        End If
    End Sub

End Class
