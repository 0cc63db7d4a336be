''' <summary>
''' Runs a "make 10" quiz. SakuseiMondai draws four distinct digits from 1 to 9 until TenCheck finds
''' an arithmetic expression on them equal to 10, then shows the digits and enables their buttons.
''' The player builds an expression with buttons whose enabled states force digits and operators to
''' alternate, allow each digit once and keep parentheses balanced, tracked in SuList2 and KakkoSu.
''' ExpressionTxt_TextChanged enables AnsBtn once all four digits are used and no parenthesis is
''' open. AnsBtn then checks the answer, moves to the next question or shows the results, depending
''' on JyoutaiFlg, while Kekka holds one score per question. The caller must set MondaiSu and
''' TimerJikan and show the form with an owner before Load runs.
''' </summary>
Public Class MondaiFrm
    Friend MondaiSu As Integer '問題数（メニューフォームから受け取る）
    Friend TimerJikan As Integer '制限時間（メニューフォームから受け取る）

    ''' <summary>
    ''' Per-question score indexed by MonIdx - 1: -1 not yet scored, 0 wrong or invalid, 1 timed
    ''' out, 2 correct; the results screen reads these codes.
    ''' </summary>
    Private Kekka(100) As Integer '回答判定用配列
    ''' <summary>
    ''' Only slots 0 to 3 are used; 0 marks an empty slot while digits are being drawn, which works
    ''' because 0 is never accepted as a digit.
    ''' </summary>
    Private SuList1(4) As Integer '10にするために必要な数（重複なし）を収める配列
    ''' <summary>
    ''' Row index is the digit itself; column 0 is 1 when the digit is in the current puzzle, column
    ''' 1 is 1 once it has been typed into the expression.
    ''' </summary>
    Private SuList2(,) As Integer '数字ボタン用の配列
    ''' <summary>
    ''' Opening minus closing parentheses typed so far; the close button is offered only while it is
    ''' above 0, and answering needs it back at 0.
    ''' </summary>
    Private KakkoSu As Integer '開きかっこの数
    ''' <summary>
    ''' After SakuseiMondai it holds the 1-based number of the current question, which is why scores
    ''' are stored at MonIdx - 1.
    ''' </summary>
    Private MonIdx As Integer '問題のインデックス
    Private JyoutaiFlg As Integer '状態フラグ（0:回答中、1:判定後、2:総合結果出力後）
    ''' <summary>
    ''' Filled through TenCheck's ByRef argument with the first expression found, in full-width
    ''' characters; shown after a wrong answer or a timeout.
    ''' </summary>
    Private MohanKaitou As String '模範解答
    ''' <summary>
    ''' One flag per TenCheck pattern; a flagged pattern is skipped about two times in three on
    ''' later puzzles, and the flags persist across questions because only Load clears them.
    ''' </summary>
    Private MonPattern(128) As Integer ' 演算パターン区別用配列

    '音関連
    Private Player As System.Media.SoundPlayer = Nothing
    ''' <summary>
    ''' Resource stream handed to the SoundPlayer created in PlaySound.
    ''' </summary>
    Private Strm As System.IO.Stream

    ''' <summary>
    ''' Sets up state, builds the first question and starts the countdown when a time limit was
    ''' given.
    ''' </summary>
    Private Sub MondaiFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run before SakuseiMondai, which writes into SuList2.
        ReDim SuList2(10, 2)              '数字ボタン用2次元配列
        ' Me.Owner is Nothing unless the form was shown with an owner, so this line needs that.
        Me.Location = New Point(Me.Owner.Left, Me.Owner.Top) '親フォームの起動場所と同じ場所に出す
        MonIdx = 0                        '問題を説き始めたときは0
        JyoutaiFlg = 0                    '状態フラグを初期化する
        For i As Integer = 0 To 99
            Kekka(i) = -1                  '結果配列を初期化する
        Next
        For i As Integer = 0 To 127
            MonPattern(i) = 0
        Next
        Call SakuseiMondai()              '問題を作る
        JyoutaiFlg = 0                    '状態フラグは0
        If TimerJikan > 0 Then         '制限時間が設定されていた場合、
            ' Interval is in milliseconds, so a 30-second limit becomes 30000; one tick means the
            ' question has timed out.
            Timer1.Interval = TimerJikan * 1000 '制限時間をタイマーにセットする
            Timer1.Enabled = True
            Timer1.Start() '制限時間がセットされていたときだけタイマー開始
        End If

    End Sub

    ''' <summary>
    ''' Resets the input state, draws a solvable set of digits, displays them and enables only their
    ''' buttons, then advances MonIdx.
    ''' </summary>
    Private Sub SakuseiMondai()
        '問題作成処理
        '同時に入力ボタン以外のボタンを押せない、または押せるように設定する処理も行う

        Dim i, j As Integer
        KakkoSu = 0

        ' Clears both the in-puzzle and the used flags for digits 0 to 9 so nothing carries over
        ' from the previous question.
        For i = 0 To 9               '数字ボタン配列を初期化する
            SuList2(i, 0) = 0
            SuList2(i, 1) = 0
        Next

        MondaiTxt.Text = ""          '各種テキストボックスを初期化する
        ExpressionTxt.Text = ""
        AnserTxt.Text = ""

        ' Uses MonIdx + 1 because MonIdx is incremented only at the end of this method.
        Label4.Text = (MonIdx + 1).ToString + "問／" + MondaiSu.ToString + "問中"

        OneBtn.Enabled = False '数字ボタン及びカッコボタンをすべて押せなくする
        TwoBtn.Enabled = False
        ThreeBtn.Enabled = False
        FourBtn.Enabled = False
        FiveBtn.Enabled = False
        SixBtn.Enabled = False
        SevenBtn.Enabled = False
        EightBtn.Enabled = False
        NineBtn.Enabled = False
        TasuBtn.Enabled = False
        HikuBtn.Enabled = False
        KakeruBtn.Enabled = False
        WaruBtn.Enabled = False
        KakkoBtn.Enabled = False
        TojiBtn.Enabled = False
        OneClrBtn.Enabled = False
        AllClrBtn.Enabled = False
        AnsBtn.Enabled = False

        ' The seed comes from the clock's seconds and milliseconds, so it falls between 0 and
        ' 59999.
        Dim rnd As New Random(Now.Second * 1000 + Now.Millisecond)
        Do
            ' Cleared on every attempt so the duplicate test does not reject digits left over from
            ' a failed set.
            SuList1(0) = 0 : SuList1(1) = 0 : SuList1(2) = 0 : SuList1(3) = 0
            For i = 0 To 3
                ' Next(10) returns 0 to 9; a 0 or a repeat steps i back so the same slot is drawn
                ' again. Checking slots 0 to 2 is enough because slot 3 is the last one filled.
                j = rnd.Next(10)
                If j = 0 Then
                    i = i - 1
                ElseIf SuList1(0) = j Or SuList1(1) = j Or SuList1(2) = j Then
                    i = i - 1
                Else
                    SuList1(i) = j
                End If
            Next
        Loop While TenCheck(SuList1(0), SuList1(1), SuList1(2), SuList1(3), MohanKaitou) = False
        ' 10にするために必要な数が重複しない乱数として生成し、かつ10にできる組み合わせが見つかるまで繰り返す
        For i = 0 To 3
            ' Marks each drawn digit as part of the puzzle, using the digit as the row index.
            SuList2(SuList1(i), 0) = 1    '作成した問題に含まれる数字のボタンを押せるようにする
        Next

        ' Digits are listed in ascending order, so the display order need not match the order
        ' TenCheck tried.
        If SuList2(1, 0) = 1 Then MondaiTxt.Text += "１　　" : OneBtn.Enabled = True
        If SuList2(2, 0) = 1 Then MondaiTxt.Text += "２　　" : TwoBtn.Enabled = True
        If SuList2(3, 0) = 1 Then MondaiTxt.Text += "３　　" : ThreeBtn.Enabled = True
        If SuList2(4, 0) = 1 Then MondaiTxt.Text += "４　　" : FourBtn.Enabled = True
        If SuList2(5, 0) = 1 Then MondaiTxt.Text += "５　　" : FiveBtn.Enabled = True
        If SuList2(6, 0) = 1 Then MondaiTxt.Text += "６　　" : SixBtn.Enabled = True
        If SuList2(7, 0) = 1 Then MondaiTxt.Text += "７　　" : SevenBtn.Enabled = True
        If SuList2(8, 0) = 1 Then MondaiTxt.Text += "８　　" : EightBtn.Enabled = True
        If SuList2(9, 0) = 1 Then MondaiTxt.Text += "９　　" : NineBtn.Enabled = True
        '二桁以上の数で表示されても問題ないように見栄えよく全角スペースを入れる

        KakkoBtn.Enabled = True '開きカッコは押せるようにする
        ' The two clear buttons are re-enabled here because AnsBtn_Click and Timer1_Tick turn them
        ' off.
        OneClrBtn.Enabled = True '一字消去とAllクリアは押せるようにする
        AllClrBtn.Enabled = True
        MonIdx = MonIdx + 1 'インデックスをカウントアップ

    End Sub

    ''' <summary>
    ''' Tries up to 128 expression shapes on Su1 to Su4 in this fixed order and returns True at the
    ''' first one equal to 10, writing its full-width text to Kotae. If none matches, Kotae keeps
    ''' its value and False is returned.
    ''' </summary>
    Private Function TenCheck(ByVal Su1 As Integer, ByVal Su2 As Integer, ByVal Su3 As Integer, ByVal Su4 As Integer, ByRef Kotae As String) As Boolean
        '四つの数字を渡し、10にできる組み合わせがあるか判別する
        '10にできる場合は、正答を返す
        'アルゴリズムから推測されると意味のない問題が多くなってしまうため、一定数のパターンは取り除く

        Dim X, Y, Z As Integer
        ' Doubles, so division keeps fractions, for example 1 ÷ 4 = 0.25, instead of truncating.
        Dim SuList(4) As Double
        Dim tmpKotae As String
        Dim tmpCnt As Integer
        Dim ret As Boolean
        Dim tmpY As String

        X = 0
        Y = 0
        Z = 0
        tmpCnt = 0
        ret = False
        tmpKotae = ""
        tmpY = ""

        ' Each tmpCnt encodes a shape: X is the operator between Su1 and Su2, Y either folds Su3
        ' into the running value (0 to 3) or first combines Su3 with Su4 (4 to 7), and Z is the
        ' final operator. For tmpCnt = 77: X = 2, Y = 3, Z = 1, giving (Su1 × Su2) ÷ Su3 − Su4.
        For tmpCnt = 0 To 127
            '時々消すパターンを消す
            If MonPattern(tmpCnt) = 1 And Now.Millisecond Mod 3 <> 0 Then Continue For

            SuList(0) = Su1
            SuList(1) = Su2
            SuList(2) = Su3
            SuList(3) = Su4
            X = tmpCnt \ 32
            Y = (tmpCnt Mod 32) \ 4
            Z = tmpCnt Mod 4
            tmpKotae = ""
            tmpY = ""

            ' Su1 + Su2 − Su3 and Su1 − Su2 + Su3 are only flagged, never evaluated, because the
            ' evaluate label sits in the Else branch.
            If X = 0 And Y = 1 Then
                MonPattern(tmpCnt) = 1
            ElseIf X = 1 And Y = 0 Then
                MonPattern(tmpCnt) = 1
            Else
                ' A grouped Su3 op Su4 followed by + or − is flagged and skipped; followed by × or
                ' ÷ it jumps past the next check straight to evaluation.
                If Y = 4 Or Y = 5 Then
                    If Not (Z = 0 Or Z = 1) Then
                        GoTo evaluate
                    End If
                    MonPattern(tmpCnt) = 1
                    GoTo nextPattern
                End If
                ' Grouped Su3 × Su4 or Su3 ÷ Su4 followed by × or ÷ is also flagged and skipped
                ' without evaluation.
                If (Y = 6 Or Y = 7) AndAlso (Z = 2 Or Z = 3) Then
                    MonPattern(tmpCnt) = 1
                    GoTo nextPattern
                End If

