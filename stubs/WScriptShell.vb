' A stand-in for Windows Script Host's WScript.Shell, which this machine lacks: the one member that
' the program calls, writing through Microsoft.Win32.Registry.
<System.Runtime.InteropServices.ProgId("WScript.Shell")>
Public Class WScriptShell

    ' name = hive\key\value name, e.g. HKLM\Software\...\Run\ProcessAlive
    Public Sub RegWrite(ByVal name As String, ByVal value As Object)
        Dim root As String = name.Substring(0, name.IndexOf("\"))
        Dim last As Integer = name.LastIndexOf("\")
        Dim hive As String = root
        If root = "HKLM" Then hive = "HKEY_LOCAL_MACHINE"
        If root = "HKCU" Then hive = "HKEY_CURRENT_USER"
        Microsoft.Win32.Registry.SetValue(hive & name.Substring(root.Length, last - root.Length), name.Substring(last + 1), value)
    End Sub

End Class
