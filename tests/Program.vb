Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' Starts the program once for all tests, the way it starts itself (My.Application with FRM_Main
''' as its main form), against the meter stand-in, whose input file the tests write.
''' </summary>
<SetUpFixture>
Public Class Program
    Public Const Key As String = "HKEY_CURRENT_USER\Software\Dortetor Engineering\OPM150"
    Public Shared ReadOnly MeterFile As String = Path.Combine(Path.GetTempPath(), "opm150-test-meter.txt")
    Public Shared Main As FRM_Main
    ''' <summary>What the window showed when it opened, and the English message texts 1 to 12.</summary>
    Public Shared Shown As String()
    Public Shared Messages(12) As String

    Public Shared Sub Meter(ByVal text As String)
        File.WriteAllText(MeterFile, text)
    End Sub

    ''' <summary>Runs the action on the window's thread, where FRM_Main is the main form.</summary>
    Public Shared Function Ui(Of T)(ByVal action As Func(Of T)) As T
        Return CType(Main.Invoke(action), T)
    End Function

    Public Shared Sub Ui(ByVal action As Action)
        Main.Invoke(action)
    End Sub

    Public Shared Sub WaitFor(ByVal condition As Func(Of Boolean), ByVal what As String, Optional ByVal seconds As Integer = 20)
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do Until Ui(condition)
            If Date.Now > until Then Assert.Fail("timed out waiting for " & what)
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>The open message dialog's text, or Nothing; closing it enables the main window.</summary>
    Public Shared Function CloseMessage() As String
        Return Ui(Function()
                      Dim dialog As Form = Application.OpenForms("FRM_Dialog")
                      If dialog Is Nothing Then Return Nothing
                      Dim text As String = CType(dialog, FRM_Dialog).DLG_txt.Text
                      dialog.Close()
                      Return text
                  End Function)
    End Function

    ''' <summary>Light on the detector, no acquisition, no open message, autogain on, meter connected.</summary>
    Public Shared Sub Reset()
        Meter("1000")
        OPM150.MOD_Timer.timer_active = False
        If Main.lbl_powerdisplay.Visible Then Ui(Sub() Main.GraphToolStripButton.PerformClick())
        If Main.averaging_mode Then Ui(Sub() Main.AveragingToolStripButton.PerformClick())
        Thread.Sleep(300)
        CloseMessage()
        WaitFor(Function() Main.ConnectionToolStripStatusLabel.Text = CON_Status(Main.language, 6) AndAlso Main.Enabled AndAlso Main.EinzelsequenzToolStripMenuItem.Enabled, "the meter")
        Ui(Sub() Main.AutogainToolStripMenuItem.PerformClick())
        Ui(Sub() Main.NoFilterToolStripMenuItem.PerformClick())
    End Sub

    Public Shared Sub WaitForMessage(ByVal code As Integer)
        WaitFor(Function() Application.OpenForms("FRM_Dialog") IsNot Nothing AndAlso CType(Application.OpenForms("FRM_Dialog"), FRM_Dialog).DLG_txt.Text = Messages(code), "message " & code)
    End Sub

    ''' <summary>The chart's points; read them on the window's thread.</summary>
    Public Shared Function Points() As ZedGraph.IPointList
        Return Main.zg1.GraphPane.CurveList(0).Points
    End Function

    ''' <summary>Starts Logger mode and waits for a reading near the expected power in nW.</summary>
    Public Shared Sub WaitForPower(ByVal nW As Double)
        Ui(Sub() Main.EinzelsequenzToolStripMenuItem.PerformClick())
        WaitFor(Function()
                    Dim chart As ZedGraph.IPointList = Points()
                    Return chart.Count > 2 AndAlso Math.Abs(chart(chart.Count - 1).Y - nW) < nW / 100
                End Function, nW & " nW on the chart")
    End Sub

    ''' <summary>Starts an action that opens a file dialog and answers it as a user would: the file
    ''' type (0 for the first), the file name, then Open or Save.</summary>
    Public Shared Sub AnswerFileDialog(ByVal action As Action, ByVal fileName As String, Optional ByVal fileType As Integer = 0)
        Dim done As IAsyncResult = Main.BeginInvoke(action)
        Dim dialog As Form = Nothing
        WaitFor(Function()
                    dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(open) open.GetType().Name = "DialogForm")
                    Return dialog IsNot Nothing
                End Function, "the file dialog")
        Ui(Sub()
               For Each box As ComboBox In dialog.Controls.OfType(Of ComboBox)().Where(Function(control) control.GetType() Is GetType(ComboBox))
                   If box.DropDownStyle = ComboBoxStyle.DropDownList Then box.SelectedIndex = fileType Else If fileName IsNot Nothing Then box.Text = fileName
               Next
               dialog.AcceptButton.PerformClick()
           End Sub)
        Main.EndInvoke(done)
    End Sub

    <OneTimeSetUp>
    Public Sub Start()
        Meter("1000")
        Environment.SetEnvironmentVariable("OPM150_METER", MeterFile)
        ' A later start: the settings are stored already.
        Registry.CurrentUser.DeleteSubKeyTree("Software\Dortetor Engineering\OPM150", False)
        For Each setting As String() In {({"X_repeat_width", "50"}), ({"beginn_zero", "false"}), ({"time_delay", "40"}), ({"Lambda", "0650"}),
                                         ({"delay_display", "200"}), ({"averaging_samples", "4"}), ({"Units", "0"}), ({"language", "EN"})}
            Registry.SetValue(Key, setting(0), setting(1))
        Next
        Dim ui_thread As New Thread(Sub() OPM150.My.MyApplication.Main(New String() {}))
        ui_thread.SetApartmentState(ApartmentState.STA)
        ui_thread.Start()
        Dim until As Date = Date.Now.AddSeconds(30)
        Do While Application.OpenForms("FRM_Main") Is Nothing OrElse Not Application.OpenForms("FRM_Main").IsHandleCreated
            If Date.Now > until Then Assert.Fail("the window did not open")
            Thread.Sleep(50)
        Loop
        Main = CType(Application.OpenForms("FRM_Main"), FRM_Main)
        WaitFor(Function() Main.ConnectionToolStripStatusLabel.Text = CON_Status("EN", 6), "the meter")
        Shown = Ui(Function() {Main.WavelengthToolStripTextBox.Text, Main.SamplingPeriodToolStripTextBox.Text, Main.DateiToolStripMenuItem.Text})
        For code As Integer = 1 To 12
            Messages(code) = Ui(Function()
                                    ERROR_Messages("EN", code)
                                    Return CloseMessage()
                                End Function)
        Next
    End Sub

    <OneTimeTearDown>
    Public Sub [Stop]()
        If Not Main.IsDisposed Then Ui(Sub() Main.Close())
    End Sub
End Class