evaluate:
                ' The divisor can't be 0 here because every digit is 1 to 9.
                Select Case X
                    Case 0
                        SuList(0) = SuList(0) + SuList(1)
                        tmpKotae = Su1.ToString + "＋" + Su2.ToString
                    Case 1
                        SuList(0) = SuList(0) - SuList(1)
                        tmpKotae = Su1.ToString + "－" + Su2.ToString
                    Case 2
                        SuList(0) = SuList(0) * SuList(1)
                        tmpKotae = Su1.ToString + "×" + Su2.ToString
                    Case 3
                        SuList(0) = SuList(0) / SuList(1)
                        tmpKotae = Su1.ToString + "÷" + Su2.ToString
                End Select
                ' Cases 0 to 3 fold Su3 into SuList(0) and leave Su4 as the last operand; cases 4
                ' to 7 store Su3 op Su4 in SuList(3) and leave SuList(0) unchanged. Parentheses
                ' are added when a sum or difference is then multiplied or divided.
                Select Case Y
                    Case 0
                        SuList(0) = SuList(0) + SuList(2)
                        tmpKotae = tmpKotae + "＋" + Su3.ToString
                        tmpY = Su4.ToString
                    Case 1
                        SuList(0) = SuList(0) - SuList(2)
                        tmpKotae = tmpKotae + "－" + Su3.ToString
                        tmpY = Su4.ToString
                    Case 2
                        SuList(0) = SuList(0) * SuList(2)
                        If X = 0 Or X = 1 Then
                            tmpKotae = "（" + tmpKotae + "）×" + Su3.ToString
                        Else
                            tmpKotae = tmpKotae + "×" + Su3.ToString
                        End If
                        tmpY = Su4.ToString
                    Case 3
                        SuList(0) = SuList(0) / SuList(2)
                        If X = 0 Or X = 1 Then
                            tmpKotae = "（" + tmpKotae + "）÷" + Su3.ToString
                        Else
                            tmpKotae = tmpKotae + "÷" + Su3.ToString
                        End If
                        tmpY = Su4.ToString
                    Case 4
                        SuList(3) = SuList(2) + SuList(3)
                        tmpY = Su3.ToString + "＋" + Su4.ToString
                    Case 5
                        SuList(3) = SuList(2) - SuList(3)
                        tmpY = Su3.ToString + "－" + Su4.ToString
                    Case 6
                        SuList(3) = SuList(2) * SuList(3)
                        tmpY = Su3.ToString + "×" + Su4.ToString
                    Case 7
                        SuList(3) = SuList(2) / SuList(3)
                        tmpY = Su3.ToString + "÷" + Su4.ToString
                End Select

                ' Applies the last operator to SuList(3), which is Su4 or the grouped Su3 op Su4,
                ' and brackets the text so that normal precedence matches the left-to-right
                ' evaluation.
                Select Case Z
                    Case 0
                        SuList(0) = SuList(0) + SuList(3)
                        tmpKotae = tmpKotae + "＋" + tmpY
                    Case 1
                        SuList(0) = SuList(0) - SuList(3)
                        ' A grouped right operand after a minus needs parentheses: 9 − (3 − 4) is
                        ' not 9 − 3 − 4.
                        If Y >= 4 Then
                            tmpKotae = tmpKotae + "－（" + tmpY + "）"
                        Else
                            tmpKotae = tmpKotae + "－" + tmpY
                        End If
                    Case 2
                        SuList(0) = SuList(0) * SuList(3)
                        If Y = 0 Or Y = 1 Then
                            tmpKotae = "（" + tmpKotae + "）×" + tmpY
                        ElseIf Y = 4 Or Y = 5 Then
                            If X = 0 Or X = 1 Then
                                tmpKotae = "（" + tmpKotae + "）×（" + tmpY + "）"
                            Else
                                tmpKotae = tmpKotae + "×（" + tmpY + "）"
                            End If
                        Else
                            If X = 0 Or X = 1 Then
                                tmpKotae = "（" + tmpKotae + "）×" + tmpY
                            Else
                                tmpKotae = tmpKotae + "×" + tmpY
                            End If
                        End If
                    Case 3
                        ' Prevents dividing by a grouped right operand that evaluates to 0.
                        If SuList(3) = 0 Then GoTo nextPattern
                        SuList(0) = SuList(0) / SuList(3)
                        If Y = 0 Or Y = 1 Then
                            tmpKotae = "（" + tmpKotae + "）÷" + tmpY
                        ElseIf Y >= 4 Then
                            If X = 0 Or X = 1 Then
                                tmpKotae = "（" + tmpKotae + "）÷（" + tmpY + "）"
                            Else
                                tmpKotae = tmpKotae + "÷（" + tmpY + "）"
                            End If
                        Else
                            If X = 0 Or X = 1 Then
                                tmpKotae = "（" + tmpKotae + "）÷" + tmpY
                            Else
                                tmpKotae = tmpKotae + "÷" + tmpY
                            End If
                        End If
                End Select

                ' Also accepts the nearest double above and below 10 so that rounding from
                ' division steps still counts as 10.
                If SuList(0) = 10 Or SuList(0) = 9.999999999999998 Or SuList(0) = 10.000000000000002 Then
                    ret = True
                    ' Converted to full-width so the model answer matches the characters the
                    ' buttons type.
                    Kotae = StrConv(tmpKotae, VbStrConv.Wide)
                    ' Flagging the matched pattern makes it likely to be skipped next time, so the
                    ' same shape is less likely to repeat.
                    MonPattern(tmpCnt) = 1
                    Exit For
                End If
            End If
