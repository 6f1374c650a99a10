Public Class PWset

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' henkan re-encrypts every entry from the current password to the new one, moves
        ' ToolStripProgressBar1, and makes the new one current.
        henkan(LoginForm1.PasswordTextBox.Text, TextBox1.Text, Form1.fpath)
        Me.Close()
    End Sub

End Class
