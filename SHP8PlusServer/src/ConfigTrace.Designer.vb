Partial Class Config
    Inherits System.Windows.Forms.Form

    Friend WithEvents GrpDescrpGrid As System.Windows.Forms.DataGridView
    Friend WithEvents RS232Grid As System.Windows.Forms.DataGridView
    Friend WithEvents SerialTimer As System.Windows.Forms.Timer
    Friend WithEvents SerialTimer2 As System.Windows.Forms.Timer
    Friend WithEvents GrNrs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GrpDescr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupRadio As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents GroupSelected As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SoundsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents RMLestijd As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RMGrpCopy As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents BackupButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RestoreButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents MyIPCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lstConnections As System.Windows.Forms.ListBox
    Friend WithEvents DataServerAbort As System.Windows.Forms.Button
    Friend WithEvents DataServerStart As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents DataServerPort As System.Windows.Forms.TextBox
    Friend WithEvents DataRecieveTxt As System.Windows.Forms.TextBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents ClrDataText As System.Windows.Forms.Button
    Friend WithEvents UserGrid As System.Windows.Forms.DataGridView
    Friend WithEvents UserActive As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents FullName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Password As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
