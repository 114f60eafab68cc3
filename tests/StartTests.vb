''' <summary>
''' Checks that the application's own start-up creates the default Form1 instance, with its title,
''' icon and button images loaded. The nested Start subclass reaches the protected OnCreateMainForm
''' and returns the resulting MainForm.
''' </summary>
Public Class StartTests

    ' My.Application's start creates the main form the way `mono ProcessAlive.exe` does
    Private Class Start
        Inherits ProcessAlive.My.MyApplication

        Function MainWindow() As Form
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    <Fact>
    Sub StartShowsForm1WithItsImagesAndIcon()
        Dim window As ProcessAlive.Form1 = New Start().MainWindow()

        Assert.Same(ProcessAlive.My.MyProject.Forms.Form1, window)
        Assert.Equal("ProcessAlive 0.9", window.Text)
        Assert.NotNull(window.Icon)
        Assert.NotNull(window.btnAdd.Image)
        Assert.NotNull(window.btnRemove.Image)
        window.Dispose()
    End Sub

End Class
