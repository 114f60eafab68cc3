#Region "Imports"

Imports System.IO
Imports System.Reflection
Imports System.ComponentModel
Imports Microsoft.Win32
Imports System.Threading

#End Region

Public Class Form1

#Region "Variables and Functions"

    Private monitor_programs As Boolean = False
    Private time_delay_milliseconds As Integer = 0
    Private ProgramList As New List(Of Program)
    Private hide_form As Boolean = False

    Private ApplicationDirectory As String = Path.GetDirectoryName([Assembly].GetEntryAssembly().Location)

#End Region

#Region "Start or stop background programs"

    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click

        'Start monitoring programs
        If btnProcess.Text = "Keep Programs Running" Then

            'Changes to the UI
            If lv.Items.Count = 0 Then
                MessageBox.Show("You haven't added any programs to monitor.")
                Exit Sub
            End If

            ' The worker reads only ProgramList, never the ListView, so the list is rebuilt from
            ' the ListView each time monitoring starts.
            ProgramList.Clear()

            'First we have to transform the items in the listview into a Program structure
            For Each i As ListViewItem In lv.Items
                ProgramList.Add(New Program(i.SubItems(0).Text(), i.SubItems(1).Text(), i.SubItems(2).Text()))
            Next

            BackgroundWorker1.WorkerReportsProgress = False
            BackgroundWorker1.WorkerSupportsCancellation = True
            monitor_programs = True
            BackgroundWorker1.RunWorkerAsync()

            btnProcess.Text = "Stop monitoring programs"
            ' Add and remove stay disabled while the worker runs on its copy, so the ListView
            ' matches what is monitored.
            btnAdd.Enabled = False
            btnRemove.Enabled = False

            NotifyIcon1.Visible = True
            Me.Hide()

            'Stop monitoring programs
        Else
            ' Stopping only clears the flag. The UI is reset in RunWorkerCompleted once the worker
            ' leaves its loop, so the button keeps this text until then.
            monitor_programs = False

        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork returns, so the controls can be touched here.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        btnProcess.Text = "Keep Programs Running"
        btnAdd.Enabled = True
        btnRemove.Enabled = True

        monitor_programs = False

        NotifyIcon1.Visible = False

    End Sub

#End Region

#Region "Set delay between checks"
    Public Sub setDelay(ByVal delay As Integer)
        time_delay_milliseconds = delay
    End Sub
#End Region

#Region "Managing Programs"

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        Dim OpenFile As New OpenFileDialog
        OpenFile.Filter = "Executable Files| *.exe"

        If OpenFile.ShowDialog() = Windows.Forms.DialogResult.OK Then

            'Only work with .exe files
            If OpenFile.FileName.EndsWith(".exe") = False Then
                MessageBox.Show("Only executable files are supported.")
                Exit Sub
            End If

            'Check if file was already added
            For Each i As ListViewItem In lv.Items
                ' Duplicates are detected by exact full-path text.
                If OpenFile.FileName = i.SubItems(1).Text() Then
                    MessageBox.Show("You've already added the selected item.")
                    Exit Sub
                End If
            Next

            'Add the file to the listview
            frmArg.ShowDialog()
            Dim lvi As New ListViewItem(New String() {OpenFile.SafeFileName, OpenFile.FileName, frmArg.TextBox1.Text})
            lv.Items.Add(lvi)

        End If

    End Sub

#End Region

