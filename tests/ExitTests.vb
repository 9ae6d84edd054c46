Imports System.Threading

''' <summary>Run last (the other fixtures carry Order): File > Exit ends the program.</summary>
Public Class ExitTests

    ''' <summary>
    ''' Clicks File &gt; Exit. It expects the form to be disposed and both termination flags to be
    ''' raised. Within ten seconds, the status call on the handle taken beforehand must stop
    ''' returning 0, which shows that the meter is closed.
    ''' </summary>
    <Test>
    Public Sub ExitEndsTheThreadsAndClosesTheMeter()
        Program.Reset()
        Dim handle As Integer = OPM150.MOD_Communication.FT_Handle
        Dim queued As Integer
        Assert.AreEqual(0, OPM150.MOD_Communication.FT_GetQueueStatus(handle, queued), "the meter is open")
        Program.Ui(Sub() Program.Main.BeendenToolStripMenuItem.PerformClick())
        Assert.IsTrue(Program.Main.IsDisposed)
        Assert.IsTrue(OPM150.MOD_Communication.termination And OPM150.MOD_Timer.termination)
        Dim until As Date = Date.Now.AddSeconds(10)
        Do While OPM150.MOD_Communication.FT_GetQueueStatus(handle, queued) = 0
            If Date.Now > until Then Assert.Fail("the meter was not closed")
            Thread.Sleep(100)
        Loop
    End Sub
End Class
