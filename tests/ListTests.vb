Imports System.IO

Public Class ListTests
    Inherits TestsWithFiles

    <Fact>
    Sub AddGivesARowOfNamePathAndArgument()
        ' Two copies of /bin/sleep under different names, so that each row's name and path differ.
        Dim napper As String = Copy("/bin/sleep", "napper"), dozer As String = Copy("/bin/sleep", "dozer")
        Dim form As ProcessAlive.Form1 = ShowForm1()

        ' Texts are used in order: napper in the file dialog, Nothing confirms frmArg as it
        ' stands, then dozer and "600" for the second add.
        Using New User(napper, Nothing, dozer, "600")
            form.btnAdd.PerformClick()
            form.btnAdd.PerformClick()
        End Using

        ' Rows flattens each row into name, path and argument; a row added with no argument shows
        ' "none".
        Assert.Equal({"napper.exe", napper, "none", "dozer.exe", dozer, "600"}, Rows(form))
        form.Dispose()
    End Sub

    <Fact>
    Sub AddRefusesOtherFilesAndTheSamePathTwice()
        Dim napper As String = Copy("/bin/sleep", "napper")
        Dim notes As String = Path.Combine(Folder, "notes.txt")
        File.WriteAllText(notes, "")
        Dim form As ProcessAlive.Form1 = ShowForm1()

        ' The first add is refused for notes.txt, the second adds napper with no argument, and the
        ' third picks napper again and is refused as a duplicate.
        Using user As New User(notes, napper, Nothing, napper)
            form.btnAdd.PerformClick()
            form.btnAdd.PerformClick()
            form.btnAdd.PerformClick()

            Assert.Equal({"Only executable files are supported.", "You've already added the selected item."}, user.Messages)
        End Using
        ' Only the single napper row is kept.
        Assert.Equal(1, form.lv.Items.Count)
        form.Dispose()
    End Sub

    <Fact>
    Sub RemoveTakesTheSelectedRows()
        Dim form As ProcessAlive.Form1 = ShowForm1()
        For Each name As String In {"a.exe", "b.exe", "c.exe"}
            form.lv.Items.Add(New ListViewItem({name, "/opt/" & name, "none"}))
        Next
        form.lv.Items(0).Selected = True
        ' Rows 0 and 2 are selected, so Remove takes a.exe and c.exe and leaves b.exe.
        form.lv.Items(2).Selected = True

        form.btnRemove.PerformClick()

        Assert.Equal({"b.exe"}, form.lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
        form.Dispose()
    End Sub

End Class