nextPattern:
        Next

        '当てはまるパターンに該当する式は消せるようにする
        Return ret
    End Function

    ''' <summary>
    ''' Each digit handler does the same thing: it switches to the after-digit state and marks the
    ''' digit as used.
    ''' </summary>
    Private Sub OneBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OneBtn.Click
        SuBtn_Click()
        ' Set before the text changes because the TextChanged handler counts these flags.
        SuList2(1, 1) = 1
        ExpressionTxt.Text = ExpressionTxt.Text + "１"
    End Sub

    Private Sub TwoBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TwoBtn.Click
        SuBtn_Click()
        SuList2(2, 1) = 1
        ExpressionTxt.Text = ExpressionTxt.Text + "２"
    End Sub

    Private Sub ThreeBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThreeBtn.Click
        SuBtn_Click()
        SuList2(3, 1) = 1
        ExpressionTxt.Text = ExpressionTxt.Text + "３"
    End Sub

    Private Sub FourBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FourBtn.Click
        SuBtn_Click()
        SuList2(4, 1) = 1
        ExpressionTxt.Text = ExpressionTxt.Text + "４"
    End Sub

    Private Sub FiveBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FiveBtn.Click
        SuBtn_Click()
        SuList2(5, 1) = 1
        ExpressionTxt.Text = ExpressionTxt.Text + "５"
    End Sub

    Private Sub SixBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SixBtn.Click
        SuBtn_Click()
        SuList2(6, 1) = 1
        ExpressionTxt.Text = ExpressionTxt.Text + "６"
    End Sub

    Private Sub SevenBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SevenBtn.Click
        SuBtn_Click()
        SuList2(7, 1) = 1
        ExpressionTxt.Text = ExpressionTxt.Text + "７"
    End Sub

    Private Sub EightBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EightBtn.Click
        SuBtn_Click()
        SuList2(8, 1) = 1
        ExpressionTxt.Text = ExpressionTxt.Text + "８"
    End Sub

    Private Sub NineBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NineBtn.Click
        SuBtn_Click()
        SuList2(9, 1) = 1
        ExpressionTxt.Text = ExpressionTxt.Text + "９"
    End Sub



    ''' <summary>
    ''' State after a digit or a closing parenthesis: digits and the open parenthesis are blocked,
    ''' so numbers never run together and each digit stays a single operand; operators are allowed.
    ''' </summary>
    Private Sub SuBtn_Click()
        '数字入力後の処理
        OneBtn.Enabled = False
        TwoBtn.Enabled = False
        ThreeBtn.Enabled = False
        FourBtn.Enabled = False
        FiveBtn.Enabled = False
        SixBtn.Enabled = False
        SevenBtn.Enabled = False
        EightBtn.Enabled = False
        NineBtn.Enabled = False
        KakkoBtn.Enabled = False
        TasuBtn.Enabled = True
        HikuBtn.Enabled = True
        KakeruBtn.Enabled = True
        WaruBtn.Enabled = True
        ' Closing is offered only while at least one parenthesis is open.
        TojiBtn.Enabled = KakkoSu > 0
    End Sub

    ''' <summary>
    ''' Each operator handler appends its full-width symbol and then switches to the after-operator
    ''' state.
    ''' </summary>
    Private Sub TasuBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TasuBtn.Click
        ExpressionTxt.Text = ExpressionTxt.Text + "＋"
        Call EnzanBtn_Click()
    End Sub

    Private Sub HikuBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HikuBtn.Click
        ExpressionTxt.Text = ExpressionTxt.Text + "－"
        Call EnzanBtn_Click()
    End Sub

    Private Sub KakeruBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KakeruBtn.Click
        ExpressionTxt.Text = ExpressionTxt.Text + "×"
        Call EnzanBtn_Click()
    End Sub

    Private Sub WaruBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WaruBtn.Click
        ExpressionTxt.Text = ExpressionTxt.Text + "÷"
        Call EnzanBtn_Click()
    End Sub

    ''' <summary>
    ''' State after an operator or an opening parenthesis: only digits that are in the puzzle and
    ''' not yet used, plus another opening parenthesis, can come next.
    ''' </summary>
    Private Sub EnzanBtn_Click()
        '演算子入力後の処理
        If SuList2(1, 0) = 1 And SuList2(1, 1) = 0 Then OneBtn.Enabled = True
        If SuList2(2, 0) = 1 And SuList2(2, 1) = 0 Then TwoBtn.Enabled = True
        If SuList2(3, 0) = 1 And SuList2(3, 1) = 0 Then ThreeBtn.Enabled = True
        If SuList2(4, 0) = 1 And SuList2(4, 1) = 0 Then FourBtn.Enabled = True
        If SuList2(5, 0) = 1 And SuList2(5, 1) = 0 Then FiveBtn.Enabled = True
        If SuList2(6, 0) = 1 And SuList2(6, 1) = 0 Then SixBtn.Enabled = True
        If SuList2(7, 0) = 1 And SuList2(7, 1) = 0 Then SevenBtn.Enabled = True
        If SuList2(8, 0) = 1 And SuList2(8, 1) = 0 Then EightBtn.Enabled = True
        If SuList2(9, 0) = 1 And SuList2(9, 1) = 0 Then NineBtn.Enabled = True
        KakkoBtn.Enabled = True
        TasuBtn.Enabled = False
        HikuBtn.Enabled = False
        KakeruBtn.Enabled = False
        WaruBtn.Enabled = False
        TojiBtn.Enabled = False
    End Sub

    ''' <summary>
    ''' An opening parenthesis leaves the same choices as an operator, so parentheses can be nested.
    ''' </summary>
    Private Sub KakkoBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KakkoBtn.Click
        '開きカッコ入力後の処理
        KakkoSu = KakkoSu + 1
        ExpressionTxt.Text = ExpressionTxt.Text + "（"
        Call EnzanBtn_Click()
    End Sub

    ''' <summary>
    ''' The count is decremented before SuBtn_Click, so with two open parentheses the close button
    ''' stays enabled for the second one.
    ''' </summary>
    Private Sub TojiBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TojiBtn.Click
        '閉じカッコ入力後の処理
        KakkoSu = KakkoSu - 1
        SuBtn_Click()
        ExpressionTxt.Text = ExpressionTxt.Text + "）"
    End Sub

    ''' <summary>
    ''' Deletes the last character and restores the button state that the character before it would
    ''' have left; the state is updated first so TextChanged sees it when the text shrinks.
    ''' </summary>
    Private Sub OneClrBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OneClrBtn.Click
        '一字消去
        Dim MojiSu As Integer
        MojiSu = ExpressionTxt.Text.Length
        Dim c As Char
        If MojiSu > 0 Then
            c = ExpressionTxt.Text(MojiSu - 1)
            Select Case c
                Case "１"c, "２"c, "３"c, "４"c, "５"c, "６"c, "７"c, "８"c, "９"c 'ここに全角数字を入れる
                    ' Turns the full-width digit into an ASCII digit so Integer.Parse yields the
                    ' row to mark as unused again.
                    SuList2(Integer.Parse(StrConv(c, VbStrConv.Narrow)), 1) = 0
                    Call EnzanBtn_Click()
                ' Removing "（" reopens the after-operator choices and lowers the open count.
                Case "（"c
                    KakkoSu = KakkoSu - 1
                    Call EnzanBtn_Click()
                ' Removing "）" reopens that parenthesis and returns to the after-digit state.
                Case "）"c
                    KakkoSu = KakkoSu + 1
                    Call SuBtn_Click()
                ' What remains here is an operator, which always follows a digit or "）", so the
                ' after-digit state is restored.
                Case Else
                    SuBtn_Click()
            End Select
            ExpressionTxt.Text = ExpressionTxt.Text.Substring(0, MojiSu - 1)
        End If
    End Sub

    ''' <summary>
    ''' Returns the input to the state SakuseiMondai leaves: no digit used, no parenthesis open,
    ''' only puzzle digits and the open parenthesis enabled.
    ''' </summary>
    Private Sub AllClrBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllClrBtn.Click
        '全消去
        Dim i As Integer
        KakkoSu = 0
        For i = 0 To 9
            SuList2(i, 1) = 0
        Next
        ExpressionTxt.Text = ""
        OneBtn.Enabled = False '数字ボタン及びカッコボタンをすべて押せなくする
        TwoBtn.Enabled = False
        ThreeBtn.Enabled = False
        FourBtn.Enabled = False
        FiveBtn.Enabled = False
        SixBtn.Enabled = False
        SevenBtn.Enabled = False
        EightBtn.Enabled = False
        NineBtn.Enabled = False
        TasuBtn.Enabled = False
        HikuBtn.Enabled = False
        KakeruBtn.Enabled = False
        WaruBtn.Enabled = False
        KakkoBtn.Enabled = False
        TojiBtn.Enabled = False
        If SuList2(1, 0) = 1 Then OneBtn.Enabled = True
        If SuList2(2, 0) = 1 Then TwoBtn.Enabled = True
        If SuList2(3, 0) = 1 Then ThreeBtn.Enabled = True
        If SuList2(4, 0) = 1 Then FourBtn.Enabled = True
        If SuList2(5, 0) = 1 Then FiveBtn.Enabled = True
        If SuList2(6, 0) = 1 Then SixBtn.Enabled = True
        If SuList2(7, 0) = 1 Then SevenBtn.Enabled = True
        If SuList2(8, 0) = 1 Then EightBtn.Enabled = True
        If SuList2(9, 0) = 1 Then NineBtn.Enabled = True
        KakkoBtn.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs on every change to ExpressionTxt, including changes made by code, and decides whether
    ''' an answer can be submitted.
    ''' </summary>
    Private Sub ExpressionTxt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpressionTxt.TextChanged
        '答え合わせボタンを押せる・押せない判定
        Dim i, Cnt As Integer
        Cnt = 0
        For i = 0 To 9
            If SuList2(i, 0) = 1 And SuList2(i, 1) = 1 Then Cnt = Cnt + 1
        Next
        ' With all four digits used and every parenthesis closed, the operators are disabled so
        ' the expression can't grow past a complete answer.
        If Cnt = 4 And KakkoSu = 0 Then
            AnsBtn.Enabled = True
            TasuBtn.Enabled = False
            HikuBtn.Enabled = False
            KakeruBtn.Enabled = False
            WaruBtn.Enabled = False
            TojiBtn.Enabled = False
        Else
            AnsBtn.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Acts in turn as check, next question and show results, chosen by JyoutaiFlg and MonIdx.
    ''' </summary>
    Private Sub AnsBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnsBtn.Click
        Dim KeisanKekka As Double = 0
        Dim KeisanSiki As String
        Dim i As Integer = 0
        Dim MojiSu As Integer = ExpressionTxt.Text.Length

        Dim seikai As Integer = 0
        KeisanSiki = ""
        Dim Judge As String = ""


        OneClrBtn.Enabled = False '一字消去とAllクリアは押せないようにする
        AllClrBtn.Enabled = False
        ' Sleeps on the UI thread for half a second, so the form is unresponsive during that
        ' pause.
        Threading.Thread.Sleep(500) '0.5秒現象前処理

        If JyoutaiFlg = 0 Then '回答中の状態なら
            JyoutaiFlg = 1 '判定後に移行

            If TimerJikan > 0 Then Timer1.Stop() '制限時間がセットされていた場合はタイマーを止める

            ' Maps each full-width button character to its ASCII form for the evaluator; any other
            ' character is dropped.
            For i = 0 To MojiSu - 1
                '入力テキストを計算用文字列に変換するループ
                If ExpressionTxt.Text(i) = "１"c OrElse ExpressionTxt.Text(i) = "２"c OrElse ExpressionTxt.Text(i) = "３"c OrElse ExpressionTxt.Text(i) = "４"c OrElse ExpressionTxt.Text(i) = "５"c _
                OrElse ExpressionTxt.Text(i) = "６"c OrElse ExpressionTxt.Text(i) = "７"c OrElse ExpressionTxt.Text(i) = "８"c OrElse ExpressionTxt.Text(i) = "９"c Then 'ここに数字を入れる
                    KeisanSiki = KeisanSiki + StrConv(ExpressionTxt.Text(i), VbStrConv.Narrow)
                ElseIf ExpressionTxt.Text(i) = "＋"c Then
                    KeisanSiki = KeisanSiki + "+"
                ElseIf ExpressionTxt.Text(i) = "－"c Then
                    KeisanSiki = KeisanSiki + "-"
                ElseIf ExpressionTxt.Text(i) = "×"c Then
                    KeisanSiki = KeisanSiki + "*"
                ElseIf ExpressionTxt.Text(i) = "÷"c Then
                    KeisanSiki = KeisanSiki + "/"
                ElseIf ExpressionTxt.Text(i) = "（"c Then
                    KeisanSiki = KeisanSiki + "("
                ElseIf ExpressionTxt.Text(i) = "）"c Then
                    KeisanSiki = KeisanSiki + ")"
                End If

            Next

            Dim objCalc As mcCalc
            ' Any exception from creating or running the evaluator is scored as a wrong answer
            ' with the same sound.
            Try
                objCalc = New mcCalc
                KeisanKekka = objCalc.evaluate(KeisanSiki)
                ' Uses the same tolerance as TenCheck, so an answer that TenCheck accepts is not
                ' rejected because of rounding.
                If KeisanKekka = 10 Or KeisanKekka = 9.999999999999998 Or KeisanKekka = 10.000000000000002 Then
                    Call PlaySound(1)
                    AnserTxt.Text = "正解です。"
                    Kekka(MonIdx - 1) = 2
                Else
                    Call PlaySound(0)
                    AnserTxt.Text = "不正解です。模範解答は" + vbCrLf + MohanKaitou
                    Kekka(MonIdx - 1) = 0
                End If
            Catch ex As Exception
                Call PlaySound(0)
                AnserTxt.Text = "入力式が不正です。不正解とします。模範解答は" + vbCrLf + MohanKaitou
                Kekka(MonIdx - 1) = 0
            End Try

            ' The button caption shows whether the next press builds a new question or the
            ' results.
            If MonIdx < MondaiSu Then
                AnsBtn.Text = "次の問題へ"
            Else : AnsBtn.Text = "結果確認"
            End If

        Else
            ' Reached when JyoutaiFlg is not 0, either after a check or after a timeout.
            If MonIdx < MondaiSu Then '次の問題へボタンを押した時
                Call SakuseiMondai()
                JyoutaiFlg = 0
                ' Starting the stopped timer again gives the new question a full interval.
                If TimerJikan > 0 Then Timer1.Start()

                AnsBtn.Text = "答え合わせ"
            Else
                ' State 2 plus the disabled button below ends the quiz on this form.
                JyoutaiFlg = 2
                MondaiTxt.Text = "総合結果表示"
                Judge = "問題" + vbTab + "結果"
                ' A question never scored keeps -1 and is reported as invalid data.
                For i = 0 To MondaiSu - 1
                    Judge = Judge + vbCrLf + (i + 1).ToString + "問目" + vbTab
                    If Kekka(i) = 0 Then
                        Judge = Judge + "不正解"
                    ElseIf Kekka(i) = 1 Then
                        Judge = Judge + "時間切れ"
                    ElseIf Kekka(i) = 2 Then
                        Judge = Judge + "正解"
                        seikai = seikai + 1
                    Else
                        Judge = Judge + "データ不正"
                    End If
                Next
                ' This assignment fires TextChanged, which can re-enable AnsBtn, so the disable
                ' below must come after it.
                ExpressionTxt.Text = MondaiSu.ToString + "問中" + seikai.ToString + "問正解"
                AnserTxt.Text = Judge
            End If
            AnsBtn.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fires once after the full time limit for a question: it locks all input, records a timeout
    ''' and turns AnsBtn into the next-question or results button.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        '制限時間切れ処理
        OneBtn.Enabled = False
        TwoBtn.Enabled = False
        ThreeBtn.Enabled = False
        FourBtn.Enabled = False
        FiveBtn.Enabled = False
        SixBtn.Enabled = False
        SevenBtn.Enabled = False
        EightBtn.Enabled = False
        NineBtn.Enabled = False
        TasuBtn.Enabled = False
        HikuBtn.Enabled = False
        KakeruBtn.Enabled = False
        WaruBtn.Enabled = False
        KakkoBtn.Enabled = False
        TojiBtn.Enabled = False
        OneClrBtn.Enabled = False
        AllClrBtn.Enabled = False

        Threading.Thread.Sleep(500) '0.5秒現象前処理

        Call PlaySound(0)

        AnserTxt.Text = "時間切れです。模範解答は" + vbCrLf + MohanKaitou
        ' Score 1 is what the results screen shows as a timeout.
        Kekka(MonIdx - 1) = 1
        ' Setting state 1 makes the next AnsBtn press take the next-question branch instead of
        ' checking the expression.
        JyoutaiFlg = 1
        If TimerJikan > 0 Then Timer1.Stop() '制限時間がセットされていた場合はタイマーを止める
        ' Enabled even if the expression is incomplete, because it now only moves on.
        AnsBtn.Enabled = True
        If MonIdx < MondaiSu Then
            AnsBtn.Text = "次の問題へ"
        Else : AnsBtn.Text = "結果確認"
        End If
    End Sub

    ''' <summary>
    ''' Flg 1 plays the quiz1 resource (correct) and any other value plays quiz2; the previous
    ''' player is disposed first so sounds don't overlap.
    ''' </summary>
    Private Sub PlaySound(ByVal Flg As Integer)
        '音を鳴らすメソッド
        '鳴っていたら止めてから鳴らす

        If Player IsNot Nothing Then
            Call StopSound() '鳴っていたら止める
        End If

        If Flg = 1 Then 'どっちを鳴らすか指定する
            Strm = My.Resources.quiz1
        Else : Strm = My.Resources.quiz2
        End If

        Player = New System.Media.SoundPlayer(Strm)
        ' Play returns at once and the sound continues in the background.
        Player.Play() '鳴らす
    End Sub

    ''' <summary>
    ''' Stops, disposes and forgets the current player; does nothing if none exists.
    ''' </summary>
    Private Sub StopSound()
        '音を止めるメソッド
        If Player IsNot Nothing Then
            Player.Stop()    'サウンドを停止する
            Player.Dispose() 'リソースを解放する
            Player = Nothing '参照を解放する
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation before closing; the default button is No, so pressing Enter keeps the
    ''' quiz open.
    ''' </summary>
    Private Sub CloseBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseBtn.Click
        'メニュー画面に戻る（フォームを閉じる）
        Dim btn As DialogResult = MessageBox.Show("メニュー画面に戻りますがよろしいですか？", "確認",
            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If btn = DialogResult.Yes Then
            Me.Close()
        End If
    End Sub
End Class
