<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One test for each thing the program does, then the rules that these rest on.
''' </summary>
Public Class GameTests

    ''' <summary>
    ''' Opens the menu without pressing start, so only the form's starting choices and the labels of
    ''' the four question-count buttons are checked.
    ''' </summary>
    <Fact>
    Public Sub MenuOpensWithTheDefaultChoices()
        Using menu = ShowMenu()
            Assert.True(menu.Mon1Rdo.Checked)
            Assert.True(menu.Seigen1Rdo.Checked)
            ' The texts are compared in the order Mon1 to Mon4, so the choices must stay in
            ' ascending order of count.
            Assert.Equal({"10問", "25問", "50問", "100問"}, {menu.Mon1Rdo, menu.Mon2Rdo, menu.Mon3Rdo, menu.Mon4Rdo}.Select(Function(r) r.Text))
            Assert.True(menu.StartBtn.Visible And menu.EndBtn.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub StartOpensTheGameWithTheChoicesAndTheMenuReturns()
        ' Picks the second count and the second time limit, then plays two rounds to show that the
        ' menu returns each time and that the choices still apply on the second start.
        Using menu = ShowMenu()
            menu.Mon2Rdo.Checked = True
            menu.Seigen2Rdo.Checked = True
            For round = 1 To 2
                Play(menu, Sub(game)
                               ' While the game dialog is open the menu is hidden, and the game
                               ' takes the menu's place on screen.
                               Assert.False(menu.Visible)
                               Assert.Equal(menu.Location, game.Location)
                               ' Mon2 gives 25 questions, and Seigen2 gives Timer1 a 30000 ms
                               ' tick, that is 30 seconds.
                               Assert.Equal(25, game.MondaiSu)
                               Assert.Equal(30000, game.Timer1.Interval)
                               Assert.Equal("1問／25問中", game.Label4.Text)
                           End Sub)
                ' Play returns only after the dialog has closed, so the menu must be visible again
                ' by then.
                Assert.True(menu.Visible)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub QuestionEnablesOnlyItsDigitsAndTheOpenBracket()
        Using menu = ShowMenu()
            Play(menu, Sub(game)
                           Dim d = Digits(game)
                           ' Four distinct values show that a question never repeats a digit.
                           Assert.Equal(4, d.Distinct().Count())
                           ' The string range works because the full-width digits １ to ９ are
                           ' consecutive characters, so zero never appears.
                           Assert.All(d, Sub(x) Assert.InRange(x, "１", "９"))
                           ' The expected set is the four digits, the open bracket and the two
                           ' delete buttons, so no operator, closing bracket or answer button is
                           ' open at the start.
                           Assert.Equal(String.Concat(d.Concat({"（", "一字消去", "全消去"}).OrderBy(Function(s) s)), Enabled(game))
                           Assert.Equal("1問／10問中", game.Label4.Text)
                       End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub KeypadFollowsTheInputRules()
        Using menu = ShowMenu()
            Play(menu, Sub(game)
                           Dim d = Digits(game)
                           ' Key finds each button by its text, so each character here must match
                           ' exactly one button on the form.
                           Key(game, "（" + d(0))
                           ' After a digit: no digit or open bracket, an operator or the closing bracket.
                           Assert.False(game.Controls.OfType(Of Button)().Any(Function(b) d.Contains(b.Text) AndAlso b.Enabled))
                           Assert.False(game.KakkoBtn.Enabled)
                           Assert.True(game.TasuBtn.Enabled And game.TojiBtn.Enabled)
                           Key(game, "＋")
                           ' After an operator: the unused digits and the open bracket only.
                           Assert.False(game.TasuBtn.Enabled Or game.TojiBtn.Enabled)
                           ' d(0) has been used, so only the other three digits stay enabled: each
                           ' digit can be keyed once.
                           Assert.Equal(String.Concat(d.Skip(1).Concat({"（", "一字消去", "全消去"}).OrderBy(Function(s) s)), Enabled(game))
                           ' Closing the only open bracket brings the bracket depth back to zero.
                           Key(game, d(1) + "）")
                           ' With every bracket closed, no closing bracket can follow.
                           Assert.False(game.TojiBtn.Enabled)
                           Assert.True(game.KakeruBtn.Enabled)
                           Key(game, "×" + d(2) + "－" + d(3))
                           ' With all four digits placed and no bracket open, the answer button
                           ' opens.
                           Assert.True(game.AnsBtn.Enabled)
                           ' The operators stay closed because no digit is left to follow them.
                           Assert.False(game.TasuBtn.Enabled Or game.TojiBtn.Enabled)
                           Assert.Equal("（" + d(0) + "＋" + d(1) + "）×" + d(2) + "－" + d(3), game.ExpressionTxt.Text)
                       End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AnswerButtonWaitsForAllDigitsAndClosedBrackets()
        Using menu = ShowMenu()
            Play(menu, Sub(game)
                           Dim d = Digits(game)
                           ' All four digits are keyed, but the bracket opened before d(1) is
                           ' still open, so answering must wait for it to close.
                           Key(game, d(0) + "＋（" + d(1) + "＋" + d(2) + "＋" + d(3))
                           Assert.False(game.AnsBtn.Enabled)
                           Key(game, "）")
                           Assert.True(game.AnsBtn.Enabled)
                       End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteRestoresTheStateBeforeEachCharacterAndClearEmptiesAll()
        Using menu = ShowMenu()
            Play(menu, Sub(game)
                           Dim d = Digits(game)
                           ' Nine characters in all, since each full-width digit is a single
                           ' character.
                           Dim typed = "（" + d(0) + "＋" + d(1) + "）×" + d(2) + "－" + d(3)
                           Dim states As New List(Of String)
                           For Each c In typed
                               ' Records the box text and the enabled buttons before each key, so
                               ' states(i) is the state just before typed(i) was keyed.
                               states.Add(game.ExpressionTxt.Text + "|" + Enabled(game))
                               Key(game, c)
                           Next
                           ' Deleting from the end must give back each recorded state in reverse;
                           ' the first press must give states(8), the box holding eight characters
                           ' with the buttons it had then.
                           For i = typed.Length - 1 To 0 Step -1
                               game.OneClrBtn.PerformClick()
                               Assert.Equal(states(i), game.ExpressionTxt.Text + "|" + Enabled(game))
                           Next
                           Key(game, "（" + d(0) + "＋" + d(1))
                           game.AllClrBtn.PerformClick()
                           ' Clearing a partly keyed expression must give states(0), the empty box
                           ' with the starting buttons.
                           Assert.Equal(states(0), game.ExpressionTxt.Text + "|" + Enabled(game))
                           ' Nothing of the cleared expression is left: the question's digits key anew.
                           Key(game, typed)
                           Assert.True(game.AnsBtn.Enabled)
                       End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AnswersAreJudgedWithTheModelAnswerShown()
        Using menu = ShowMenu()
            Play(menu, Sub(game)
                           ' ModelAnswer reads the private MohanKaitou field for the current
                           ' question, and the keypad rules must allow it to be keyed.
                           Key(game, ModelAnswer(game))
                           game.AnsBtn.PerformClick()
                           Assert.Equal("正解です。", game.AnserTxt.Text)
                           ' Once an answer is judged, the answer button's text changes, and the
                           ' next press moves on to the next question.
                           Assert.Equal("次の問題へ", game.AnsBtn.Text)
                           game.AnsBtn.PerformClick()

                           Key(game, WrongAnswer(game))
                           game.AnsBtn.PerformClick()
                           ' ModelAnswer is read after judging, while the form still holds the
                           ' same question.
                           Assert.Equal("不正解です。模範解答は" + vbCrLf + ModelAnswer(game), game.AnserTxt.Text)
                           game.AnsBtn.PerformClick()

                           ' The keypad keeps brackets balanced, so a stray one is written into the box
                           ' to reach the error path.
                           Key(game, WrongAnswer(game))
                           ' Writing into the box skips the keypad, so the answer button gets an
                           ' expression with an unmatched closing bracket.
                           game.ExpressionTxt.Text += "）"
                           game.AnsBtn.PerformClick()
                           Assert.Equal("入力式が不正です。不正解とします。模範解答は" + vbCrLf + ModelAnswer(game), game.AnserTxt.Text)
                       End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub TimeOutLocksTheKeypadAndShowsTheModelAnswer()
        Using menu = ShowMenu()
            ' Seigen2 gives the 30 second limit, so Timer1 runs from the first question.
            menu.Seigen2Rdo.Checked = True
            Play(menu, Sub(game)
                           Assert.True(game.Timer1.Enabled)
                           ' The same tick, only sooner than the chosen 30 seconds.
                           game.Timer1.Interval = 100
                           ' WaitForTimeOut pumps messages so that the timer's tick can run on
                           ' this thread.
                           WaitForTimeOut(game)
                           Assert.Equal("時間切れです。模範解答は" + vbCrLf + ModelAnswer(game), game.AnserTxt.Text)
                           ' Apart from the close button, only the next-question button stays
                           ' enabled, so the delete buttons are locked too.
                           Assert.Equal("次の問題へ", Enabled(game))
                           Assert.False(game.Timer1.Enabled)
                       End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub NextQuestionsLeadToTheSummary()
        Using menu = ShowMenu()
            menu.Seigen2Rdo.Checked = True
            Play(menu, Sub(game)
                           Key(game, ModelAnswer(game))
                           game.AnsBtn.PerformClick()
                           game.AnsBtn.PerformClick()
                           Assert.Equal("2問／10問中", game.Label4.Text)
                           ' Concatenating the two boxes checks in one assertion that both are
                           ' empty.
                           Assert.Equal("", game.ExpressionTxt.Text + game.AnserTxt.Text)
                           Assert.True(game.Timer1.Enabled)
                           game.Timer1.Interval = 100
                           WaitForTimeOut(game)
                           ' Puts the interval back so that the later questions cannot time out
                           ' while they are being keyed.
                           game.Timer1.Interval = 30000
                           game.AnsBtn.PerformClick()
                           ' Questions 3 to 10 are answered wrong; after the tenth there is no
                           ' second press, because the button then offers the summary.
                           For i = 3 To 10
                               Key(game, WrongAnswer(game))
                               game.AnsBtn.PerformClick()
                               If i < 10 Then game.AnsBtn.PerformClick()
                           Next
                           Assert.Equal("結果確認", game.AnsBtn.Text)
                           game.AnsBtn.PerformClick()
                           Dim lines = game.AnserTxt.Text.Split({vbCrLf}, StringSplitOptions.None)
                           Assert.Equal({"問題" + vbTab + "結果", "1問目" + vbTab + "正解", "2問目" + vbTab + "時間切れ", "3問目" + vbTab + "不正解"}, lines.Take(4))
                           ' One header line and one line for each question makes 1 + 10 = 11, so
                           ' the text has no trailing line break.
                           Assert.Equal(11, lines.Length)
                           ' Only the first question counts as correct; the time-out and the wrong
                           ' answers do not.
                           Assert.Equal("10問中1問正解", game.ExpressionTxt.Text)
                           Assert.False(game.AnsBtn.Enabled)
                       End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub LeavingAsksAndOnlyYesCloses()
        Using menu = ShowMenu()
            Play(menu, Sub(game)
                           Dim d = Digits(game)
                           Key(game, d(0))
                           ' The handler is set up before the click because the confirmation box
                           ' is modal, and the click returns only once the box has closed.
                           AnswerConfirmation(DialogResult.No)
                           game.CloseBtn.PerformClick()
                           Assert.True(game.Visible)
                           ' Answering No leaves the expression as it was keyed.
                           Assert.Equal(d(0), game.ExpressionTxt.Text)
                           AnswerConfirmation(DialogResult.Yes)
                           game.CloseBtn.PerformClick()
                           Assert.False(game.Visible)
                       End Sub)
            ' The Yes answer has already closed the game, so Play did not have to, and the menu
            ' shows again.
            Assert.True(menu.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub EndButtonEndsTheProgram()
        ' The button's centre is measured on a form that is never shown; the program then runs as
        ' its own process, so ending it does not end the test runner.
        Dim target As Point
        Using menu As New MenueFrm()
            ' Integer halves of the size are added to the button's location, giving its centre
            ' relative to its parent.
            target = menu.EndBtn.Bounds.Location + New Size(menu.EndBtn.Width \ 2, menu.EndBtn.Height \ 2)
        End Using
        ' CodeBase, as the test runner loads a shadow copy of the program without its libraries.
        Using program = Process.Start("mono", """" + New Uri(GetType(MenueFrm).Assembly.CodeBase).LocalPath + """")
            Try
                ' xdotool waits for a visible top-level window whose name matches ^10 and prints
                ' its id, and timeout stops the wait after 60 seconds.
                Dim window = Run("timeout", "60 xdotool search --sync --onlyvisible --maxdepth 1 --name ^10")
                Run("xdotool", $"mousemove --window {window} {target.X} {target.Y} click 1")
                ' A click on the end button must end the process within 10 seconds.
                Assert.True(program.WaitForExit(10000))
            Finally
                ' Kills the program if it is still running, so that a failed test leaves no window
                ' behind.
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Every model answer that TenCheck gives uses the question's four digits and makes 10.
    ''' </summary>
    <Fact>
    Public Sub ModelAnswersMakeTen()
        Using game As New MondaiFrm()
            ' TenCheck is private, so it is reached through reflection.
            Dim tenCheck = GetType(MondaiFrm).GetMethod("TenCheck", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim found = 0
            ' The nested loops take each set of four different digits once, in ascending order,
            ' which gives 126 sets.
            For a = 1 To 9 : For b = a + 1 To 9 : For c = b + 1 To 9 : For d = c + 1 To 9
                            Dim args As Object() = {a, b, c, d, Nothing}
                            ' After the call args(4) is read, because Invoke writes a ByRef
                            ' argument back into the array.
                            If tenCheck.Invoke(game, args) Then
                                found += 1
                                ' Narrowing the full-width characters and replacing × and ÷ with *
                                ' and / gives text the stub evaluator can read.
                                Dim answer = StrConv(args(4), VbStrConv.Narrow).Replace("×", "*").Replace("÷", "/")
                                ' The answer's digits, sorted, must equal a b c d, for example
                                ' "1234", so each digit is used exactly once and no other appears.
                                Assert.Equal($"{a}{b}{c}{d}", String.Concat(answer.Where(AddressOf Char.IsDigit).OrderBy(Function(x) x)))
                                ' The comparison is made to 9 decimal places, which allows for
                                ' rounding in division.
                                Assert.Equal(10, New mcCalc().evaluate(answer), 9)
                            End If
                        Next : Next : Next : Next
            ' At least one set must give an answer, so the loop cannot pass without checking
            ' anything.
            Assert.NotEqual(0, found)
        End Using
    End Sub

    Private Sub WaitForTimeOut(game As MondaiFrm)
        Dim limit = Now.AddSeconds(10)
        ' The wait is capped at 10 seconds, and it matches on the start of the time-out message
        ' only.
        Do While Not game.AnserTxt.Text.StartsWith("時間切れ") AndAlso Now < limit
            Application.DoEvents()
        Loop
    End Sub

    Private Sub AnswerConfirmation(result As DialogResult)
        ' The match leaves out the program's two forms, so the first other visible form, the
        ' confirmation box, gets the result, and setting DialogResult closes a modal form.
        WhenOpen(Of Form)(
            Sub(box) box.DialogResult = result,
            Function(f) Not TypeOf f Is MenueFrm AndAlso Not TypeOf f Is MondaiFrm)
    End Sub

    Private Function Run(command As String, arguments As String) As String
        ' Output is redirected and read to the end before waiting, so a full pipe cannot block the
        ' child process.
        Dim info As New ProcessStartInfo(command, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(info)
            Dim output = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            ' Trimming drops the trailing newline, so the window id can be put straight into the
            ' next command.
            Return output.Trim()
        End Using
    End Function

End Class
