Imports System.IO
Imports System.Reflection
Imports ProcessAlive.My

' Answers the modal dialogs that open while it is in use, as a user would: types the next of its
' texts into the file dialog, frmArg or frmDelay and confirms (Nothing confirms what is there),
' closes a dialog when no text is left, and reads and closes each message box.
Friend Class User
    Implements IDisposable

    Friend ReadOnly Messages As New List(Of String)
    Private ReadOnly texts As Queue(Of String)
    Private WithEvents clock As New Timer With {.Interval = 100}

    Sub New(ByVal ParamArray typed As String())
        texts = New Queue(Of String)(typed)
        clock.Start()
    End Sub

    Private Sub Answer() Handles clock.Tick
        Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal)
        If dialog Is Nothing Then Return
        Dim said As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If said IsNot Nothing Then
            Messages.Add(said.GetValue(dialog))
            dialog.Close()
        ElseIf texts.Count = 0 Then
            dialog.Close()
        Else
            Dim box As Control = dialog.Controls.OfType(Of TextBox)().FirstOrDefault()
            If box Is Nothing Then box = dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
            Dim text As String = texts.Dequeue()
            If text IsNot Nothing Then box.Text = text
            ' Clicked after this tick, so that a message box it opens gets ticks of its own
            dialog.BeginInvoke(New Action(AddressOf dialog.AcceptButton.PerformClick))
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        clock.Dispose()
    End Sub

End Class

' Ends the processes and removes the files that a test made, and those that a failed one left
Public MustInherit Class TestsWithFiles
    Implements IDisposable

    Sub New()
        Clean()
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Clean()
    End Sub

    Private Sub Clean()
        EndAll("napper", "napper64", "dozer", "tape")
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        File.Delete(ListFile)
    End Sub

End Class

Friend Module Helpers

    ' Folder of the entry program, where Form1 keeps process_list.ini
    Friend ReadOnly ListFile As String = Path.Combine(Path.GetDirectoryName(Assembly.GetEntryAssembly().Location), "process_list.ini")
    Friend ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "ProcessAlive.Tests")

    ' A new Form1 as the program shows it, with new dialogs beside it
    Friend Function ShowForm1() As ProcessAlive.Form1
        MyProject.Forms.Form1 = Nothing
        MyProject.Forms.frmArg = Nothing
        MyProject.Forms.frmDelay = Nothing
        MyProject.Forms.Form1.Show()
        Return MyProject.Forms.Form1
    End Function

    ' The texts of the list's rows, row after row
    Friend Function Rows(ByVal form As ProcessAlive.Form1) As IEnumerable(Of String)
        Return form.lv.Items.Cast(Of ListViewItem)().SelectMany(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))
    End Function

    ' A copy of a native binary; under Mono its process is found by the copy's name
    Friend Function Copy(ByVal binary As String, ByVal name As String) As String
        Directory.CreateDirectory(Folder)
        Dim target As String = Path.Combine(Folder, name & ".exe")
        File.Copy(binary, target, True)
        Return target
    End Function

    Friend Function Running(ByVal name As String) As Process()
        Return Process.GetProcessesByName(name)
    End Function

    ' The arguments a running process was started with
    Friend Function Arguments(ByVal p As Process) As String()
        Return File.ReadAllText("/proc/" & p.Id & "/cmdline").TrimEnd(ChrW(0)).Split(ChrW(0)).Skip(1).ToArray()
    End Function

    Friend Sub EndAll(ByVal ParamArray names As String())
        For Each name As String In names
            For Each p As Process In Running(name)
                p.Kill()
            Next
            WaitFor(Function() Running(name).Length = 0)
        Next
    End Sub

    ' Lets the window's messages run until the condition holds
    Friend Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 10) As Boolean
        Dim until As Date = Date.Now.AddSeconds(seconds)
        While Not condition()
            If Date.Now > until Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Return True
    End Function

End Module
