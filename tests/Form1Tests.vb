Imports System.IO
Imports GalsaVel
Imports Xunit

Public Class Form1Tests

    <Fact>
    Public Sub SendingALineSpeaksItsReplyAndClearsTheBox()
        Talker.lastQuestion = ""
        ' My.Forms.Form1 is the instance that My.Application's OnCreateMainForm starts with.
        Dim form As Form1 = GalsaVel.My.MyProject.Forms.Form1
        Dim spoken As New StringWriter()
        Dim stdout As TextWriter = Console.Out
        form.Show()
        Console.SetOut(spoken)
        Try
            form.TextBox1.Text = "say good night"
            ' Under Mono, Enter moves the focus to the AcceptButton before it clicks.
            form.Button1.Select()
            form.AcceptButton.PerformClick()
            Assert.Equal("", form.TextBox1.Text)
            Assert.Same(form.TextBox1, form.ActiveControl)
        Finally
            Console.SetOut(stdout)
            form.Close()
        End Try
        Assert.Equal("good night", spoken.ToString().TrimEnd())
    End Sub
End Class
