''' <summary>
''' Menu form that turns the checked radio buttons into a question count and a time limit, then
''' hides itself while a modal MondaiFrm runs with those values.
''' </summary>
Public Class MenueFrm

    Private Sub StartBtn_Click(sender As Object, e As EventArgs) Handles StartBtn.Click
        Dim SigenJikan As Integer
        Dim MondaiSu As Integer

        ' If no radio button in a group is checked, the Else branch applies, giving 100 questions
        ' and a limit of 60.
        If Mon1Rdo.Checked = True Then
            MondaiSu = 10
        ElseIf Mon2Rdo.Checked = True Then
            MondaiSu = 25
        ElseIf Mon3Rdo.Checked = True Then
            MondaiSu = 50
        Else
            MondaiSu = 100
        End If

        If Seigen1Rdo.Checked = True Then
            ' The -1 here stands apart from the 30, 45 and 60 of the other choices.
            SigenJikan = -1
        ElseIf Seigen2Rdo.Checked = True Then
            SigenJikan = 30
        ElseIf Seigen3Rdo.Checked = True Then
            SigenJikan = 45
        Else
            SigenJikan = 60
        End If

        Dim MakeTenFrm As New MondaiFrm()

        MakeTenFrm.MondaiSu = MondaiSu
        MakeTenFrm.TimerJikan = SigenJikan
        Me.Visible = False
        ' ShowDialog blocks until MondaiFrm closes. A modal form is not disposed when it closes,
        ' so the explicit Dispose is needed before the menu is shown again.
        MakeTenFrm.ShowDialog(Me)
        MakeTenFrm.Dispose()
        Me.Visible = True

    End Sub

    Private Sub EndBtn_Click(sender As Object, e As EventArgs) Handles EndBtn.Click
        ' The End after Close stops the whole program at once.
        Me.Close()
        End
    End Sub

End Class
