Imports System.Diagnostics
Imports System.Threading

<Order(1)>
Public Class StartTests

    ''' <summary>
    ''' A separate process runs under mono with an empty HOME, so the registry under that home
    ''' starts empty, and with a German LANG. The settings written on that first start must
    ''' therefore be the defaults, including the DE language.
    ''' </summary>
    <Test>
    Public Sub FirstStartWritesTheDefaults()
        Dim home As String = Path.Combine(Path.GetTempPath(), "opm150-first-start")
        Dim values As String = Path.Combine(home, ".mono/registry/CurrentUser/software/dortetor engineering/opm150/values.xml")
        If Directory.Exists(home) Then Directory.Delete(home, True)
        Dim start As New ProcessStartInfo("mono", """" & GetType(FRM_Main).Assembly.Location & """") With {.UseShellExecute = False}
        start.EnvironmentVariables("HOME") = home
        start.EnvironmentVariables("LANG") = "de_DE.UTF-8"
        Using program As Process = Process.Start(start)
            Dim until As Date = Date.Now.AddSeconds(30)
            ' Polls every 100 ms, for at most 30 seconds, until the values file exists and
            ' contains the language entry. That entry is taken as the sign that the defaults have
            ' been stored.
            Do Until File.Exists(values) AndAlso File.ReadAllText(values).Contains("language")
                If Date.Now > until Then Assert.Fail("no settings were written")
                Thread.Sleep(100)
            Loop
            ' The window stays open otherwise, so the process is killed once the file is ready.
            program.Kill()
        End Using
        Dim stored As String = File.ReadAllText(values)
        For Each setting As String In {"X_repeat_width"">100<", "beginn_zero"">false<", "Lambda"">0500<", "delay_display"">500<",
                                       "averaging_samples"">30<", "Units"">0<", "language"">DE<"}
            ' Each pattern such as `X_repeat_width">100<` becomes the name, a line feed,
            ' `type="string"`, then `>100<`. That is the layout the stored file is expected to
            ' have for string values.
            StringAssert.Contains(setting.Replace("""", """" & vbLf & "type=""string"""), stored)
        Next
    End Sub

    <Test>
    Public Sub LaterStartReadsTheStoredSettings()
        ' These values were captured when the window opened and come from the settings that
        ' Program.Start stored: wavelength 0650, period 40, English menus.
        Assert.AreEqual({"0650", "40", "&File"}, Program.Shown)
        Assert.AreEqual(4, Program.Main.average_samples)
        Assert.AreEqual(50, Program.Main.repeat_xwidth)
    End Sub
End Class
