<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainAutoRun
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainAutoRun))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CDcodeTxt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RequestCode = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DirTb = New System.Windows.Forms.TextBox()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.AutoStart = New System.Windows.Forms.CheckBox()
        Me.NewDir = New System.Windows.Forms.Button()
        Me.ActivateBox = New System.Windows.Forms.GroupBox()
        Me.DataLocBox = New System.Windows.Forms.GroupBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.MyIPCombo = New System.Windows.Forms.ComboBox()
        Me.ServerBox = New System.Windows.Forms.GroupBox()
        Me.DataServerPort = New System.Windows.Forms.TextBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ClientGrid = New System.Windows.Forms.DataGridView()
        Me.CLActive = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CLDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CLIPAdres = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataPort = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Audioport = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClientGroupBox = New System.Windows.Forms.GroupBox()
        Me.DatabaseGroupBox = New System.Windows.Forms.GroupBox()
        Me.RestoreButton = New System.Windows.Forms.Button()
        Me.BackupButton = New System.Windows.Forms.Button()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.RegLabel = New System.Windows.Forms.Label()
        Me.RadioNetwerk = New System.Windows.Forms.RadioButton()
        Me.RadioRS232 = New System.Windows.Forms.RadioButton()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ActivateBox.SuspendLayout()
        Me.DataLocBox.SuspendLayout()
        Me.ServerBox.SuspendLayout()
        CType(Me.ClientGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClientGroupBox.SuspendLayout()
        Me.DatabaseGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Location = New System.Drawing.Point(-3, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(523, 77)
        Me.Panel1.TabIndex = 27
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(425, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(14, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(353, 40)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Neem contact op met uw leverancier om de" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "software te activeren." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CDcodeTxt
        '
        Me.CDcodeTxt.BackColor = System.Drawing.Color.White
        Me.CDcodeTxt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CDcodeTxt.Location = New System.Drawing.Point(77, 28)
        Me.CDcodeTxt.Name = "CDcodeTxt"
        Me.CDcodeTxt.ReadOnly = True
        Me.CDcodeTxt.Size = New System.Drawing.Size(319, 22)
        Me.CDcodeTxt.TabIndex = 14
        Me.CDcodeTxt.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(74, 131)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Label4"
        Me.Label4.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Serienummer:"
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(77, 104)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(62, 22)
        Me.TextBox2.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Activatiecode:"
        '
        'RequestCode
        '
        Me.RequestCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RequestCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RequestCode.Location = New System.Drawing.Point(77, 65)
        Me.RequestCode.Name = "RequestCode"
        Me.RequestCode.ReadOnly = True
        Me.RequestCode.Size = New System.Drawing.Size(319, 22)
        Me.RequestCode.TabIndex = 15
        Me.RequestCode.TabStop = False
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(141, 104)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(62, 22)
        Me.TextBox3.TabIndex = 17
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(205, 104)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(62, 22)
        Me.TextBox4.TabIndex = 18
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(408, 27)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 100)
        Me.Button2.TabIndex = 21
        Me.Button2.Text = "Activeren"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox5
        '
        Me.TextBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(269, 104)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(62, 22)
        Me.TextBox5.TabIndex = 19
        '
        'TextBox6
        '
        Me.TextBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(333, 104)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(62, 22)
        Me.TextBox6.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Controlecode:"
        '
        'DirTb
        '
        Me.DirTb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DirTb.Location = New System.Drawing.Point(12, 19)
        Me.DirTb.Name = "DirTb"
        Me.DirTb.Size = New System.Drawing.Size(435, 22)
        Me.DirTb.TabIndex = 36
        Me.DirTb.WordWrap = False
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(393, 434)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(102, 48)
        Me.OKButton.TabIndex = 35
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'AutoStart
        '
        Me.AutoStart.AutoSize = True
        Me.AutoStart.Checked = True
        Me.AutoStart.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutoStart.Location = New System.Drawing.Point(313, 21)
        Me.AutoStart.Name = "AutoStart"
        Me.AutoStart.Size = New System.Drawing.Size(163, 17)
        Me.AutoStart.TabIndex = 34
        Me.AutoStart.Text = "SHP8 services direct starten."
        Me.AutoStart.UseVisualStyleBackColor = True
        '
        'NewDir
        '
        Me.NewDir.Font = New System.Drawing.Font("Wingdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.NewDir.Location = New System.Drawing.Point(450, 18)
        Me.NewDir.Margin = New System.Windows.Forms.Padding(0)
        Me.NewDir.Name = "NewDir"
        Me.NewDir.Size = New System.Drawing.Size(33, 22)
        Me.NewDir.TabIndex = 32
        Me.NewDir.Text = Global.Microsoft.VisualBasic.ChrW(61600) & Global.Microsoft.VisualBasic.ChrW(61600) & Global.Microsoft.VisualBasic.ChrW(61600)
        Me.NewDir.UseVisualStyleBackColor = True
        '
        'ActivateBox
        '
        Me.ActivateBox.Controls.Add(Me.CDcodeTxt)
        Me.ActivateBox.Controls.Add(Me.RequestCode)
        Me.ActivateBox.Controls.Add(Me.TextBox2)
        Me.ActivateBox.Controls.Add(Me.Label1)
        Me.ActivateBox.Controls.Add(Me.TextBox6)
        Me.ActivateBox.Controls.Add(Me.TextBox5)
        Me.ActivateBox.Controls.Add(Me.Button2)
        Me.ActivateBox.Controls.Add(Me.TextBox4)
        Me.ActivateBox.Controls.Add(Me.TextBox3)
        Me.ActivateBox.Controls.Add(Me.Label3)
        Me.ActivateBox.Controls.Add(Me.Label2)
        Me.ActivateBox.Controls.Add(Me.Label4)
        Me.ActivateBox.Location = New System.Drawing.Point(10, 84)
        Me.ActivateBox.Name = "ActivateBox"
        Me.ActivateBox.Size = New System.Drawing.Size(497, 154)
        Me.ActivateBox.TabIndex = 37
        Me.ActivateBox.TabStop = False
        Me.ActivateBox.Text = "Activeren"
        '
        'DataLocBox
        '
        Me.DataLocBox.Controls.Add(Me.DirTb)
        Me.DataLocBox.Controls.Add(Me.NewDir)
        Me.DataLocBox.Location = New System.Drawing.Point(10, 243)
        Me.DataLocBox.Name = "DataLocBox"
        Me.DataLocBox.Size = New System.Drawing.Size(497, 54)
        Me.DataLocBox.TabIndex = 39
        Me.DataLocBox.TabStop = False
        Me.DataLocBox.Text = "Database directory"
        '
        'MyIPCombo
        '
        Me.MyIPCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MyIPCombo.FormattingEnabled = True
        Me.MyIPCombo.Location = New System.Drawing.Point(59, 19)
        Me.MyIPCombo.Name = "MyIPCombo"
        Me.MyIPCombo.Size = New System.Drawing.Size(110, 21)
        Me.MyIPCombo.TabIndex = 63
        '
        'ServerBox
        '
        Me.ServerBox.Controls.Add(Me.DataServerPort)
        Me.ServerBox.Controls.Add(Me.lblPort)
        Me.ServerBox.Controls.Add(Me.Label6)
        Me.ServerBox.Controls.Add(Me.MyIPCombo)
        Me.ServerBox.Controls.Add(Me.AutoStart)
        Me.ServerBox.Location = New System.Drawing.Point(10, 303)
        Me.ServerBox.Name = "ServerBox"
        Me.ServerBox.Size = New System.Drawing.Size(497, 53)
        Me.ServerBox.TabIndex = 64
        Me.ServerBox.TabStop = False
        Me.ServerBox.Text = "Server Instellingen"
        '
        'DataServerPort
        '
        Me.DataServerPort.Location = New System.Drawing.Point(232, 19)
        Me.DataServerPort.MaxLength = 5
        Me.DataServerPort.Name = "DataServerPort"
        Me.DataServerPort.Size = New System.Drawing.Size(41, 20)
        Me.DataServerPort.TabIndex = 65
        Me.DataServerPort.Text = "42000"
        Me.DataServerPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblPort
        '
        Me.lblPort.AutoSize = True
        Me.lblPort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPort.Location = New System.Drawing.Point(200, 22)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(35, 13)
        Me.lblPort.TabIndex = 66
        Me.lblPort.Text = "Poort:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 13)
        Me.Label6.TabIndex = 64
        Me.Label6.Text = "Server IP"
        '
        'ClientGrid
        '
        Me.ClientGrid.AllowUserToAddRows = False
        Me.ClientGrid.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ClientGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.ClientGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ClientGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CLActive, Me.CLDescription, Me.CLIPAdres, Me.DataPort, Me.Audioport})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ClientGrid.DefaultCellStyle = DataGridViewCellStyle2
        Me.ClientGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.ClientGrid.EnableHeadersVisualStyles = False
        Me.ClientGrid.Location = New System.Drawing.Point(12, 17)
        Me.ClientGrid.MultiSelect = False
        Me.ClientGrid.Name = "ClientGrid"
        Me.ClientGrid.RowHeadersVisible = False
        Me.ClientGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.ClientGrid.RowTemplate.Height = 19
        Me.ClientGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ClientGrid.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.ClientGrid.Size = New System.Drawing.Size(210, 101)
        Me.ClientGrid.TabIndex = 65
        '
        'CLActive
        '
        Me.CLActive.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.CLActive.HeaderText = "Actief"
        Me.CLActive.Name = "CLActive"
        Me.CLActive.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CLActive.Width = 40
        '
        'CLDescription
        '
        Me.CLDescription.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CLDescription.HeaderText = "Omschrijving"
        Me.CLDescription.Name = "CLDescription"
        Me.CLDescription.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CLDescription.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.CLDescription.Visible = False
        '
        'CLIPAdres
        '
        Me.CLIPAdres.HeaderText = "IP adres"
        Me.CLIPAdres.Name = "CLIPAdres"
        Me.CLIPAdres.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CLIPAdres.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataPort
        '
        Me.DataPort.HeaderText = "Data poort"
        Me.DataPort.Name = "DataPort"
        Me.DataPort.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataPort.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataPort.Width = 67
        '
        'Audioport
        '
        Me.Audioport.HeaderText = "Audio poort"
        Me.Audioport.Name = "AudioPort"
        Me.Audioport.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Audioport.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Audioport.Visible = False
        Me.Audioport.Width = 67
        '
        'ClientGroupBox
        '
        Me.ClientGroupBox.Controls.Add(Me.ClientGrid)
        Me.ClientGroupBox.Location = New System.Drawing.Point(10, 362)
        Me.ClientGroupBox.Name = "ClientGroupBox"
        Me.ClientGroupBox.Size = New System.Drawing.Size(235, 129)
        Me.ClientGroupBox.TabIndex = 66
        Me.ClientGroupBox.TabStop = False
        Me.ClientGroupBox.Text = "Client Instellingen"
        '
        'DatabaseGroupBox
        '
        Me.DatabaseGroupBox.Controls.Add(Me.RestoreButton)
        Me.DatabaseGroupBox.Controls.Add(Me.BackupButton)
        Me.DatabaseGroupBox.Location = New System.Drawing.Point(258, 362)
        Me.DatabaseGroupBox.Name = "DatabaseGroupBox"
        Me.DatabaseGroupBox.Size = New System.Drawing.Size(123, 129)
        Me.DatabaseGroupBox.TabIndex = 67
        Me.DatabaseGroupBox.TabStop = False
        Me.DatabaseGroupBox.Text = "Backup/Restore"
        '
        'RestoreButton
        '
        Me.RestoreButton.Location = New System.Drawing.Point(10, 72)
        Me.RestoreButton.Name = "RestoreButton"
        Me.RestoreButton.Size = New System.Drawing.Size(102, 48)
        Me.RestoreButton.TabIndex = 37
        Me.RestoreButton.Text = "Restore"
        Me.RestoreButton.UseVisualStyleBackColor = True
        '
        'BackupButton
        '
        Me.BackupButton.Location = New System.Drawing.Point(10, 17)
        Me.BackupButton.Name = "BackupButton"
        Me.BackupButton.Size = New System.Drawing.Size(102, 48)
        Me.BackupButton.TabIndex = 36
        Me.BackupButton.Text = "Backup"
        Me.BackupButton.UseVisualStyleBackColor = True
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.CheckPathExists = False
        '
        'RegLabel
        '
        Me.RegLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RegLabel.Location = New System.Drawing.Point(19, 498)
        Me.RegLabel.Name = "RegLabel"
        Me.RegLabel.Size = New System.Drawing.Size(325, 19)
        Me.RegLabel.TabIndex = 81
        Me.RegLabel.Text = "Audio module : "
        '
        'RadioNetwerk
        '
        Me.RadioNetwerk.AutoSize = True
        Me.RadioNetwerk.Location = New System.Drawing.Point(395, 374)
        Me.RadioNetwerk.Name = "RadioNetwerk"
        Me.RadioNetwerk.Size = New System.Drawing.Size(98, 17)
        Me.RadioNetwerk.TabIndex = 82
        Me.RadioNetwerk.TabStop = True
        Me.RadioNetwerk.Text = "Netw. Interface"
        Me.RadioNetwerk.UseVisualStyleBackColor = True
        '
        'RadioRS232
        '
        Me.RadioRS232.AutoSize = True
        Me.RadioRS232.Location = New System.Drawing.Point(395, 395)
        Me.RadioRS232.Name = "RadioRS232"
        Me.RadioRS232.Size = New System.Drawing.Size(103, 17)
        Me.RadioRS232.TabIndex = 83
        Me.RadioRS232.TabStop = True
        Me.RadioRS232.Text = "RS232 Interface"
        Me.RadioRS232.UseVisualStyleBackColor = True
        '
        'MainAutoRun
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 520)
        Me.ControlBox = False
        Me.Controls.Add(Me.RadioRS232)
        Me.Controls.Add(Me.RadioNetwerk)
        Me.Controls.Add(Me.RegLabel)
        Me.Controls.Add(Me.DatabaseGroupBox)
        Me.Controls.Add(Me.ClientGroupBox)
        Me.Controls.Add(Me.ServerBox)
        Me.Controls.Add(Me.DataLocBox)
        Me.Controls.Add(Me.ActivateBox)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.OKButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MainAutoRun"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Programma initialiseren"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActivateBox.ResumeLayout(False)
        Me.ActivateBox.PerformLayout()
        Me.DataLocBox.ResumeLayout(False)
        Me.DataLocBox.PerformLayout()
        Me.ServerBox.ResumeLayout(False)
        Me.ServerBox.PerformLayout()
        CType(Me.ClientGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClientGroupBox.ResumeLayout(False)
        Me.DatabaseGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CDcodeTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RequestCode As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DirTb As System.Windows.Forms.TextBox
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents AutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents NewDir As System.Windows.Forms.Button
    Friend WithEvents ActivateBox As System.Windows.Forms.GroupBox
    Friend WithEvents DataLocBox As System.Windows.Forms.GroupBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MyIPCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ServerBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DataServerPort As System.Windows.Forms.TextBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents ClientGrid As System.Windows.Forms.DataGridView
    Friend WithEvents ClientGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents CLActive As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CLDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CLIPAdres As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataPort As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Audioport As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DatabaseGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents RestoreButton As System.Windows.Forms.Button
    Friend WithEvents BackupButton As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents RegLabel As System.Windows.Forms.Label
    Friend WithEvents RadioNetwerk As System.Windows.Forms.RadioButton
    Friend WithEvents RadioRS232 As System.Windows.Forms.RadioButton

End Class
