Public Class Form1

    ''' <summary>Sends the typed line to a Talker, then clears the box for the next line.</summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim t As New Talker
        t.talkstr = TextBox1.Text
        t.talk()
        TextBox1.Clear()
        TextBox1.Focus()
    End Sub
End Class
