<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RestoreConfig
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.LokalenCheck = New System.Windows.Forms.CheckBox()
        Me.ClientsCheck = New System.Windows.Forms.CheckBox()
        Me.ConfigCheck = New System.Windows.Forms.CheckBox()
        Me.InputsCheck = New System.Windows.Forms.CheckBox()
        Me.LestijdenCheck = New System.Windows.Forms.CheckBox()
        Me.CallGrpCheck = New System.Windows.Forms.CheckBox()
        Me.LocalCheck = New System.Windows.Forms.CheckBox()
        Me.UsersCheck = New System.Windows.Forms.CheckBox()
        Me.AudioStreamingCheck = New System.Windows.Forms.CheckBox()
        Me.OK = New System.Windows.Forms.Button()
        Me.Annuleren = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.LokalenCheck.AutoSize = True
        Me.LokalenCheck.Location = New System.Drawing.Point(12, 12)
        Me.LokalenCheck.Name = "LokalenCheck"
        Me.LokalenCheck.Text = "Lokalen"
        Me.ClientsCheck.AutoSize = True
        Me.ClientsCheck.Location = New System.Drawing.Point(12, 36)
        Me.ClientsCheck.Name = "ClientsCheck"
        Me.ClientsCheck.Text = "Clients"
        Me.ConfigCheck.AutoSize = True
        Me.ConfigCheck.Location = New System.Drawing.Point(12, 60)
        Me.ConfigCheck.Name = "ConfigCheck"
        Me.ConfigCheck.Text = "Configuratie"
        Me.InputsCheck.AutoSize = True
        Me.InputsCheck.Location = New System.Drawing.Point(12, 84)
        Me.InputsCheck.Name = "InputsCheck"
        Me.InputsCheck.Text = "Ingangen"
        Me.LestijdenCheck.AutoSize = True
        Me.LestijdenCheck.Location = New System.Drawing.Point(12, 108)
        Me.LestijdenCheck.Name = "LestijdenCheck"
        Me.LestijdenCheck.Text = "Lestijden"
        Me.CallGrpCheck.AutoSize = True
        Me.CallGrpCheck.Location = New System.Drawing.Point(12, 132)
        Me.CallGrpCheck.Name = "CallGrpCheck"
        Me.CallGrpCheck.Text = "Omroepgroepen"
        Me.LocalCheck.AutoSize = True
        Me.LocalCheck.Location = New System.Drawing.Point(12, 156)
        Me.LocalCheck.Name = "LocalCheck"
        Me.LocalCheck.Text = "Lokale instellingen"
        Me.UsersCheck.AutoSize = True
        Me.UsersCheck.Location = New System.Drawing.Point(12, 180)
        Me.UsersCheck.Name = "UsersCheck"
        Me.UsersCheck.Text = "Gebruikers"
        Me.AudioStreamingCheck.AutoSize = True
        Me.AudioStreamingCheck.Location = New System.Drawing.Point(12, 204)
        Me.AudioStreamingCheck.Name = "AudioStreamingCheck"
        Me.AudioStreamingCheck.Text = "Audio streaming"
        Me.OK.Location = New System.Drawing.Point(12, 232)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(75, 23)
        Me.OK.Text = "OK"
        Me.Annuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Annuleren.Location = New System.Drawing.Point(117, 232)
        Me.Annuleren.Name = "Annuleren"
        Me.Annuleren.Size = New System.Drawing.Size(75, 23)
        Me.Annuleren.Text = "Annuleren"
        Me.AcceptButton = Me.OK
        Me.CancelButton = Me.Annuleren
        Me.ClientSize = New System.Drawing.Size(204, 267)
        Me.Controls.Add(Me.LokalenCheck)
        Me.Controls.Add(Me.ClientsCheck)
        Me.Controls.Add(Me.ConfigCheck)
        Me.Controls.Add(Me.InputsCheck)
        Me.Controls.Add(Me.LestijdenCheck)
        Me.Controls.Add(Me.CallGrpCheck)
        Me.Controls.Add(Me.LocalCheck)
        Me.Controls.Add(Me.UsersCheck)
        Me.Controls.Add(Me.AudioStreamingCheck)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.Annuleren)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "RestoreConfig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Wat moet er hersteld worden?"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents LokalenCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ClientsCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ConfigCheck As System.Windows.Forms.CheckBox
    Friend WithEvents InputsCheck As System.Windows.Forms.CheckBox
    Friend WithEvents LestijdenCheck As System.Windows.Forms.CheckBox
    Friend WithEvents CallGrpCheck As System.Windows.Forms.CheckBox
    Friend WithEvents LocalCheck As System.Windows.Forms.CheckBox
    Friend WithEvents UsersCheck As System.Windows.Forms.CheckBox
    Friend WithEvents AudioStreamingCheck As System.Windows.Forms.CheckBox
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents Annuleren As System.Windows.Forms.Button
End Class
