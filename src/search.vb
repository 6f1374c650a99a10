Public Class search
    ' The position of the last match, 1-based as InStr gives it. Form1.Button7 (次を検索) searches
    ' on from the character after it.
    Public ic As Integer

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ic = 0
        Form1.Button7.PerformClick()
    End Sub

    ' 次を検索 sits on Form1, hidden, and is shown only while this window is open.
    Private Sub search_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Form1.Button7.Visible = True
    End Sub

    Private Sub search_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Form1.Button7.Visible = False
    End Sub

End Class
