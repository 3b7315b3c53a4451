' Solves a linear equation whose terms are fractions such as "2x + 1 / 3" and returns the value of
' x, recording each rewrite as a line in the steps list. parseEquationString reads the terms and
' the operators between them, scales every term to a common denominator from
' lowestCommonDenominator, and multiplies the terms out. It then merges two terms that share a
' side, gathers x on the side with the larger coefficient, and isolates x. Each call starts a
' fresh list, so steps shows only the most recent call.
Imports System.Text.RegularExpressions

Public Class solution
    ''' <summary>
    ''' Replaced at the start of every parse, so a reference taken from steps before a later call
    ''' still holds the older lines.
    ''' </summary>
    Private _steps As List(Of line)
    Public Sub New()
        _steps = New List(Of line)
    End Sub
    Public ReadOnly Property steps() As List(Of line)
        Get
            Return _steps
        End Get
    End Property
    ''' <summary>
    ''' Returns the least common multiple, the product divided by the greatest common divisor from
    ''' Euclid's loop. For 4 and 6 the product is 24 and the divisor is 2, giving 12. A zero
    ''' argument makes Mod throw DivideByZeroException, and a product too large for Integer throws
    ''' OverflowException.
    ''' </summary>
    Private Function lowestCommonDenominator(ByVal n1 As Integer, ByVal n2 As Integer) As Integer
        Dim product = n1 * n2
        Dim t As Integer

        Do
            If n1 < n2 Then
                t = n1
                n1 = n2
                n2 = t
            End If
            ' After the swap n1 >= n2, so this is one Euclid step; once the remainder reaches 0,
            ' n2 holds the greatest common divisor.
            n1 = n1 Mod n2
        Loop While n1 <> 0

        Return product \ n2
    End Function
    ''' <summary>
    ''' No return type is declared, so the result is an Object: a Double from the final division, or
    ''' the Integer 0 when anything throws.
    ''' </summary>
    Public Function parseEquationString(ByVal s As String)
        Try
            _steps = New List(Of line)
            Dim denominators As New List(Of Integer)
            Dim commonDenominator As Integer
            ' A term must be written as "<digits>x <+ or -> <optionally signed digits> /
            ' <optionally signed digits>" with single spaces; text in any other shape, such as "x
            ' + 1 / 2" with no coefficient, is skipped.
            Dim rg As New Regex("\d+x\s(\+|\-)\s(\-)*\d+\s\/\s(\-)*\d+")
            Dim i = 0
            Dim initial = New line
            For Each _match As Match In rg.Matches(s)
                Dim p = New part(_match.Value, part.partStyle.general)
                initial.parts.Add(p)
            Next
            ' The lookbehind needs a digit and a space just before the operator, so the "+" inside
            ' "2x + 1" is skipped and only operators that follow a denominator, such as "=", are
            ' collected.
            rg = New Regex("(?<=\d+\s)(\+|\-|\=)?(?=\s)") 'find mathOp of preceeding integer.
            For Each mh As Match In rg.Matches(s)
                initial.mathOperator.Add(mh.Value)
            Next
            steps.Add(initial)

            '2. Make the denominators equal 
            ' A negative denominator counts by its size; its sign goes into the factor below.
            rg = New Regex("\/\s(\-)*\d+")
            For Each mh As Match In rg.Matches(s)
                ' "/ -3" becomes "-3", then -3, then 3.
                denominators.Add(Math.Abs(CInt(mh.Value.Replace("/ ", ""))))
            Next
            ' Only the first three denominators are used; with fewer than two, the index throws
            ' and the Catch returns 0.
            If denominators.Count > 2 Then
                commonDenominator = lowestCommonDenominator(lowestCommonDenominator(denominators(0), denominators(1)), denominators(2))
            Else
                commonDenominator = lowestCommonDenominator(denominators(0), denominators(1))
            End If
            Dim sndline As New line
            For Each icurr As part In initial.parts
                ' Dividing with "/" gives a Double. CInt brings it back, and the result is exact
                ' when commonDenominator is a multiple of the divisor: 12 / 4 = 3.
                Dim newVal As Integer = CInt(commonDenominator / icurr.divisor)
                Dim p As part
                ' A factor of 1 means the term already has the common denominator, so it stays as
                ' it is. A negative divisor gives a negative factor.
                If newVal <> 1 Then
                    ' With a factor of 2 the text becomes "2(2x + 1 / 3)"; the multiplied style
                    ' tells the next step to expand it.
                    p = New part(newVal.ToString & "(" & icurr.ToString & ")", part.partStyle.multiplied)
                Else
                    p = New part(icurr.ToString, part.partStyle.general)
                End If

                sndline.parts.Add(p)

            Next
            sndline.mathOperator.AddRange(initial.mathOperator.ToArray)
            steps.Add(sndline)
           
            '3. Move constants and add x variables
            Dim thrdLine As New line
            Dim p1 As part
            For Each ip As part In sndline.parts
                If ip.currentStyle = part.partStyle.multiplied Then
                    ' Multiplies out the term. With a multiplier of 2, an x coefficient of 2 and a
                    ' constant of 1, the result is "4x + 2".
                    p1 = New part((ip.multiplier * ip.xMultiplier).ToString & "x " & ip.mathOp & " " & (ip.multiplier * ip.modifier).ToString, part.partStyle.noDivisor)
                    thrdLine.parts.Add(p1)
                Else
                    thrdLine.parts.Add(New part(ip.ToString, part.partStyle.noDivisor))
                End If
            Next
            thrdLine.mathOperator.AddRange(initial.mathOperator.ToArray)
            steps.Add(thrdLine)
            Dim forthLine As line

            ' Three parts means two terms share a side, and they are joined by the first collected
            ' operator; otherwise this step is skipped.
            If thrdLine.parts.Count = 3 Then
                forthLine = New line
                For Each p As part In thrdLine.parts
                    Dim newp = New part(p.ToString, p.currentStyle)
                    forthLine.parts.Add(newp)
                Next
                If thrdLine.mathOperator(0) = "+" Then
                    With forthLine.parts(0)
                        .xMultiplier += forthLine.parts(1).xMultiplier
                        ' And binds tighter than Or, so this tests "both +" or "both -". For (2x -
                        ' 3) + (4x + 5), the constant becomes 3 - 5 = -2 under a "-", which is 6x
                        ' + 2.
                        If forthLine.parts(0).mathOp = "+" And forthLine.parts(1).mathOp = "+" Or forthLine.parts(0).mathOp = "-" And forthLine.parts(1).mathOp = "-" Then
                            .modifier += forthLine.parts(1).modifier
                        ElseIf forthLine.parts(0).mathOp = "-" And forthLine.parts(1).mathOp = "+" Then
                            .modifier -= forthLine.parts(1).modifier
                        ElseIf forthLine.parts(0).mathOp = "+" And forthLine.parts(1).mathOp = "-" Then
                            .modifier -= forthLine.parts(1).modifier
                        End If
                    End With
                Else
                    With forthLine.parts(0)
                        .xMultiplier -= forthLine.parts(1).xMultiplier
                        If forthLine.parts(0).mathOp = "+" And forthLine.parts(1).mathOp = "+" Or forthLine.parts(0).mathOp = "-" And forthLine.parts(1).mathOp = "-" Then
                            .modifier -= forthLine.parts(1).modifier
                        ElseIf forthLine.parts(0).mathOp = "-" And forthLine.parts(1).mathOp = "+" Then
                            .modifier += forthLine.parts(1).modifier
                        ElseIf forthLine.parts(0).mathOp = "+" And forthLine.parts(1).mathOp = "-" Then
                            ' Subtracting a negated constant adds it: (2x + 3) - (4x - 5) gives a
                            ' constant of 3 + 5 = 8.
                            .modifier -= 0 - forthLine.parts(1).modifier
                        End If
                    End With
                End If

                forthLine.mathOperator.Add("=")
                ' After the fold the second term is dropped, and this line's only operator is "=".
                forthLine.parts.RemoveAt(1)
                steps.Add(forthLine)
            Else
                ' Shares the third line's object and is not added to steps again.
                forthLine = thrdLine
            End If

            'move reamining integers and x multipliers into right spots
            Dim fifthLine As New line
            ' The side with the larger x coefficient keeps x. "4x + 2" against "3x - 3" gives "1x
            ' + 2" and the constant -3; on a tie the else branch produces "0x".
            If forthLine.parts(0).xMultiplier > forthLine.parts(1).xMultiplier Then
                Dim p As part
                p = New part((forthLine.parts(0).xMultiplier - forthLine.parts(1).xMultiplier).ToString & "x " & forthLine.parts(0).mathOp & " " & forthLine.parts(0).modifier.ToString, part.partStyle.noDivisor)
                fifthLine.parts.Add(p)
                ' The constant keeps its sign when it crosses over, so "- 3" becomes -3.
                If forthLine.parts(1).mathOp = "+" Then
                    p = New part(forthLine.parts(1).modifier.ToString, part.partStyle.equalConstant)
                Else
                    p = New part(-forthLine.parts(1).modifier.ToString, part.partStyle.equalConstant)
                End If
                fifthLine.parts.Add(p)
                fifthLine.mathOperator.Add("=")
            Else
                Dim p As part
                If forthLine.parts(0).mathOp = "+" Then
                    p = New part(forthLine.parts(0).modifier.ToString, part.partStyle.equalConstant)
                Else
                    p = New part(-forthLine.parts(0).modifier.ToString, part.partStyle.equalConstant)
                End If

                fifthLine.parts.Add(p)
                fifthLine.mathOperator.Add("=")
                p = New part((forthLine.parts(1).xMultiplier - forthLine.parts(0).xMultiplier).ToString & "x " & forthLine.parts(1).mathOp & " " & forthLine.parts(1).modifier.ToString, part.partStyle.noDivisor)
                fifthLine.parts.Add(p)
            End If
            steps.Add(fifthLine)
            Dim sixthLine As New line
            ' Moves the x-side constant across: "1x + 2 = -3" becomes "1x = -5". The last two
            ' branches are reached only when the first part's mathOp is neither "+" nor "-".
            If fifthLine.parts(0).mathOp = "+" Then
                Dim p = New part(fifthLine.parts(0).xMultiplier & "x", part.partStyle.xOperator)
                sixthLine.parts.Add(p)
                sixthLine.mathOperator.Add("=")
                p = New part((fifthLine.parts(1).modifier - fifthLine.parts(0).modifier).ToString, part.partStyle.equalConstant)
                sixthLine.parts.Add(p)
            ElseIf fifthLine.parts(0).mathOp = "-" Then
                Dim p = New part(fifthLine.parts(0).xMultiplier & "x", part.partStyle.xOperator)
                sixthLine.parts.Add(p)
                sixthLine.mathOperator.Add("=")
                p = New part((fifthLine.parts(1).modifier + fifthLine.parts(0).modifier).ToString, part.partStyle.equalConstant)
                sixthLine.parts.Add(p)
            ElseIf fifthLine.parts(1).mathOp = "+" Then
                Dim p = New part((fifthLine.parts(0).modifier - fifthLine.parts(1).modifier).ToString, part.partStyle.equalConstant)
                sixthLine.parts.Add(p)
                sixthLine.mathOperator.Add("=")
                p = New part(fifthLine.parts(1).xMultiplier & "x", part.partStyle.xOperator)
                sixthLine.parts.Add(p)
            ElseIf fifthLine.parts(1).mathOp = "-" Then
                Dim p = New part((fifthLine.parts(0).modifier + fifthLine.parts(1).modifier).ToString, part.partStyle.equalConstant)
                sixthLine.parts.Add(p)
                sixthLine.mathOperator.Add("=")
                p = New part(fifthLine.parts(1).xMultiplier & "x", part.partStyle.xOperator)
                sixthLine.parts.Add(p)
            End If
            steps.Add(sixthLine)
            'remove duplicate steps
            For i = steps.Count - 1 To 1 Step -1
                If steps(i).ToString = steps(i - 1).ToString Then
                    steps.RemoveAt(i)
                End If
            Next
            ' The text tells whether x ended on the left or the right. The "/" yields a Double, so
            ' a fractional root is kept: "1x = -5" gives -5 / 1 = -5.
            If steps(steps.Count - 1).ToString.Contains("x = ") Then
                Return (steps(steps.Count - 1).parts(1).modifier / steps(steps.Count - 1).parts(0).xMultiplier)
            Else
                Return (steps(steps.Count - 1).parts(0).modifier / steps(steps.Count - 1).parts(1).xMultiplier)
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function
End Class
