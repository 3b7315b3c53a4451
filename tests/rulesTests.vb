''' <summary>
''' The solver and the generator, which the new, step, solve and Show Solution jobs rest on.
''' </summary>
Public Class rulesTests

    ''' <summary>
    ''' The first two rows swap the two sides and must still give 13.
    ''' </summary>
    <Theory>
    <InlineData("4x + 116 / 3 = 27x - 15 / 6", 13)>
    <InlineData("27x - 15 / 6 = 4x + 116 / 3", 13)>
    <InlineData("7x - 57 / 3 + 2x + 104 / 8 = 23x - 76 / 8", 12)>
    <InlineData("3x + 92 / 5 - 2x + 58 / 10 = 17x - 44 / 12", 16)>
    <InlineData("3x + 92 / 5 - 2x - 58 / 10 = 2x + 68 / 4", 72)>
    <InlineData("3x - 50 / -4 + 2x + 4 / 8 = 4x - 4 / 2", 6)>
    Public Sub solverFindsX(equation As String, x As Integer)
        Assert.Equal(CDbl(x), CDbl(New solution().parseEquationString(equation)))
    End Sub

    <Fact>
    Public Sub solverWritesEachStepOfTheSolution()
        Dim s As New solution
        s.parseEquationString("7x - 57 / 3 + 2x + 104 / 8 = 23x - 76 / 8")
        ' The second row multiplies each part by 24 over its denominator: 8, 3 and 3. That gives
        ' 456, 312 and 228. Collecting terms gives 62x - 144, moving 62x leaves 7x - 228, and the
        ' last row, 84 = 7x, gives x = 12.
        Assert.Equal({"7x - 57 / 3 + 2x + 104 / 8 = 23x - 76 / 8",
                      "8(7x - 57 / 3) + 3(2x + 104 / 8) = 3(23x - 76 / 8)",
                      "56x - 456 + 6x + 312 = 69x - 228",
                      "62x - 144 = 69x - 228",
                      "-144 = 7x - 228",
                      "84 = 7x"}, s.steps.Select(Function(row) row.ToString))
    End Sub

    <Fact>
    Public Sub solverReturns0ForWhatItCannotRead()
        ' Input the solver cannot read returns 0 rather than throwing.
        Assert.Equal(0, New solution().parseEquationString("x = ?"))
    End Sub

    <Fact>
    Public Sub generatorWritesTermsWorthTheirResultAtX()
        ' The fixed seed makes all 50 draws repeatable. Random.Next excludes its upper bound, so x
        ' runs from 2 to 25 and result from 6 to 100.
        Dim r As New Random(1)
        For i As Integer = 1 To 50
            Dim x = r.Next(2, 26)
            Dim result = r.Next(6, 101)
            For Each onePart As Boolean In {False, True}
                ' Replacing "x" with "*" and the value turns "4x" into a product that
                ' DataTable.Compute can evaluate. The check passes if the sum matches result to
                ' six decimal places.
                Dim text = New equation(r, x, result, onePart).ToString().Replace("x", "*" & x)
                Assert.Equal(CDbl(result), CDbl(New DataTable().Compute(text, Nothing)), 6)
            Next
        Next
    End Sub

End Class
