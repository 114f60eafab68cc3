Imports System.IO

Public Class SavedListTests
    Inherits TestsWithFiles

    Private ReadOnly napper As String = Copy("/bin/sleep", "napper")
    ''' <summary>
    ''' Both copies are made after the base constructor's cleanup, as field initializers run after
    ''' it.
    ''' </summary>
    Private ReadOnly dozer As String = Copy("/bin/sleep", "dozer")

    <Fact>
    Sub ClosingSavesTheList()
        Dim form As ProcessAlive.Form1 = ShowForm1()
        form.boxSaveList.Checked = True
        form.lv.Items.Add(New ListViewItem({"napper.exe", napper, "600"}))
        form.lv.Items.Add(New ListViewItem({"dozer.exe", dozer, "none"}))

        form.Close()

        ' Each row is written as name{}path, with ^argument appended when the argument is not
        ' "none", and a final Delay= line; no delay was set, so it is 0.
        Assert.Equal({"napper.exe{}" & napper & "^600", "dozer.exe{}" & dozer, "Delay=0"}, File.ReadAllLines(ListFile))

        ' Unchecked, closing removes the file, which would check the box again at the next start
        form = ShowForm1()
        form.boxSaveList.Checked = False
        form.Close()
        Assert.False(File.Exists(ListFile))
    End Sub

    <Fact>
    Sub StartLoadsTheSavedList()
        ' gone.exe's path does not exist and no row is loaded for it; dozer's line has no ^ part,
        ' so its row loads with "none".
        File.WriteAllLines(ListFile, {"napper.exe{}" & napper & "^600", "gone.exe{}" & Path.Combine(Folder, "gone.exe"), "dozer.exe{}" & dozer, "Delay=700"})

        Dim form As ProcessAlive.Form1 = ShowForm1()

        Assert.Equal({"napper.exe", napper, "600", "dozer.exe", dozer, "none"}, Rows(form))
        ' A list file present at start checks boxSaveList.
        Assert.True(form.boxSaveList.Checked)
        ' The Delay line's number is put into frmDelay's TextBox1.
        Assert.Equal("700", ProcessAlive.My.MyProject.Forms.frmDelay.TextBox1.Text)
        form.Dispose()
    End Sub

    <Fact>
    Sub AutoStartsMonitoringWithTheWindowHidden()
        Dim exe As String = GetType(ProcessAlive.Form1).Assembly.Location
        Dim list As String = Path.Combine(Path.GetDirectoryName(exe), "process_list.ini")
        File.WriteAllLines(list, {"napper.exe{}" & napper & "^600", "Delay=0"})
        ' The program runs in its own mono process with /AUTO, as the Run value starts it.
        Dim program As Process = Process.Start("mono", """" & exe & """ /AUTO")
        Try
            ' Up to 30 seconds are allowed for the separate process to start and launch napper.
            Assert.True(WaitFor(Function() Running("napper").Length = 1, 30))
            ' Form1 is shown after its Load and hidden again once shown
            Assert.True(WaitFor(Function() Process.Start(New ProcessStartInfo("xwininfo", "-name ""ProcessAlive 0.9""") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd().Contains("IsUnMapped")))
        Finally
            program.Kill()
            ' Killed in Finally, so the program and its list file are removed even when an
            ' assertion fails.
            program.WaitForExit()
            File.Delete(list)
        End Try
    End Sub

End Class
