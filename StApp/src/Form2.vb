' Small dialog whose OK button disposes it and whose other button makes the main setup form
' visible.
Option Explicit On

Public Class Form2

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Dispose()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        MainAutoRun.Visible = True
    End Sub

   
End Class
