''' <summary>
''' A PictureBox that makes a random equation and draws its solving steps, one 50-pixel row per
''' step. newEquation joins two equation expressions with the same x and result, then feeds the text
''' without parentheses to solution. It retries until the solved answer equals x. drawSteps renders
''' the first N steps from solution.steps, raises equationChanged, and advances the caller's step
''' counter by reference. After the final row it writes x = and wraps the counter to 1.
''' </summary>
Public Class equationViewer
    Inherits PictureBox
    Public Event equationChanged(ByVal sender As Object, ByVal eq As equationEventArgs)
    Private _x As Integer
    Public Property x() As Integer
        Get
            Return _x
        End Get
        Set(ByVal value As Integer)
            _x = value
        End Set
    End Property

    Private _equationString As String
    Public Property equationString() As String
        Get
            Return _equationString
        End Get
        Set(ByVal value As String)
            _equationString = value
        End Set
    End Property

    Private randomNumber As New Random

    Private img As Bitmap
    Friend solution As solution

    Public solutionStep As Integer

    Private steps As Integer

    Public Sub newEquation()

        Dim result As Integer
        Dim equationXResult As Integer

        Do

            ' result is drawn from 2 to 100 and x from 2 to 25, so both sides of the equation
            ' equal result at this x.
            result = randomNumber.Next(2, 101)
            x = randomNumber.Next(2, 26)

            equationString = New equation(randomNumber, x, result).ToString() & " = " & New equation(randomNumber, x, result, True).ToString()

            solution = New solution

            equationXResult = Integer.MinValue
            ' Parentheses are stripped before parsing. If the parsed text is not an integer,
            ' TryParse gives 0, which is never a valid x, so the loop tries again.
            Integer.TryParse(solution.parseEquationString(System.Text.RegularExpressions.Regex.Replace(equationString, "(\(|\))", "")), equationXResult)

        Loop While Not equationXResult = x

        solutionStep = 1

        drawSteps(solutionStep)

    End Sub

    Function drawSteps(ByRef steps As Integer) As Boolean
        Dim eq As New equationEventArgs
        eq.currentStep = steps
        ' The extra step counts the closing x = row after the solution's own steps.
        eq.steps = solution.steps.Count + 1

        RaiseEvent equationChanged(Me, eq)

        If steps > 1 Then
            ' The bitmap is one 50-pixel row per requested step, and it is narrowed by the
            ' scrollbar width once there is more than one row.
            img = New Bitmap(390 - SystemInformation.VerticalScrollBarWidth, steps * 50)
        Else
            img = New Bitmap(390, steps * 50)
        End If
        Dim gr As Graphics = Graphics.FromImage(img)
        gr.FillRectangle(Brushes.White, img.GetBounds(GraphicsUnit.Pixel))

        Dim stepsToShow As Integer

        ' Clamps the rows drawn to the solution's steps: with 3 steps, a request of 4 draws rows 0
        ' to 2 and leaves row 3 for x =.
        If steps > solution.steps.Count Then
            stepsToShow = solution.steps.Count - 1
        Else
            stepsToShow = steps - 1
        End If

        For x As Integer = 0 To stepsToShow
            Dim left As Integer = 10
            Dim partCount As Integer = 0
            For Each prt As part In solution.steps(x).parts
                left = drawPart(gr, left, x * 50, prt)
                ' An operator goes after every part except the last, so operator i sits between
                ' parts i and i+1.
                If partCount <= solution.steps(x).parts.Count - 2 Then
                    left = drawOperator(gr, left, x * 50, solution.steps(x).mathOperator(partCount))
                    partCount += 1
                End If
            Next
        Next


        ' With 3 steps, steps 1 to 3 advance by one. At 4 the counter wraps to 1 and x = is drawn
        ' at y = 3 * 50 + 15 = 165.
        If steps < solution.steps.Count + 1 Then
            steps += 1
        Else
            steps = 1
            ' x here is the property, since the loop variable has gone out of scope.
            gr.DrawString("x = " & x.ToString, New Font(Parent.Font, FontStyle.Bold), Brushes.Black, 10, (stepsToShow + 1) * 50 + 15)
        End If

        gr.Dispose()
        ' The bitmap shown until now is replaced, so it is released first.
        If Image IsNot Nothing Then Image.Dispose()
        Image = img

        ' Because steps is ByRef, the caller's counter moves too. After the wrap this returns 0,
        ' which reads as False and tells the caller no steps remain.
        Return steps - 1
    End Function

    Private Function drawOperator(ByVal gr As Graphics, ByVal left As Integer, ByVal top As Integer, ByVal op As String) As Integer
        ' The operator is drawn two widths right of left, and the next drawing starts five widths
        ' along, leaving space on both sides.
        Dim textSize As SizeF = gr.MeasureString(op, New Font(Parent.Font, FontStyle.Bold), Size, StringFormat.GenericTypographic)
        gr.DrawString(op, New Font(Parent.Font, FontStyle.Bold), Brushes.Black, left + textSize.Width * 2, top + 15)
        Return left + textSize.Width * 5
    End Function

    Private Function drawPart(ByVal gr As Graphics, ByVal left As Integer, ByVal top As Integer, ByVal prt As part) As Integer
        Select Case prt.currentStyle
            Case part.partStyle.general
                ' Expects text of the form "numerator / denominator". The underlined numerator
                ' acts as the fraction bar.
                Dim splitAt As String() = {" / "}
                Dim textArray() As String = prt.ToString.Split(splitAt, StringSplitOptions.None)
                Dim textSize As New List(Of SizeF)

                textSize.Add(gr.MeasureString(textArray(0), New Font(Parent.Font, FontStyle.Bold Or FontStyle.Underline), Size, StringFormat.GenericTypographic))
                textSize.Add(gr.MeasureString(textArray(1), New Font(Parent.Font, FontStyle.Bold), Size, StringFormat.GenericTypographic))

                gr.DrawString(textArray(0).Trim, New Font(Parent.Font, FontStyle.Bold Or FontStyle.Underline), Brushes.Black, left, top + 10)
                ' The denominator is centred under the numerator by half the difference of their
                ' widths.
                gr.DrawString(textArray(1).Trim, New Font(Parent.Font, FontStyle.Bold), Brushes.Black, left + (textSize(0).Width - textSize(1).Width) / 2, top + 23)

                Return left + textSize(0).Width
            ' Expects text of the form "coefficient(numerator / denominator)": the coefficient,
            ' then a double-size bracket, the fraction and a closing bracket, each advancing
            ' partStartPos.
            Case part.partStyle.multiplied
                Dim splitAt As Char() = {"("c}
                Dim textArray() As String = prt.ToString.Split(splitAt)
                Dim textSize As New List(Of SizeF)
                Dim partStartPos As Integer

                textSize.Add(gr.MeasureString(textArray(0), New Font(Parent.Font, FontStyle.Bold), Size, StringFormat.GenericTypographic))
                gr.DrawString(textArray(0).Trim, New Font(Parent.Font, FontStyle.Bold), Brushes.Black, left, top + 17)
                partStartPos = left + textSize(0).Width

                textSize.Add(gr.MeasureString("(.", New Font(Parent.Font.FontFamily, Parent.Font.Size * 2, FontStyle.Bold), Size, StringFormat.GenericTypographic))
                gr.DrawString("(", New Font(Parent.Font.FontFamily, Parent.Font.Size * 2, FontStyle.Bold), Brushes.Black, partStartPos, top + 10)
                partStartPos += textSize(textSize.Count - 1).Width

                Dim splitAtText As String() = {" / "}
                textArray = textArray(1).Replace(")", "").Split(splitAtText, StringSplitOptions.None)
                textSize.Add(gr.MeasureString(textArray(0), New Font(Parent.Font, FontStyle.Bold Or FontStyle.Underline), Size, StringFormat.GenericTypographic))
                textSize.Add(gr.MeasureString(textArray(1), New Font(Parent.Font, FontStyle.Bold), Size, StringFormat.GenericTypographic))

                gr.DrawString(textArray(0).Trim, New Font(Parent.Font, FontStyle.Bold Or FontStyle.Underline), Brushes.Black, partStartPos, top + 10)
                gr.DrawString(textArray(1).Trim, New Font(Parent.Font, FontStyle.Bold), Brushes.Black, partStartPos + (textSize(2).Width - textSize(3).Width) / 2, top + 23)
                ' Index 2 of textSize is the numerator width, which sets how far the fraction
                ' advances.
                partStartPos += textSize(textSize.Count - 2).Width

                textSize.Add(gr.MeasureString(" )", New Font(Parent.Font.FontFamily, Parent.Font.Size * 2, FontStyle.Bold), Size, StringFormat.GenericTypographic))
                gr.DrawString(" )", New Font(Parent.Font.FontFamily, Parent.Font.Size * 2, FontStyle.Bold), Brushes.Black, partStartPos, top + 10)
                partStartPos += textSize(textSize.Count - 1).Width

                Return partStartPos
            ' Other styles are drawn as plain bold text, and the position advances by that text's
            ' width.
            Case Else
                Dim textSize As New List(Of SizeF)
                textSize.Add(gr.MeasureString(prt.ToString, New Font(Parent.Font, FontStyle.Bold), Size, StringFormat.GenericTypographic))
                gr.DrawString(prt.ToString, New Font(Parent.Font, FontStyle.Bold), Brushes.Black, left, top + 15)
                Return left + textSize(0).Width
        End Select

    End Function

End Class
