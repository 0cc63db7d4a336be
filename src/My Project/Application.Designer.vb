Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.MakeTen.MenueFrm
        End Sub
    End Class
End Namespace
