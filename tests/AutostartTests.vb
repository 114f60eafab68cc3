Imports Microsoft.Win32

Public Class AutostartTests

    ''' <summary>
    ''' Registry.GetValue and SetValue take the full hive name, so the Run key is spelled with
    ''' HKEY_LOCAL_MACHINE rather than a RegistryKey.
    ''' </summary>
    Private Const Run As String = "HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\Run"

    <Fact>
    Sub CheckingWritesTheRunValueAndUncheckingDeletesIt()
        Dim form As ProcessAlive.Form1 = ShowForm1()

        ' User records any message box the checkbox raises, so the test cannot hang on one.
        Using user As New User()
            form.boxAutostart.Checked = True

            Assert.Empty(user.Messages)
        End Using
        ' The value quotes the program's path and appends /AUTO, e.g. "/x/ProcessAlive.exe" /AUTO.
        Assert.Equal("""" & GetType(ProcessAlive.Form1).Assembly.Location & """ /AUTO", Registry.GetValue(Run, "ProcessAlive", Nothing))

        form.boxAutostart.Checked = False

        ' Once the value is deleted, GetValue returns the given default, Nothing.
        Assert.Null(Registry.GetValue(Run, "ProcessAlive", Nothing))
        form.Dispose()
    End Sub

    <Fact>
    Sub TheBoxShowsWhetherTheRunValueIsThere()
        Registry.SetValue(Run, "ProcessAlive", "ProcessAlive.exe /AUTO")
        Try
            ' Form1 reads the Run value when shown, so a value written beforehand checks the box.
            Assert.True(ShowForm1().boxAutostart.Checked)
        Finally
            ' Deleted in Finally so that a failed assertion does not leave the value behind for
            ' other tests.
            Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True).DeleteValue("ProcessAlive")
        End Try

        Assert.False(ShowForm1().boxAutostart.Checked)
    End Sub

End Class
