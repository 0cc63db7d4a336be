''' <summary>
''' Drives the forms as the program joins them: the menu's start button opens the game form as a
''' dialog, and the steps of a test run on it from a timer that the dialog's message loop runs.
''' </summary>
Friend Module Drive

    Function ShowMenu() As MenueFrm
        Dim menu As New MenueFrm()
        menu.Show()
        Return menu
    End Function

    ''' <summary>
    ''' Presses the menu's start button, runs steps on the game form that opens and closes it if
    ''' the steps left it open. A failure in the steps is thrown again here.
    ''' </summary>
    Sub Play(menu As MenueFrm, steps As Action(Of MondaiFrm))
        Dim failure As Exception = Nothing
        WhenOpen(Of MondaiFrm)(
            Sub(game)
                Try
                    steps(game)
                Catch ex As Exception
                    failure = ex
                End Try
                If game.Visible Then game.Close()
            End Sub)
        menu.StartBtn.PerformClick()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Runs act once on the first open form of type T that matches, from a timer that the
    ''' message loops of the dialogs run too.
    ''' </summary>
    Sub WhenOpen(Of T As Form)(act As Action(Of T), Optional match As Func(Of T, Boolean) = Nothing)
        Dim poll As New Timer() With {.Interval = 50}
        AddHandler poll.Tick, Sub(sender, e)
                                  Dim found = Application.OpenForms.OfType(Of T)().FirstOrDefault(If(match, Function(f) True))
                                  If found Is Nothing OrElse Not found.Visible Then Return
                                  poll.Dispose()
                                  act(found)
                              End Sub
        poll.Start()
    End Sub

    ''' <summary>
    ''' Presses the game form's button for each character of text.
    ''' </summary>
    Sub Key(game As MondaiFrm, text As String)
        For Each c In text
            game.Controls.OfType(Of Button)().Single(Function(b) b.Text = c).PerformClick()
        Next
    End Sub

    Function Digits(game As MondaiFrm) As String()
        Return game.MondaiTxt.Text.Split("　"c).Where(Function(d) d <> "").ToArray()
    End Function

    Function ModelAnswer(game As MondaiFrm) As String
        Return GetType(MondaiFrm).GetField("MohanKaitou", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(game)
    End Function

    ''' <summary>
    ''' The question's digits multiplied: never 10, as four different digits give at least 24.
    ''' </summary>
    Function WrongAnswer(game As MondaiFrm) As String
        Return String.Join("×", Digits(game))
    End Function

    Function Enabled(game As MondaiFrm) As String
        Return String.Concat(game.Controls.OfType(Of Button)().Where(Function(b) b.Enabled AndAlso b IsNot game.CloseBtn).Select(Function(b) b.Text).OrderBy(Function(s) s))
    End Function

End Module
