''' <summary>
''' Shows the solution that viewer holds as text, one line a solution row, in its ForeColor on its
''' BackColor.
''' </summary>
Public Class solutionViewer
    Inherits Label

    ' The form's equationViewer, whose solution is shown.
    Public viewer As equationViewer

    ''' <summary>
    ''' Shows rows up to the given step and advances steps as equationViewer.drawSteps does: the
    ''' last stage adds the answer and wraps steps to 1, and the Boolean return is then False.
    ''' </summary>
    Function drawSteps(ByRef steps As Integer) As Boolean
        Dim rows As List(Of line) = viewer.solution.steps
        Dim lines As New List(Of String)
        For i As Integer = 0 To Math.Min(steps, rows.Count) - 1
            lines.Add(rows(i).ToString)
        Next

        If steps < rows.Count + 1 Then
            steps += 1
        Else
            steps = 1
            lines.Add("x = " & viewer.x.ToString)
        End If

        Text = String.Join(Environment.NewLine, lines)

        Return steps > 1
    End Function

End Class
