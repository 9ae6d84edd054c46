Imports System.Threading
Imports ZedGraph

''' <summary>Filter curves, saving and opening measurements, chart output.</summary>
<Order(1)>
Public Class FileTests
    ''' <summary>
    ''' A temp folder that Reset deletes and recreates before each test, so files from an earlier
    ''' test are never seen.
    ''' </summary>
    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "opm150-test-files")

    <SetUp>
    Public Sub Reset()
        Program.Reset()
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        Directory.CreateDirectory(Folder)
    End Sub

    ''' <summary>A filter file: name, lower and upper wavelength, one factor per 10 nm.</summary>
    Private Shared Function FilterFile(ByVal name As String, ByVal lower As Integer, ByVal upper As Integer, ByVal factor As String, Optional ByVal missing As Integer = 0) As String
        ' The first three lines are the name, the lower and the upper limit, followed by one
        ' factor line per 10 nm. For example, 600 to 700 gives 11 lines, and missing = 1 stops the
        ' loop at 690, which gives only 10.
        Dim lines As New List(Of String) From {name, CStr(lower), CStr(upper)}
        For nm As Integer = lower To upper - missing * 10 Step 10
            lines.Add(factor)
        Next
        Dim file As String = Path.Combine(Folder, name & ".FLT")
        IO.File.WriteAllLines(file, lines)
        Return file
    End Function

    ''' <summary>
    ''' Clicks Load Filter and answers its file dialog with the given path.
    ''' </summary>
    Private Shared Sub LoadFilter(ByVal file As String)
        Program.AnswerFileDialog(Sub() Program.Main.LoadFilterToolStripMenuItem.PerformClick(), file)
    End Sub

    <Test>
    Public Sub FiltersDivideTheReadingAndNarrowTheRange()
        ' Grey50 lands in slot 1 and is checked, which unchecks "no filter". The status bar names
        ' the filter, and the wavelength limits narrow to the file's 600 to 700.
        LoadFilter(FilterFile("Grey50", 600, 700, "0,5"))
        Assert.AreEqual({"Grey50", "Filter: Grey50 "}, Program.Ui(Function() {Program.Main.Filter1ToolStripMenuItem.Text, Program.Main.FilterToolStripStatusLabel.Text}))
        Assert.IsTrue(Program.Ui(Function() Program.Main.Filter1ToolStripMenuItem.Checked And Not Program.Main.NoFilterToolStripMenuItem.Checked))
        Assert.AreEqual({600, 700}, {Program.Main.min_wavelength, Program.Main.max_wavelength})
        Program.WaitForPower(2000)

        ' One factor line short of the range is rejected with message 2.
        LoadFilter(FilterFile("Broken", 600, 700, "0.5", 1))
        Assert.AreEqual(Program.Messages(2), Program.CloseMessage())
        ' WriteAllLines ends every line with a newline, so "abc" becomes the missing eleventh
        ' line. The count then fits, but the value is not a number, and message 2 is still
        ' expected.
        Dim unreadable As String = FilterFile("Unreadable", 600, 700, "0.5", 1)
        File.AppendAllText(unreadable, "abc")
        LoadFilter(unreadable)
        Assert.AreEqual(Program.Messages(2), Program.CloseMessage())
        Program.Ui(Sub() Program.Main.LöschenToolStripMenuItem.PerformClick())
        Program.WaitForPower(2000)
        ' Grey25 covers 500 to 680, and both filters stay active. The limits become the overlap of
        ' 600 to 700 and 500 to 680, which is 600 to 680, and the status bar joins the names with
        ' " + ".
        LoadFilter(FilterFile("Grey25", 500, 680, "0.25"))
        Assert.AreEqual({600, 680}, {Program.Main.min_wavelength, Program.Main.max_wavelength})
        StringAssert.EndsWith("Grey50 + Grey25 ", Program.Ui(Function() Program.Main.FilterToolStripStatusLabel.Text))
        Program.WaitForPower(8000)

        ' Unchecking Grey50 and deleting slot 2 leaves no filter active. "No filter" is checked
        ' again, and the limits fall back to the detector's 400 to 1100.
        Program.Ui(Sub() Program.Main.Filter1ToolStripMenuItem.PerformClick())
        Program.WaitForPower(4000)
        Program.Ui(Sub() Program.Main.Filter2ToolStripMenuItem1.PerformClick())
        Assert.IsFalse(Program.Ui(Function() Program.Main.Filter2ToolStripMenuItem.Visible))
        Assert.IsTrue(Program.Ui(Function() Program.Main.NoFilterToolStripMenuItem.Checked))
        Assert.AreEqual({400, 1100}, {Program.Main.min_wavelength, Program.Main.max_wavelength})
        Program.WaitForPower(1000)

        ' Six more filters are more than the menu slots can hold, so message 4 is expected once
        ' they are loaded.
        For Each name As String In {"F3", "F4", "F5", "F6", "F7", "F8"}
            LoadFilter(FilterFile(name, 400, 1100, "1"))
        Next
        Assert.AreEqual(Program.Messages(4), Program.CloseMessage())
        Program.Ui(Sub() Program.Main.NoFilterToolStripMenuItem.PerformClick())
        Assert.IsFalse(Program.Ui(Function() Program.Main.Filter1ToolStripMenuItem.Checked Or Program.Main.Filter3ToolStripMenuItem.Checked))
        ' Every visible entry in the delete submenu is clicked, so no loaded filter is left
        ' behind.
        Program.Ui(Sub()
                       For Each item As ToolStripItem In Program.Main.DeleteFilterToolStripMenuItem.DropDownItems
                           If item.Visible Then item.PerformClick()
                       Next
                   End Sub)
    End Sub

    <Test>
    Public Sub SaveWritesTheLayoutsReusesThePathAndOpenReadsItBack()
        ' After clearing, the meter's reading is changed and acquisition is stopped. The points,
        ' rounded to two places, are the values that the files must contain.
        Program.Ui(Sub() Program.Main.LöschenToolStripMenuItem.PerformClick())
        Program.WaitForPower(1000)
        Program.Meter("1500")
        Program.WaitForPower(1500)
        Program.Ui(Sub() Program.Main.StopToolStripMenuItem.PerformClick())
        Thread.Sleep(300)
        Dim values As Double() = Program.Ui(Function() Enumerable.Range(0, Program.Points().Count).Select(Function(i) Math.Round(Program.Points()(i).Y, 2)).ToArray())

        Dim tza As String = Path.Combine(Folder, "run.TZA")
        ' The TZA layout has seven lines: date, detector, four-digit wavelength, sampling rate,
        ' filter, unit, and then every value followed by ";" on one line.
        Program.AnswerFileDialog(Sub() Program.Main.SpeichernToolStripMenuItem.PerformClick(), tza)
        Dim lines As String() = File.ReadAllLines(tza)
        Assert.AreEqual(7, lines.Length)
        StringAssert.StartsWith("Date and time :", lines(0))
        Assert.AreEqual({"Detektor: S1SI01", "Wavelength: 0650nm", "Sampling rate: 40ms", "Filter: No Filter; ", "Unit: nW"}, lines.Skip(1).Take(5).ToArray())
        Assert.AreEqual(String.Join("", values.Select(Function(v) v & ";")), lines(6))

        ' With the file gone, the toolbar Save must write it again without a dialog, because the
        ' last path is kept.
        File.Delete(tza)
        Program.Ui(Sub() Program.Main.SpeichernToolStripButton.PerformClick())
        Assert.IsTrue(File.Exists(tza), "Save reuses the last path")

        Dim csv As String = Path.Combine(Folder, "run.CSV")
        ' Save As empties the stored path, so a dialog opens. Its answer here picks CSV, which
        ' holds one "index;value" line per point after six header lines.
        Program.AnswerFileDialog(Sub() Program.Main.SpeichernunterToolStripMenuItem.PerformClick(), csv, 2)
        Assert.AreEqual(Enumerable.Range(0, values.Length).Select(Function(i) i & ";" & values(i)).ToArray(), File.ReadAllLines(csv).Skip(6).ToArray())

        Program.Ui(Sub() Program.Main.LöschenToolStripMenuItem.PerformClick())
        ' Reading the TZA back restores the same Y values and a power unit ending in "W". The X
        ' axis reaches past the last point.
        Program.AnswerFileDialog(Sub() Program.Main.ÖffnenToolStripButton.PerformClick(), tza)
        Assert.AreEqual(values, Program.Ui(Function() Enumerable.Range(0, Program.Points().Count).Select(Function(i) Program.Points()(i).Y).ToArray()))
        StringAssert.EndsWith("W", Program.Ui(Function() Program.Main.zg1.GraphPane.YAxis.Title.Text))
        Assert.Greater(Program.Ui(Function() Program.Main.zg1.GraphPane.XAxis.Scale.Max), CDbl(values.Length))

        ' Six header lines followed by a non-numeric value in the data line are refused with
        ' message 2.
        File.WriteAllText(tza, "1" & vbLf & "2" & vbLf & "3" & vbLf & "4" & vbLf & "5" & vbLf & "6" & vbLf & "12;x1;")
        Program.AnswerFileDialog(Sub() Program.Main.ÖffnenToolStripMenuItem.PerformClick(), tza)
        Assert.AreEqual(Program.Messages(2), Program.CloseMessage())

        ' With the stored path now naming a directory, Save cannot write and shows message 1.
        File.Delete(csv)
        Directory.CreateDirectory(csv)
        Program.Ui(Sub() Program.Main.SpeichernToolStripMenuItem.PerformClick())
        Assert.AreEqual(Program.Messages(1), Program.CloseMessage())
    End Sub

    <Test>
    Public Sub ExportAndPrintTheChart()
        Program.WaitForPower(1000)
        Program.Ui(Sub() Program.Main.StopToolStripMenuItem.PerformClick())
        Dim png As String = Path.Combine(Folder, "chart.png")
        ' The exported PNG must have the chart control's exact size.
        Program.AnswerFileDialog(Sub() Program.Main.ExportierenToolStripMenuItem.PerformClick(), png, 1)
        Using image As Image = image.FromFile(png)
            Assert.AreEqual(Program.Ui(Function() Program.Main.zg1.Size), image.Size)
        End Using
        If PrinterSettings.InstalledPrinters.Count = 0 Then Assert.Ignore("printing needs a CUPS printer (see README.md)")
        Dim pdf As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")
        If Directory.Exists(pdf) Then Directory.Delete(pdf, True)
        ' Printing is expected to produce exactly one PDF in the user's PDF folder within 60
        ' seconds.
        Program.AnswerFileDialog(Sub() Program.Main.DruckenToolStripMenuItem.PerformClick(), Nothing)
        Program.WaitFor(Function() Directory.Exists(pdf) AndAlso Directory.GetFiles(pdf).Length = 1, "the printed PDF", 60)
        Program.AnswerFileDialog(Sub() Program.Main.SeiteEinrichtenToolStripMenuItem.PerformClick(), Nothing)
        ' The preview is modal, so it is started with BeginInvoke instead of a blocking UI call.
        ' The dialog is closed once it appears, and EndInvoke then lets the click finish.
        Dim preview As IAsyncResult = Program.Main.BeginInvoke(New Action(Sub() Program.Main.SeitenansichtToolStripMenuItem.PerformClick()))
        Program.WaitFor(Function() Application.OpenForms.OfType(Of PrintPreviewDialog)().Any(), "the print preview")
        Program.Ui(Sub() Application.OpenForms.OfType(Of PrintPreviewDialog)().First().Close())
        Program.Main.EndInvoke(preview)
    End Sub
End Class
