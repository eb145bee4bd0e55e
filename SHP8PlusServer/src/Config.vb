' Declares the fields of a Windows Forms configuration window: grid columns, buttons, labels and
' combo boxes; two serial ports; several background workers; Windows Forms timers; a file system
' watcher; and a socket server. It also declares fixed character sets and hyphenated format masks,
' along with buffers and clock values that every member of the class shares. Each component
' declared WithEvents can have its events bound with Handles clauses anywhere in the partial
' class. Fields marked Friend can be reached by other code in the same assembly, while Private and
' Dim fields stay inside Config.
Imports System.Threading
Imports NAudio.Wave
Imports System.IO.Ports
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.Win32
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Config
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private WithEvents SelecteerKolomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents DeselecteerKolomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' SerialPort2 and SerialPort1 are separate port components, so each keeps its own port name,
    ''' settings and open state. If a DataReceived handler is attached, the port raises that event
    ''' on a secondary thread, not the UI thread.
    ''' </summary>
    Private WithEvents SerialPort2 As System.IO.Ports.SerialPort
    Private WithEvents LTKnippen As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents LTKopieren As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents LTPlakken As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents LTWijzigen As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents IntervalToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents LTIntervalCombo As System.Windows.Forms.ToolStripComboBox
    Private WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents DagKnippen As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents DagKopieren As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents DagPlakken As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents GroupCopy1 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents GroupCopy2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents GroupCopy3 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents GroupCopy4 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents GroupCopy5 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents GroupCopy6 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents GroupCopy7 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents GroupCopy8 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Any DoWork handler on this worker or the other BackgroundWorker fields runs on a thread-pool
    ''' thread. Only its ProgressChanged and RunWorkerCompleted events are raised on the thread that
    ''' started it.
    ''' </summary>
    Private WithEvents NTPBackgroundWorker As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' A Windows Forms Timer ticks on the UI thread, so a handler on this timer or the other Forms
    ''' timers can touch controls directly but blocks the window while it runs.
    ''' </summary>
    Private WithEvents SecondTimer As System.Windows.Forms.Timer
    Private WithEvents WatchdogBackgroundWorker As System.ComponentModel.BackgroundWorker
    Private WithEvents BackgroundLogSave As System.ComponentModel.BackgroundWorker
    Private WithEvents ReceiveBackground As System.ComponentModel.BackgroundWorker
    Private WithEvents LestijdenBackgroundWorker As System.ComponentModel.BackgroundWorker
    Private WithEvents CallBackgroundWorker As System.ComponentModel.BackgroundWorker
    Private WithEvents CalamiteitenBackgroundWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents Int1InputStatus As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    ''' <summary>
    ''' There are seven text columns, one for each day from Monday to Sunday, declared in that
    ''' order.
    ''' </summary>
    Friend WithEvents LTMaandag As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LTDinsdag As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LTWoensdag As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LTDonderdag As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LTVrijdag As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LTZaterdag As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LTZondag As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SoundCardsCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents MicLedTimer As System.Windows.Forms.Timer
    Friend WithEvents MicLedTimer2 As System.Windows.Forms.Timer
    Friend WithEvents NrCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BlockCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents GroupRadioCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SelectCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SelectGroupCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents LokActive As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DescriptionCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Private WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Private WithEvents Serial1InBackground As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Private WithEvents Serial2InBackground As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label39 As System.Windows.Forms.Label
    ''' <summary>
    ''' A FileSystemWatcher raises its change events on a thread-pool thread unless its
    ''' SynchronizingObject is set to a control.
    ''' </summary>
    Private WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Private WithEvents ConfigFoutTimer1 As System.Windows.Forms.Timer
    Private WithEvents ConfigFoutTimer2 As System.Windows.Forms.Timer
    Private WithEvents YearcalenderButton As System.Windows.Forms.ToolStripButton
    Private WithEvents ReceiveTimer As System.Windows.Forms.Timer
    Private WithEvents Server1 As Dart.Sockets.Server
    Friend WithEvents Systemlimits As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' MaxLT, MaxGrp and MaxAB are declared next to the Systemlimits group box and its labels.
    ''' </summary>
    Private WithEvents MaxLT As System.Windows.Forms.ComboBox
    Private WithEvents MaxGrp As System.Windows.Forms.ComboBox
    Private WithEvents MaxAB As System.Windows.Forms.ComboBox
    Private WithEvents Label24 As System.Windows.Forms.Label
    Private WithEvents Label25 As System.Windows.Forms.Label
    Private WithEvents Label31 As System.Windows.Forms.Label
    Private WithEvents IntComPortCombo As System.Windows.Forms.ComboBox
    Private WithEvents Label20 As System.Windows.Forms.Label

    Const VALID_CHARACTERS As String = "0123456789ABCDEFGHJKLMNPQRSTUVWXYZ"
    ''' <summary>
    ''' The mask has five groups of four &amp; characters separated by hyphens, which gives 20 &amp;
    ''' positions.
    ''' </summary>
    Const DEFAULT_FORMAT As String = "&&&&-&&&&-&&&&-&&&&-&&&&"
    Const VALID_NUMMERIC As String = "0123456789"
    ''' <summary>
    ''' The mask has seven groups of four, which gives 28 &amp; positions.
    ''' </summary>
    Const NUMMERIC_FORMAT As String = "&&&&-&&&&-&&&&-&&&&-&&&&-&&&&-&&&&"
    ''' <summary>
    ''' The mask has five groups of five, which gives 25 &amp; positions, unlike the groups of four
    ''' in the other masks.
    ''' </summary>
    Const ACTIVATION_FORMAT As String = "&&&&&-&&&&&-&&&&&-&&&&&-&&&&&"
    ''' <summary>
    ''' The mask has two groups of four, which gives 8 &amp; positions.
    ''' </summary>
    Const NUMMERICCHK_FORMAT As String = "&&&&-&&&&"
    ''' <summary>
    ''' A class-level Dim is Private, so this field and the ones below it are shared by every member
    ''' of Config. A String starts as Nothing, and VB's &amp; operator treats Nothing as an empty
    ''' string when appending.
    ''' </summary>
    Dim ReceiveBuffer As String
    Dim ReceiveBuffer2 As String
    Dim ComBuffer As String
    ''' <summary>
    ''' Integer fields start at 0 until assigned, so a stored 0 cannot be told apart from a field
    ''' that was never set.
    ''' </summary>
    Dim VolumeCurRow As Integer
    Dim VolumeOtherCurRow As Integer
    ''' <summary>
    ''' A Date field holds Date.MinValue until it is assigned.
    ''' </summary>
    Dim NTPTime As Date
    ''' <summary>
    ''' SyncDay, SyncDayBlocked, SyncMinute and OldMinute all start at 0.
    ''' </summary>
    Dim SyncDay As Integer
    Dim SyncDayBlocked As Integer
    Dim SyncMinute As Integer
    Dim OldMinute As Integer
    ''' <summary>
    ''' This is the only Public field, a plain String with no property around it, so any code
    ''' holding a Config reference can read or overwrite it at any time.
    ''' </summary>
    Public PlayaudioLoopFile As String
End Class
