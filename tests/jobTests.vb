Imports System.Text.RegularExpressions

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One test a job, through Form1 as the program starts it, its controls found by name.
''' </summary>
Public Class jobTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance of this class for every test and disposes it afterwards, so
    ''' each test gets its own freshly shown Form1 and no state carries over between tests.
    ''' </summary>
    Private form As New Form1

    Public Sub New()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Find searches the whole control tree because of True. The first match is taken, and a name
    ''' that matches nothing throws on the (0) index.
    ''' </summary>
    Private Function find(Of T As Control)(name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ' The rows of the problem on screen, solved as equationViewer solves it.
    Private Function rows() As List(Of line)
        Dim s As New solution
        ' The brackets are stripped from equationString before parsing. parseEquationString fills
        ' s.steps as a side effect, which is the list returned.
        s.parseEquationString(Regex.Replace(find(Of equationViewer)("EquationViewer1").equationString, "(\(|\))", ""))
        Return s.steps
    End Function

    ' Answers the solve button's input box with text and closes the message box that follows.
    Private Sub solve(answer As String)
        ' Button3 opens a modal box, so PerformClick below does not return until that box closes.
        ' The dialog's message loop runs this timer, and every 100 ms it fills the text boxes of
        ' each form other than the test's own and clicks that form's AcceptButton.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' ToArray takes a snapshot, because accepting a form can close
                                   ' it and change OpenForms during the loop.
                                   For Each open As Form In Application.OpenForms.Cast(Of Form).ToArray
                                       If open IsNot form Then
                                           For Each box As TextBox In open.Controls.OfType(Of TextBox)
                                               box.Text = answer
                                           Next
                                           CType(open.AcceptButton, Button).PerformClick()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        find(Of Button)("Button3").PerformClick()
        ' The timer is disposed only after the click returns, so no later tick can answer a dialog
        ' opened by a later step.
        timer.Dispose()
    End Sub

    <Fact>
    Public Sub startShowsTheFirstProblem()
        Assert.Equal("random equation generator / solver", form.Text)
        Assert.Equal(16, form.Icon.Width)
        Assert.Equal("new (1)", find(Of Button)("Button1").Text)
        Assert.Equal("score: 0 / 0", find(Of Label)("Label1").Text)
        Assert.Equal(50, find(Of equationViewer)("EquationViewer1").Image.Height)
    End Sub

    <Fact>
    Public Sub newDrawsASolvedProblemAndShowsTheTotalBeforeIt()
        Dim viewer = find(Of equationViewer)("EquationViewer1")
        Dim stepButton = find(Of Button)("Button2")
        ' There is one stage per row plus a final answer stage. For example, six rows give seven
        ' stages.
        Dim stages = rows().Count + 1
        Do While stepButton.Enabled
            stepButton.PerformClick()
        Loop

        ' Every stage is already revealed here, so New adds all of them to the total and no
        ' points: the score becomes 0 / stages.
        find(Of Button)("Button1").PerformClick()

        Assert.Equal("new (2)", find(Of Button)("Button1").Text)
        Assert.True(stepButton.Enabled)
        Assert.Equal("score: 0 / " & stages, find(Of Label)("Label1").Text)
        Assert.Equal(50, viewer.Image.Height)
        Assert.Equal(CDbl(viewer.x), CDbl(New solution().parseEquationString(Regex.Replace(viewer.equationString, "(\(|\))", ""))))
    End Sub

    <Fact>
    Public Sub stepDrawsOneMoreRowUntilTheAnswer()
        Dim viewer = find(Of equationViewer)("EquationViewer1")
        Dim stepButton = find(Of Button)("Button2")
        Dim count = rows().Count
        ' One row is already shown, so click i shows i rows at 50 pixels each. For example, with
        ' six rows, clicks i = 2..7 give heights 100..350, and the button stays enabled through i
        ' = 6 and is disabled after the answer stage at i = 7.
        For i As Integer = 2 To count + 1
            stepButton.PerformClick()
            Assert.Equal(i * 50, viewer.Image.Height)
            Assert.Equal(i <= count, stepButton.Enabled)
        Next
        ' The panel has scrolled to the newest row.
        Dim top = -find(Of Panel)("Panel1").AutoScrollPosition.Y
        Assert.InRange(viewer.Height - 50, top, top + 49)
    End Sub

    <Fact>
    Public Sub solveJudgesTheAnswerAndScoresByTheStepsShown()
        Dim x = find(Of equationViewer)("EquationViewer1").x
        Dim newButton = find(Of Button)("Button1")
        Dim pad = find(Of TextBox)("TextBox1")
        Dim stages = rows().Count + 1
        pad.Text = "working"

        ' Neither wrong answer moves the counter or clears the pad.
        solve("abc")
        solve((x + 1).ToString)
        Assert.Equal("new (1)", newButton.Text)
        Assert.Equal("working", pad.Text)

        ' One step shown costs one point.
        find(Of Button)("Button2").PerformClick()
        solve(x.ToString)
        Assert.Equal("new (2)", newButton.Text)
        Assert.Equal("", pad.Text)
        ' For example, seven stages with one shown give "score: 6 / 7".
        Assert.Equal("score: " & (stages - 1) & " / " & stages, find(Of Label)("Label1").Text)
    End Sub

    <Fact>
    Public Sub showSolutionShowsOneMoreRowEachClickThenTheAnswer()
        Dim show = find(Of Button)("Button4")
        Dim viewer = find(Of solutionViewer)("sEv")
        Dim expected = rows().Select(Function(row) row.ToString).ToList
        Assert.False(viewer.Visible)

        ' The problem on screen shows one row, so the first click shows two.
        For shown As Integer = 2 To expected.Count
            show.PerformClick()
            Assert.True(viewer.Visible)
            Assert.Equal(expected.Take(shown), viewer.Text.Split({Environment.NewLine}, StringSplitOptions.None))
        Next
        show.PerformClick()
        expected.Add("x = " & find(Of equationViewer)("EquationViewer1").x)
        Assert.Equal(expected, viewer.Text.Split({Environment.NewLine}, StringSplitOptions.None))
    End Sub

    <Fact>
    Public Sub calculatorWorksOutWhatItsKeysType()
        Dim calc = find(Of calculator)("Calculator1")
        Dim display = calc.Controls.OfType(Of TextBox).Single
        ' press clicks the key whose caption equals each character. Single throws if no key
        ' matches.
        Dim press = Sub(keys As String)
                        For Each key As Char In keys
                            calc.Controls.OfType(Of Button).Single(Function(b) b.Text = key).PerformClick()
                        Next
                    End Sub

        press("7/2=")
        Assert.Equal("3.5", display.Text)
        ' C clears the earlier 3.5. DataTable's precedence gives 2 + 12 = 14.
        press("C2+3*4=")
        Assert.Equal("14", display.Text)
        press("C")
        Assert.Equal("", display.Text)
        press("5+=")
        Assert.Equal("error", display.Text)
    End Sub

End Class
