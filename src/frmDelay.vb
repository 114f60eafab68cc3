Public Class frmDelay

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' The same check as the loader's: a value that is not a number leaves the delay as it was
        If Not IsNumeric(TextBox1.Text) Then
            MessageBox.Show("Please enter the delay in milliseconds.")
            Exit Sub
        End If

        Form1.setDelay(CInt(TextBox1.Text))
        Me.Close()

    End Sub

End Class
