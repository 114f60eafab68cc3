''' <summary>
''' Drives Form1's monitoring through its button and tray menu items, using copies of /bin/sleep and
''' xprop as the monitored programs, and checks that listed programs are started with their
''' arguments and started again after they are killed. Each test fills the list with ShowList before
''' acting. Monitoring and Stopped tell the two states apart by the button caption, the background
''' worker, the Add and Remove buttons and the tray icon. Dispose stops a running worker through the
''' tray menu and waits for it before disposing the form, so the base class can then end the
''' processes and delete their copies.
''' </summary>
Public Class MonitorTests
    Inherits TestsWithFiles

    ''' <summary>
    ''' VB runs field initializers after the base constructor, so this copy is made after the base
    ''' class has cleaned up.
    ''' </summary>
    Private ReadOnly napper As String = Copy("/bin/sleep", "napper")
    Private form As ProcessAlive.Form1

    ' Form1 as the program shows it, listing napper.exe 600
    Private Sub ShowList()
        form = ShowForm1()
        form.lv.Items.Add(New ListViewItem({"napper.exe", napper, "600"}))
    End Sub

    Private Function Monitoring() As Boolean
        ' Both must hold: the caption changes and the background worker is busy.
        Return form.btnProcess.Text = "Stop monitoring programs" AndAlso form.BackgroundWorker1.IsBusy
    End Function

    Private Function Stopped() As Boolean
        ' Stopped also needs Add and Remove enabled again and the tray icon hidden.
        Return form.btnProcess.Text = "Keep Programs Running" AndAlso form.btnAdd.Enabled AndAlso form.btnRemove.Enabled AndAlso Not form.NotifyIcon1.Visible
    End Function

    Public Overrides Sub Dispose()
        If form.BackgroundWorker1.IsBusy Then form.StopMonitoringProgramsToolStripMenuItem.PerformClick()
        ' Waiting lets the worker finish before the form it reports to is disposed.
        WaitFor(Function() Not form.BackgroundWorker1.IsBusy)
        form.Dispose()
        MyBase.Dispose()
    End Sub

    <Fact>
    Sub KeepProgramsRunningStartsThemAgain()
        Dim tape As String = Copy("/usr/bin/xprop", "tape") ' started with no argument, it waits for a click
        ShowList()
        form.lv.Items.Add(New ListViewItem({"tape.exe", tape, "none"}))

        ' Starting hides the window and shows the tray icon instead.
        form.btnProcess.PerformClick()

        Assert.False(form.Visible)
        Assert.True(form.NotifyIcon1.Visible)
        Assert.True(WaitFor(Function() Running("napper").Length = 1 AndAlso Running("tape").Length = 1))
        ' The "600" column becomes napper's only argument, while "none" starts tape with no
        ' argument at all.
        Assert.Equal({"600"}, Arguments(Running("napper")(0)))
        Assert.Empty(Arguments(Running("tape")(0)))
        EndAll("napper")
        ' After napper is killed, the worker starts it again.
        Assert.True(WaitFor(Function() Running("napper").Length = 1))
    End Sub

    <Fact>
    Sub KeepProgramsRunningRefusesAnEmptyList()
        ShowList()
        form.lv.Items.Clear()

        Using user As New User()
            form.btnProcess.PerformClick()

            Assert.Equal({"You haven't added any programs to monitor."}, user.Messages)
        End Using
        Assert.False(form.BackgroundWorker1.IsBusy)
    End Sub

    <Fact>
    Sub KeepProgramsRunningCountsTheProgramRunningAs64()
        ShowList()
        ' A process named napper64 is running before monitoring starts.
        Process.Start(Copy("/bin/sleep", "napper64"), "600")
        Assert.True(WaitFor(Function() Running("napper64").Length = 1))

        form.btnProcess.PerformClick()
        ' WaitFor with a condition that never holds simply pumps messages for one second.
        WaitFor(Function() False, 1)

        ' While napper64 runs, no napper is started; napper starts only once napper64 has ended.
        Assert.Empty(Running("napper"))
        EndAll("napper64")
        Assert.True(WaitFor(Function() Running("napper").Length = 1))
    End Sub

    <Fact>
    Sub StopMonitoringByTheButtonAndByTheTrayMenu()
        ShowList()
        form.btnProcess.PerformClick()
        Assert.True(WaitFor(Function() Running("napper").Length = 1))

        form.ShowInterfaceToolStripMenuItem.PerformClick()
        ' The window is shown through the tray, and the button, now captioned to stop, ends
        ' monitoring.
        form.btnProcess.PerformClick()

        Assert.True(WaitFor(AddressOf Stopped))
        EndAll("napper")
        WaitFor(Function() False, 1)
        ' After stopping, a killed napper is not started again.
        Assert.Empty(Running("napper"))

        form.btnProcess.PerformClick()
        Assert.True(WaitFor(Function() Running("napper").Length = 1))
        ' The second stop goes through the tray menu rather than the button.
        form.StopMonitoringProgramsToolStripMenuItem.PerformClick()

        Assert.True(WaitFor(AddressOf Stopped))
    End Sub

    <Fact>
    Sub TrayShowsTheWindowWhileMonitoringGoesOn()
        ShowList()
        form.btnProcess.PerformClick()

        form.ShowInterfaceToolStripMenuItem.PerformClick()

        Assert.True(form.Visible)
        form.Hide()
        ' NotifyIcon raises a double click only through its non-public OnMouseDoubleClick, so
        ' reflection calls it with a two-click left-button event.
        GetType(NotifyIcon).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.NotifyIcon1, {New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
        Assert.True(form.Visible)
        Assert.True(Monitoring())
    End Sub

    <Fact>
    Sub TrayExitEndsMonitoringAndClosesTheWindow()
        ShowList()
        form.btnProcess.PerformClick()
        Assert.True(WaitFor(Function() Running("napper").Length = 1))

        ' Exit disposes the form and hides the tray icon, and the worker then runs down.
        form.ExitProcessAliveToolStripMenuItem.PerformClick()

        Assert.True(form.IsDisposed)
        Assert.False(form.NotifyIcon1.Visible)
        Assert.True(WaitFor(Function() Not form.BackgroundWorker1.IsBusy))
    End Sub

    <Fact>
    Sub CloseWhileMonitoringHidesTheWindow()
        ShowList()
        form.btnProcess.PerformClick()
        Assert.True(WaitFor(Function() Running("napper").Length = 1))

        ' Closing while monitoring hides the form instead of disposing it, and the worker keeps
        ' running.
        form.Close()

        Assert.False(form.IsDisposed)
        Assert.False(form.Visible)
        Assert.True(Monitoring())
    End Sub

End Class
