''' <summary>
''' Asks which sections of a backup Restore writes back. A box is shown and ticked for each
''' section 1 to 9 of MainAutoRun.RestorePattern that the backup holds; cancel sets Tag = "NoRestore".
''' </summary>
Public Class RestoreConfig

    Private Sub RestoreConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Boxes() As CheckBox = {LokalenCheck, ClientsCheck, ConfigCheck, InputsCheck, LestijdenCheck, CallGrpCheck, LocalCheck, UsersCheck, AudioStreamingCheck}
        For i As Integer = 0 To 8
            Boxes(i).Visible = MainAutoRun.RestorePattern(i + 1)
            Boxes(i).Checked = MainAutoRun.RestorePattern(i + 1)
        Next
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Close()
    End Sub

    Private Sub Annuleren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Annuleren.Click
        Tag = "NoRestore"
        Close()
    End Sub

End Class
