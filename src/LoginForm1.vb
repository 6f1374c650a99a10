Public Class LoginForm1

    ' The password is not judged here: Form1 decrypts with it, and an empty one reads and
    ' writes plain text.
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Form1.Show()
        Me.Hide()
    End Sub

    ' LoginForm1 is the main form, so closing it ends the program.
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

End Class
