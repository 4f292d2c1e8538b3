Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.SuperNova.FormGame
        End Sub
    End Class
End Namespace
