Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.SHP8_Plus_Server.Config
        End Sub
    End Class
End Namespace
