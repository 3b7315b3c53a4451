''' <summary>
''' Builds a random text expression in x that evaluates to result when x holds the given value. Each
''' call to ToString draws a fresh random expression. Each piece has the form ((a x ± b) / d), and
''' some calls join two such pieces whose values add or subtract to result. The optional flag forces
''' a single piece.
''' </summary>
Public Class equation
    Private Property x() As Integer
    Private Property result() As Integer
    Private Property override() As Boolean
    Private Property r() As Random

    Public Sub New(ByVal _random As Random, ByVal xValue As Integer, ByVal equationResult As Integer, Optional ByVal onePart As Boolean = False)
        Me.x = xValue
        Me.result = equationResult
        Me.override = onePart
        r = _random
    End Sub

    Public Overrides Function ToString() As String
        Return mutateEquation()
    End Function

    Private Function mutateEquation()

        ' Two pieces are built only when this draw is True and override is off; otherwise a single
        ' piece is built.
        Dim useOnePart As Boolean = CBool(r.Next(0, 2))
        Dim startTime As Integer = Environment.TickCount
        Select Case useOnePart AndAlso Not override
            Case False
                Dim mathOperators As String() = {"+", "-"}
                Dim operand As Decimal = r.Next(2, 11)
                Dim element As Decimal = r.Next(2, 100)
                Dim mathOp As Integer = r.Next(0, 2)

                If mathOperators(mathOp) = "+" Then
                    ' Raises b until (a x + b) / result is an integer with absolute value at least
                    ' 2: x=3, result=5, a=4, b=7 gives 19/5, then b=8 gives 20/5=4, so "((4x + 8)
                    ' / 4)".
                    Do While Not (Math.Abs((operand * Me.x + element) / result) >= 2 AndAlso (operand * Me.x + element) / result Mod 1 = 0)
                        element += 1
                        ' After more than 5 ms of searching, a fresh expression with the same
                        ' values and flag is drawn.
                        If Environment.TickCount - startTime > 5 Then Return New equation(r, x, result, override).ToString()
                    Loop
                    Return "((" & operand.ToString & "x + " & element.ToString & ") / " & ((operand * Me.x + element) / Me.result).ToString & ")"
                Else
                    ' Here a grows instead: x=3, result=5, a=2, b=20 steps a up to 10, giving
                    ' 10/5=2 and "((10x - 20) / 2)".
                    Do While Not (Math.Abs((operand * Me.x - element) / result) >= 2 AndAlso (operand * Me.x - element) / result Mod 1 = 0)
                        operand += 1
                        If Environment.TickCount - startTime > 5 Then Return New equation(r, x, result, override).ToString()
                    Loop
                    Return "((" & operand.ToString & "x - " & element.ToString & ") / " & ((operand * Me.x - element) / Me.result).ToString & ")"
                End If
            Case Else
                ' Results of 5 or less use one piece, which keeps the split range below
                ' meaningful.
                If result <= 5 Then
                    Return New equation(r, x, result, True).ToString
                Else
                    ' For result=20 the split value is drawn from 3 to 14; with 8, "+" gives
                    ' pieces worth 12 and 8.
                    Dim element As Decimal = r.Next(3, CInt(result * 0.75))
                    Dim mathOperators As String() = {"+", "-"}
                    Select Case mathOperators(r.Next(0, 2))
                        Case "+"
                            Return New equation(r, x, CInt(result - element), True).ToString & " + " & New equation(r, x, CInt(element), True).ToString
                        Case Else
                            Return New equation(r, x, CInt(result + element), True).ToString & " - " & New equation(r, x, CInt(element), True).ToString
                    End Select
                End If
        End Select

    End Function

End Class