#Region "Form events"

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'If we're monitoring programs then don't close the form
        If monitor_programs = True Then
            NotifyIcon1.Visible = True
            Me.Hide()
            e.Cancel = True
            Exit Sub
        End If

        'Automatically in the same directory as the program
        Dim program_file As String = ApplicationDirectory & "\process_list.ini"

        'Save programs to a file if user wants it, else remove the file, whose presence checks the box at the next start
        If boxSaveList.Checked Or File.Exists(program_file) Then

            Try
                'Replace existing file by first flushing its content
                If File.Exists(program_file) Then
                    ' The old file is deleted first so AppendText starts from an empty file.
                    File.Delete(program_file)
                End If

                'If there are no programs to save, or saving is off, don't create a new file
                If lv.Items.Count > 0 And boxSaveList.Checked Then
                    Dim TextWrite As TextWriter = File.AppendText(program_file)

                    For Each lvi As ListViewItem In lv.Items
                        Dim program_name As String = lvi.SubItems(0).Text()
                        Dim program_path As String = lvi.SubItems(1).Text()
                        Dim arg As String = lvi.SubItems(2).Text()

                        ' "none" is the no-argument marker. It is saved without "^", and the
                        ' loader turns a missing "^" back into "none".
                        If arg = "none" Then
                            TextWrite.WriteLine(program_name & "{}" & program_path)
                        Else
                            TextWrite.WriteLine(program_name & "{}" & program_path & "^" & arg)
                        End If
                    Next
                    ' The Delay line is written last, but the loader accepts it on any line.
                    TextWrite.WriteLine("Delay=" & time_delay_milliseconds)
                    TextWrite.Close()
                End If

            Catch ex As Exception
                MessageBox.Show("Couldn't save the list of programs: " & ex.Message)
            End Try

        End If

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.NotifyIcon1.Icon = Me.Icon

        If IsNothing(Registry.GetValue("HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\Run", "ProcessAlive", Nothing)) = True Then
            boxAutostart.Checked = False
        Else
            ' Changing Checked here raises boxAutostart_CheckedChanged, so an existing Run entry
            ' is written again on every load.
            boxAutostart.Checked = True
        End If

        'Get Commands passed with command-line arguments
        '0 = ProcessAlive.exe location
        '1 = /AUTO for auto-start with Window and Tray mode
        Dim Arguments As New List(Of String)
        Try
            For Each arg As String In System.Environment.GetCommandLineArgs()
                Arguments.Add(arg)
            Next
        Catch ex As IndexOutOfRangeException

        End Try

        'Check if file with saved programs exists
        Dim program_file As String = ApplicationDirectory & "\process_list.ini"
        If File.Exists(program_file) Then
            ' Upper bound 2 gives three slots: name, path, argument.
            Dim lvArray(2) As String
            ' An existing list file means saving was on last time.
            boxSaveList.Checked = True
            Try
                Dim objReader As New StreamReader(program_file)
                Dim sLine As String

                Do While objReader.Peek() > -1
                    ' Read a line from the file
                    sLine = objReader.ReadLine()
                    'sLine = name{}path or name{}path^argument

                    'Check for change of update delay
                    If sLine.StartsWith("Delay=") Then
                        If IsNumeric(sLine.Replace("Delay=", "")) Then
                            ' IsNumeric accepts decimals and CInt rounds them, so "Delay=1500.6"
                            ' gives 1501.
                            time_delay_milliseconds = CInt(sLine.Replace("Delay=", ""))
                            frmDelay.TextBox1.Text = time_delay_milliseconds
                        End If
                        Continue Do
                    End If

                    'Get Name first -> value1
                    Dim program_name As String = sLine.Substring(0, sLine.IndexOf("{"))
                    lvArray(0) = program_name

                    'Check if line contains path and argument
                    Dim program_path As String

                    If sLine.Contains("^") Then
                        ' The substring starts at the last "^" and includes it, so
                        ' "app.exe{}C:\a.exe^-x" yields "^-x" and then "-x".
                        lvArray(2) = sLine.Substring(sLine.LastIndexOf("^", sLine.Length - 1)).Replace("^", "")
                    Else
                        lvArray(2) = "none"
                    End If

                    'value1{}C:\TEMP a^value3
                    program_path = sLine.Replace(program_name & "{}", "")

                    'value1{}C:\TEMP^value3
                    If sLine.Contains("^") Then
                        ' Cuts the path at the last "^": "C:\a.exe^-x" becomes "C:\a.exe".
                        program_path = program_path.Substring(0, program_path.LastIndexOf("^"))
                        program_path = program_path.Replace("^", "")
                    End If


                    'File must exist to be added to the ListView
                    If File.Exists(program_path) Then
                        ' Entries whose executable no longer exists are dropped silently.
                        lvArray(1) = program_path
                        Dim lvi As New ListViewItem(lvArray)
                        lv.Items.Add(lvi)
                    End If

                Loop

                objReader.Close()

                'Start keeping programs running automatically -> start via taskscheduler
                If Arguments.Contains("/AUTO") Then
                    ' Automatically start program monitoring; PerformClick is ignored while the form is not yet shown
                    btnProcess_Click(btnProcess, EventArgs.Empty)
                    ' Hiding during Load does not last because the form is shown after Load, so
                    ' Form1_Shown reads this flag and hides it again.
                    hide_form = True
                End If

                'Change Tray name
                Dim appEXE As String = Path.GetFileNameWithoutExtension([Assembly].GetEntryAssembly().Location)
                NotifyIcon1.Text = appEXE

            Catch ex As Exception
            End Try

        End If

    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        For Each i As ListViewItem In lv.SelectedItems
            i.Remove()
        Next

    End Sub


