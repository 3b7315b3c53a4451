Public Class Form1

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ev.newEquation()
    End Sub

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Build the first problem at load, so Show Solution always has steps to draw.
        Button1_Click(sender, e)

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        sEv.drawSteps(ev.solutionStep)
        sEv.Visible = True
    End Sub
End Class
