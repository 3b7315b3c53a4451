''' <summary>
''' Runs a quiz around EquationViewer1: Button1 makes a new equation, Button2 reveals one more
''' solving step per click, and Button3 checks the typed answer. The equationChanged handler keeps
''' the step count and current step that Button3 reads to award points, so answering with fewer
''' steps revealed earns more.
''' </summary>
Public Class Form1

    'code to generate a new random equation
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Static keeps the click count between calls, so the click made on load labels the button
        ' new (1).
        Static i As Integer = 1
        Button1.Text = "new (" & i.ToString & ")"
        i += 1
        EquationViewer1.newEquation()
        'allow user to step through the derived equation
        Button2.Enabled = True
    End Sub

    'redraw equation with a new step
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'disable step button if there are no more steps in the equation
        Button2.Enabled = EquationViewer1.drawSteps(EquationViewer1.solutionStep)
        ' Scrolls toward the viewer's bottom edge, where the newest 50-pixel row is drawn.
        Panel1.AutoScrollPosition = New Point(0, EquationViewer1.Height - 50)
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Button1.PerformClick()
        Panel1.VerticalScroll.SmallChange = 50
        Panel1.VerticalScroll.LargeChange = 50
    End Sub

    Private points As Integer = 0
    Private possible As Integer
    Private steps As Integer
    Private currentStep As Integer

    Private Sub EquationViewer1_equationChanged(sender As Object, eq As equationEventArgs) Handles EquationViewer1.equationChanged
        currentStep = eq.currentStep
        ' Only the first draw of a fresh equation updates the label and then adds its steps to
        ' possible, so the label shows the score before this equation.
        If eq.currentStep = 1 Then
            steps = eq.steps
            Label1.Text = "score: " & points.ToString & " / " & possible.ToString
            possible += eq.steps
        End If
    End Sub

    'ask user for answer
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim answer As Integer = 0
        ' A cancelled or non-numeric entry leaves answer at 0, which never equals x (2 to 25).
        Integer.TryParse(InputBox("x = ?", "solve x"), answer)
        If answer = EquationViewer1.x Then
            MsgBox("correct answer")
            ' Points are the rows not yet revealed: with 4 steps at currentStep 2, 4 - 1 = 3
            ' points.
            If steps - (currentStep - 1) > 1 Then
                points += (steps - (currentStep - 1))
            Else
                points = 0
            End If
            Button1.PerformClick()
            TextBox1.Text = ""
        Else
            MsgBox("incorrect answer")
        End If
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        sEv.drawSteps(EquationViewer1.solutionStep)
        sEv.Visible = True
    End Sub
End Class
