Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.StApp.MainAutoRun
        End Sub
    End Class
End Namespace