#End Region

#Region "Minimize to Tray"

    Private Sub StopMonitoringProgramsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopMonitoringProgramsToolStripMenuItem.Click

        monitor_programs = False

        Me.Show()
        ' Simulate a click
        btnProcess.PerformClick()

    End Sub

    Private Sub ExitProcessAliveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitProcessAliveToolStripMenuItem.Click

        ' To close the program we just have to set "monitor_programs = False"
        monitor_programs = False
        ' The tray icon goes before the Form: under Mono the program does not end when a shown one is disposed
        NotifyIcon1.Visible = False
        ' Then close the Form
        Me.Close()

    End Sub

    Private Sub ShowInterfaceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowInterfaceToolStripMenuItem.Click

        Me.Show()

    End Sub

    Private Sub boxAutostart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boxAutostart.CheckedChanged

        If boxAutostart.Checked Then

            Try
                Dim WshShell As Object
                Dim runDIR As String
                WshShell = CreateObject("WScript.Shell")
                runDIR = "HKLM\Software\Microsoft\Windows\CurrentVersion\Run\ProcessAlive"

                ' The path is quoted so spaces survive. Form1_Load looks for "/AUTO" to start
                ' monitoring and hide.
                WshShell.RegWrite(runDIR, """" & Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName & """" & " /AUTO")
            Catch ex As Exception
                MessageBox.Show("Couldn't create a start entry due to system security settings." & System.Environment.NewLine & "Please use the Windows Task Scheduler instead.")
            End Try

        Else
            Try
                ' DeleteValue throws if the value or key is missing, and that is ignored here.
                Using runKey As RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
                    runKey.DeleteValue("ProcessAlive")
                End Using
            Catch ex As Exception

            End Try

        End If

    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick

        ' Double-click work like "Show Interface"
        ShowInterfaceToolStripMenuItem.PerformClick()

    End Sub

    Private Sub AddDelayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddDelayToolStripMenuItem.Click

        frmDelay.ShowDialog()

    End Sub

#End Region

#Region "Background Worker"

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        ' The flag is set and cleared from the UI thread. The loop ends only
        ' after the current pass and both sleeps finish.
        While monitor_programs
            For Each p As Program In ProgramList
                If Not p.ProcessRunning() Then
                    ' Each start is wrapped on its own so that one failing program does not stop
                    ' checks of the others.
                    Try
                        If p.DelegatedProcessRunning() Then
                            Continue For
                        End If

                        ' "none" means start without arguments.
                        If p.getArg() = "none" Then
                            System.Diagnostics.Process.Start(p.getPath())
                        Else
                            System.Diagnostics.Process.Start(p.getPath(), p.getArg())
                        End If
                    Catch ex As Exception
                    End Try
                End If
            Next
            Threading.Thread.Sleep(250)
            ' Every pass waits a fixed 250 ms before the configured delay, so checks never run
            ' back to back even at delay 0; with delay 1000 the checks are about 1250 ms apart.
            Threading.Thread.Sleep(time_delay_milliseconds)
        End While

    End Sub

    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If hide_form Then
            Me.Visible = False
        End If
    End Sub

#End Region

End Class
