Imports System.IO

Public Class DelayTests
    Inherits TestsWithFiles

    ' The delay is seen where Form1 saves it, the field that the worker sleeps on
    Private Function SavedDelay(ByVal form As ProcessAlive.Form1) As String
        ' With boxSaveList checked, closing writes the list file, rows first and a Delay= line
        ' last.
        form.boxSaveList.Checked = True
        ' One row is listed so that the file holds a row before the Delay line.
        form.lv.Items.Add(New ListViewItem({"napper.exe", "/opt/napper.exe", "none"}))
        form.Close()
        Return File.ReadAllLines(ListFile).Last()
    End Function

    <Fact>
    Sub AddDelaySetsTheDelayBetweenChecks()
        Dim form As ProcessAlive.Form1 = ShowForm1()

        ' User types 1500 into frmDelay and clicks its accept button.
        Using New User("1500")
            form.AddDelayToolStripMenuItem.PerformClick()
        End Using

        Assert.Equal("Delay=1500", SavedDelay(form))
    End Sub

    <Fact>
    Sub AddDelayRefusesTextThatIsNoNumberAndStaysOpen()
        Dim form As ProcessAlive.Form1 = ShowForm1()

        ' "soon" fails the IsNumeric check, which shows a message and leaves frmDelay open; the
        ' next tick types 250 and confirms.
        Using user As New User("soon", "250")
            form.AddDelayToolStripMenuItem.PerformClick()

            Assert.Equal({"Please enter the delay in milliseconds."}, user.Messages)
        End Using
        ' The delay ends as 250, so the refused text changed nothing.
        Assert.Equal("Delay=250", SavedDelay(form))
    End Sub

End Class
