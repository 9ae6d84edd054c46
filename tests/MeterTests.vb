Imports System.Reflection
Imports System.Threading
Imports Microsoft.Win32

''' <summary>The meter's replies as the running program handles them.</summary>
<Order(1)>
Public Class MeterTests

    <SetUp>
    Public Sub Reset()
        Program.Reset()
    End Sub

    ''' <summary>
    ''' Both the single-sequence item and the wavelength box being enabled is taken as the sign that
    ''' the window is unlocked.
    ''' </summary>
    Private Shared Function Enabled() As Boolean
        Return Program.Ui(Function() Program.Main.EinzelsequenzToolStripMenuItem.Enabled AndAlso Program.Main.WavelengthToolStripTextBox.Enabled)
    End Function

    ''' <summary>
    ''' Calls the protected OnKeyPress on the inner TextBox through reflection. This raises KeyPress
    ''' as a typed key would, so the digit filter and the Enter path run, but no character is
    ''' inserted.
    ''' </summary>
    Private Shared Sub Press(ByVal key As Char)
        Program.Ui(Sub() GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Program.Main.WavelengthToolStripTextBox.TextBox, {New KeyPressEventArgs(key)}))
    End Sub

    <Test>
    Public Sub ConnectsAndAsksForTheGain()
        Program.WaitFor(Function() Program.Main.GainToolStripStatusLabel.Text.StartsWith("Gain = x "), "the gain reply")
        Assert.IsTrue(Enabled())
    End Sub

    ''' <summary>
    ''' A change of gain level makes the unplugged meter show in the status bar and locks the
    ''' window. A reading of 1000 reconnects and unlocks it.
    ''' </summary>
    <Test>
    Public Sub UnpluggedMeterIsReportedAndFoundAgain()
        Program.Meter("unplugged")
        Program.Ui(Sub() Program.Main.Stufe3ToolStripMenuItem.PerformClick())
        Program.WaitFor(Function() Program.Main.ConnectionToolStripStatusLabel.Text = "OPM 150 not Connected", "not connected")
        Assert.IsFalse(Enabled())
        Program.Meter("1000")
        Program.WaitFor(Function() Program.Main.ConnectionToolStripStatusLabel.Text = "OPM150 connected", "connected again")
        Assert.IsTrue(Enabled())
    End Sub

    ''' <summary>
    ''' Info is opened twice. Each time the main window stays disabled until OK is clicked, and the
    ''' wavelength limits are left at 400 to 1100.
    ''' </summary>
    <Test>
    Public Sub InfoShowsTheMeterAlsoWhenOpenedAgain()
        For opening As Integer = 1 To 2
            Program.Ui(Sub() Program.Main.TZAInfoToolStripMenuItem1.PerformClick())
            Dim info As FRM_Info = Program.Ui(Function() OPM150.My.MyProject.Forms.FRM_Info)
            Assert.AreEqual({"OPM150", "00150", "2026-01-15", "S1SI01 400nm - 1100nm"},
                            Program.Ui(Function() {info.Lbl_Info_Device.Text.Trim(), info.Lbl_Info_Serial.Text, info.Lbl_Info_DOF.Text, info.Lbl_Info_Det.Text}))
            Assert.IsFalse(Program.Ui(Function() Program.Main.Enabled))
            Program.Ui(Sub() info.Btn_OK.PerformClick())
            Assert.IsTrue(Program.Ui(Function() Program.Main.Enabled AndAlso Not info.Visible))
        Next
        Assert.AreEqual({400, 1100}, {Program.Main.min_wavelength, Program.Main.max_wavelength})
    End Sub

    <Test>
    Public Sub WavelengthIsRoundedSentAndStoredAndThePowerStays()
        ' "0455" has four characters, so TextChanged sends it at once. Enter then runs Leave: 455
        ' / 10 = 45.5 rounds to 46, giving "460", which is padded to "0460" and then sent and
        ' stored.
        Press("x"c)
        Program.Ui(Sub() Program.Main.WavelengthToolStripTextBox.Text = "0455")
        Press(ChrW(13))
        Assert.AreEqual("0460", Program.Ui(Function() Program.Main.WavelengthToolStripTextBox.Text))
        Assert.AreEqual("0460", Registry.GetValue(Program.Key, "Lambda", ""))
        Program.WaitFor(Function() Math.Abs(OPM150.MOD_Communication.Correction_factor - 0.143) < 0.0001, "the K reply for 460 nm")
        Program.WaitForPower(1000)
        ' 1500 is above 1100, so TextChanged clamps it and shows message 10. The window stays
        ' disabled until that message is closed.
        Program.Ui(Sub() Program.Main.WavelengthToolStripTextBox.Text = "1500")
        Assert.IsFalse(Program.Ui(Function() Program.Main.Enabled), "a message holds the window disabled")
        Assert.AreEqual(Program.Messages(10), Program.CloseMessage())
        Assert.IsTrue(Program.Ui(Function() Program.Main.Enabled))
        Assert.AreEqual("1100", Program.Ui(Function() Program.Main.WavelengthToolStripTextBox.Text))
        ' "300" has three characters, so TextChanged waits. On Enter, Leave raises it to 400 with
        ' message 7, rounds it, and pads it to "0400", which is stored.
        Program.Ui(Sub() Program.Main.WavelengthToolStripTextBox.Text = "300")
        Press(ChrW(13))
        Assert.AreEqual(Program.Messages(7), Program.CloseMessage())
        Assert.AreEqual("0400", Registry.GetValue(Program.Key, "Lambda", ""))
        Program.WaitForPower(1000)
        Program.Ui(Sub() Program.Main.WavelengthToolStripTextBox.Text = "")
        Press(ChrW(13))
        Assert.AreEqual(Program.Messages(7), Program.CloseMessage(), "an empty box is raised to the lower limit")
        Assert.AreEqual("0400", Program.Ui(Function() Program.Main.WavelengthToolStripTextBox.Text))
        Dim detector As Integer = Program.Main.max_wavelength_Detector
        ' With the detector's upper limit set to 0 and the limits recomputed, 650 passes without a
        ' message. The real limit is restored afterwards.
        Program.Ui(Sub()
                       Program.Main.WavelengthToolStripTextBox.Text = "0650"
                       Program.Main.max_wavelength_Detector = 0
                       Program.Main.check_minmax_wavelength()
                   End Sub)
        Assert.IsNull(Program.CloseMessage(), "an upper limit of 0 is no limit")
        Assert.AreEqual("0650", Program.Ui(Function() Program.Main.WavelengthToolStripTextBox.Text))
        Program.Ui(Sub()
                       Program.Main.max_wavelength_Detector = detector
                       Program.Main.check_minmax_wavelength()
                   End Sub)
    End Sub

    <Test>
    Public Sub GainLevelTurnsAutogainOffAndAutogainStepsTheGain()
        ' Picking gain level 1 turns autogain off. With autogain on and a sequence running, the
        ' gain climbs to level 5, and a high reading of 30000 steps it down to 4.
        Program.Ui(Sub() Program.Main.Stufe1ToolStripMenuItem.PerformClick())
        Program.WaitFor(Function() Program.Main.GainToolStripStatusLabel.Text = "Gain = x 1" AndAlso Program.Main.Stufe1ToolStripMenuItem.Checked, "gain 1")
        Assert.IsFalse(Program.Main.Autogain Or Program.Ui(Function() Program.Main.AutogainToolStripMenuItem.Checked))
        Program.Ui(Sub() Program.Main.AutogainToolStripMenuItem.PerformClick())
        Program.Ui(Sub() Program.Main.EinzelsequenzToolStripMenuItem.PerformClick())
        Program.WaitFor(Function() Program.Main.GainToolStripStatusLabel.Text = "Gain = x 10.000", "autogain up to gain 5")
        Program.Meter("30000")
        Program.WaitFor(Function() Program.Main.gain = 4, "autogain down to gain 4")
    End Sub

    <Test>
    Public Sub DetectorRemovedAndBack()
        ' A missing detector shows message 3 once and locks the window. Asking again with "$E"
        ' does not repeat the message, and the detector's return shows message 6 and unlocks the
        ' window.
        Program.Meter("1000 nodetector")
        Program.WaitForMessage(3)
        Program.CloseMessage()
        Assert.IsFalse(Enabled())
        Program.Ui(Sub() OPM150.MOD_Communication.Send_Device("$E"))
        Thread.Sleep(500)
        Assert.IsNull(Program.CloseMessage(), "message 3 is shown once")
        Program.Meter("1000")
        Program.WaitForMessage(6)
        Program.CloseMessage()
        Assert.IsTrue(Enabled())
    End Sub

    <Test>
    Public Sub UsbPowerLowAndBack()
        ' Low USB power shows message 12 and locks the window until power is normal again.
        Program.Meter("1000 lowpower")
        Program.WaitForMessage(12)
        Program.CloseMessage()
        Assert.IsFalse(Enabled())
        Program.Meter("1000")
        Program.WaitFor(Function() Program.Main.EinzelsequenzToolStripMenuItem.Enabled, "enabled again")
    End Sub

    <Test>
    Public Sub OverRangeStopsTheAcquisition()
        ' At gain 1, a reading of 5000000 during a sequence shows message 11 and stops the timer.
        Program.Ui(Sub() Program.Main.Stufe1ToolStripMenuItem.PerformClick())
        Program.Meter("5000000")
        Program.Ui(Sub() Program.Main.EinzelsequenzToolStripMenuItem.PerformClick())
        Program.WaitForMessage(11)
        Assert.IsFalse(OPM150.MOD_Timer.timer_active)
    End Sub
End Class
