<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class YearCalender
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
        Me.YearDateGrid = New System.Windows.Forms.DataGridView()
        Me.SluitenButton = New System.Windows.Forms.Button()
        CType(Me.YearDateGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'YearDateGrid
        '
        Me.YearDateGrid.AllowUserToAddRows = False
        Me.YearDateGrid.AllowUserToDeleteRows = False
        Me.YearDateGrid.AllowUserToResizeRows = False
        Me.YearDateGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.YearDateGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.YearDateGrid.Location = New System.Drawing.Point(12, 12)
        Me.YearDateGrid.Name = "YearDateGrid"
        Me.YearDateGrid.ReadOnly = True
        Me.YearDateGrid.RowHeadersVisible = False
        Me.YearDateGrid.Size = New System.Drawing.Size(420, 300)
        Me.YearDateGrid.TabIndex = 0
        '
        'SluitenButton
        '
        Me.SluitenButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SluitenButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.SluitenButton.Location = New System.Drawing.Point(357, 322)
        Me.SluitenButton.Name = "SluitenButton"
        Me.SluitenButton.Size = New System.Drawing.Size(75, 23)
        Me.SluitenButton.TabIndex = 1
        Me.SluitenButton.Text = "Sluiten"
        Me.SluitenButton.UseVisualStyleBackColor = True
        '
        'YearCalender
        '
        Me.AcceptButton = Me.SluitenButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.SluitenButton
        Me.ClientSize = New System.Drawing.Size(444, 357)
        Me.Controls.Add(Me.SluitenButton)
        Me.Controls.Add(Me.YearDateGrid)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "YearCalender"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Jaarcalender"
        CType(Me.YearDateGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents YearDateGrid As System.Windows.Forms.DataGridView
    Friend WithEvents SluitenButton As System.Windows.Forms.Button
End Class
