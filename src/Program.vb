''' <summary>
''' Holds a process name, a file path and an argument string, set by the constructor or the setters
''' and read back by the getters. The two checks ask the system whether a process with that name is
''' running, and the second check looks for a name ending in "64".
''' </summary>
Public Class Program
    Private fileProcess As String
    Private filePath As String
    Private fileArg As String
    ' Constructor
    Sub New(ByVal process As String, ByVal path As String, ByVal arg As String)
        fileProcess = process
        filePath = path
        fileArg = arg
    End Sub
    Public Sub setProcess(ByVal process As String)
        fileProcess = process
    End Sub
    Public Function getProcess() As String
        getProcess = fileProcess
    End Function
    Public Sub setPath(ByVal path As String)
        filePath = path
    End Sub
    Public Function getPath() As String
        getPath = filePath
    End Function
    Public Sub setArg(ByVal arg As String)
        fileArg = arg
    End Sub
    Public Function getArg() As String
        getArg = fileArg
    End Function
    ' 32-bit process running
    Public Function ProcessRunning() As Boolean
        ' Replace strips every ".exe", matching case exactly, so "notepad.exe" is searched as
        ' "notepad". A process name of Nothing throws here.
        If System.Diagnostics.Process.GetProcessesByName(fileProcess.Replace(".exe", "")).Count <> 0 Then
            ProcessRunning = True
        Else
            ProcessRunning = False
        End If
    End Function
    ' Delegated Process Running (64-bit version)
    Public Function DelegatedProcessRunning() As Boolean
        ' The suffix is added after stripping, so "tool.exe" is searched as "tool64".
        If System.Diagnostics.Process.GetProcessesByName(fileProcess.Replace(".exe", "") & "64").Count <> 0 Then
            DelegatedProcessRunning = True
        Else
            DelegatedProcessRunning = False
        End If
    End Function
End Class
