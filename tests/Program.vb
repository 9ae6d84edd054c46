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
        WaitFor(Function() Main.ToolStripStatusLabel1.Text = CON_Status("EN", 6), "the meter")
    End Sub

    <OneTimeTearDown>
    Public Sub [Stop]()
        Ui(Sub() Main.Close())
    End Sub
End Class
