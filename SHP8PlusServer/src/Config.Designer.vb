Partial Class Config
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Config))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.AlgemeenTab = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.CalVoortoonCombo = New System.Windows.Forms.ComboBox
        Me.CalVoorToonCheck = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.VoortoonCombo = New System.Windows.Forms.ComboBox
        Me.VoorToonActive = New System.Windows.Forms.CheckBox
        Me.SerieleRadio = New System.Windows.Forms.RadioButton
        Me.NetwerkRadio = New System.Windows.Forms.RadioButton
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.LastDCFSynch = New System.Windows.Forms.Label
        Me.RMGrpCopy = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.GroupCopy1 = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupCopy2 = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupCopy3 = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupCopy4 = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupCopy5 = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupCopy6 = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupCopy7 = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupCopy8 = New System.Windows.Forms.ToolStripMenuItem
        Me.Label10 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.DCFActive = New System.Windows.Forms.CheckBox
        Me.SlavesInt2GroupBox = New System.Windows.Forms.GroupBox
        Me.CheckBoxInt2_14 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt2_02 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt2_13 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt2_01 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt2_12 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt2_03 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt2_11 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt2_04 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt2_10 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt2_05 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt2_09 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt2_06 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt2_08 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt2_07 = New System.Windows.Forms.CheckBox
        Me.SlavesInt1GroupBox = New System.Windows.Forms.GroupBox
        Me.CheckBoxInt1_14 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt1_13 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt1_12 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt1_11 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt1_10 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt1_09 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt1_08 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt1_07 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt1_06 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt1_05 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt1_04 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt1_03 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt1_02 = New System.Windows.Forms.CheckBox
        Me.CheckBoxInt1_01 = New System.Windows.Forms.CheckBox
        Me.NTPListBox = New System.Windows.Forms.ListBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.UserGrid = New System.Windows.Forms.DataGridView
        Me.UserActive = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.FullName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Password = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label12 = New System.Windows.Forms.Label
        Me.LTTableGrid = New System.Windows.Forms.DataGridView
        Me.LTTableNr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LTTableActive = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.LTTableDiscryption = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label29 = New System.Windows.Forms.Label
        Me.RS232Grid = New System.Windows.Forms.DataGridView
        Me.RS232Active = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.RS232Discryption = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RSPort = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.GroepOmschrijving = New System.Windows.Forms.GroupBox
        Me.GrpDescrpGrid = New System.Windows.Forms.DataGridView
        Me.GrNrs = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GrpDescr = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupRadio = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.GroupSelected = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Systemlimits = New System.Windows.Forms.GroupBox
        Me.MaxLT = New System.Windows.Forms.ComboBox
        Me.MaxGrp = New System.Windows.Forms.ComboBox
        Me.MaxAB = New System.Windows.Forms.ComboBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.AutoDisconTime = New System.Windows.Forms.NumericUpDown
        Me.AutoDisconCheck = New System.Windows.Forms.CheckBox
        Me.LTGroupsSwitch = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.SyncPicture = New System.Windows.Forms.PictureBox
        Me.LastSync = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.TimeserverTxt = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TimeserverActive = New System.Windows.Forms.CheckBox
        Me.ClientGrid = New System.Windows.Forms.DataGridView
        Me.CLActive = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.CLDescription = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CLIPAdres = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CLDataPort = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Audioport = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label2 = New System.Windows.Forms.Label
        Me.MuteLT = New System.Windows.Forms.CheckBox
        Me.ResetMusic = New System.Windows.Forms.CheckBox
        Me.LokalenTab = New System.Windows.Forms.TabPage
        Me.LokalenGrid = New System.Windows.Forms.DataGridView
        Me.NrCol = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BlockCol = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.GroupRadioCol = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.SelectCol = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.SelectGroupCol = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.LokActive = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DescriptionCol = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.RMLokalen = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SelecteerKolomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeselecteerKolomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LestijdTab = New System.Windows.Forms.TabPage
        Me.Label35 = New System.Windows.Forms.Label
        Me.LRGrp8 = New System.Windows.Forms.RadioButton
        Me.LRGrp7 = New System.Windows.Forms.RadioButton
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.OtherSoundsGrid = New System.Windows.Forms.DataGridView
        Me.OtherSounddescription = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OtherSoundCombo = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.OtherSoundDir = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OtherSoundPlay = New System.Windows.Forms.DataGridViewImageColumn
        Me.OtherSoundFolder = New System.Windows.Forms.DataGridViewImageColumn
        Me.OtherSoundVolume = New DataGridViewPercentageColumn.DataGridViewPercentageColumn
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.SoundsGrid = New System.Windows.Forms.DataGridView
        Me.LTGrpNmb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SoundDescryption = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SoundsCombo = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.SoundDirectory = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PrePlay = New System.Windows.Forms.DataGridViewImageColumn
        Me.ChangeDirectory = New System.Windows.Forms.DataGridViewImageColumn
        Me.RS232Volume = New DataGridViewPercentageColumn.DataGridViewPercentageColumn
        Me.LTDescr8 = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.LTDescr7 = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.LTDescr1 = New System.Windows.Forms.TextBox
        Me.LTDescr6 = New System.Windows.Forms.TextBox
        Me.LTDescr5 = New System.Windows.Forms.TextBox
        Me.LTDescr4 = New System.Windows.Forms.TextBox
        Me.LTDescr3 = New System.Windows.Forms.TextBox
        Me.LTDescr2 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.LRGrp2 = New System.Windows.Forms.RadioButton
        Me.LRGrp6 = New System.Windows.Forms.RadioButton
        Me.LRGrp5 = New System.Windows.Forms.RadioButton
        Me.LRGrp4 = New System.Windows.Forms.RadioButton
        Me.LRGrp3 = New System.Windows.Forms.RadioButton
        Me.LRGrp1 = New System.Windows.Forms.RadioButton
        Me.Tijdpakker = New System.Windows.Forms.DateTimePicker
        Me.LestijdGrid = New System.Windows.Forms.DataGridView
        Me.LTMaandag = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LTDinsdag = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LTWoensdag = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LTDonderdag = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LTVrijdag = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LTZaterdag = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LTZondag = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.InputsTab = New System.Windows.Forms.TabPage
        Me.SoundCardsCombo = New System.Windows.Forms.ComboBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Int2InputsGrid = New System.Windows.Forms.DataGridView
        Me.LTNum2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Int2InputActive = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Int2Description = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Int2InputFunction = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Int2ContactType = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Int2InputStatus = New System.Windows.Forms.DataGridViewImageColumn
        Me.Int1InputsGrid = New System.Windows.Forms.DataGridView
        Me.LTNum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Int1InputActive = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Int1Description = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Int1InputFunction = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Int1ContactType = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.Int1InputStatus = New System.Windows.Forms.DataGridViewImageColumn
        Me.AudioTab = New System.Windows.Forms.TabPage
        Me.IntComPortCombo = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.ClrDataText = New System.Windows.Forms.Button
        Me.MyIPCombo = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lstConnections = New System.Windows.Forms.ListBox
        Me.DataServerAbort = New System.Windows.Forms.Button
        Me.DataServerStart = New System.Windows.Forms.Button
        Me.lblStatus = New System.Windows.Forms.Label
        Me.DataServerPort = New System.Windows.Forms.TextBox
        Me.DataRecieveTxt = New System.Windows.Forms.TextBox
        Me.lblPort = New System.Windows.Forms.Label
        Me.AudioStreamingGrid = New System.Windows.Forms.DataGridView
        Me.InterfaceNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AudioIntActive = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.AudioIntDecription = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AudioIntIP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AudioIntDataPort = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AudioIntAudioPort = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Test = New System.Windows.Forms.TabPage
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.SerialPort2 = New System.IO.Ports.SerialPort(Me.components)
        Me.SerialTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SerialTimer2 = New System.Windows.Forms.Timer(Me.components)
        Me.RMLestijd = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.LTKnippen = New System.Windows.Forms.ToolStripMenuItem
        Me.LTKopieren = New System.Windows.Forms.ToolStripMenuItem
        Me.LTPlakken = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.LTWijzigen = New System.Windows.Forms.ToolStripMenuItem
        Me.IntervalToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.LTIntervalCombo = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.DagKnippen = New System.Windows.Forms.ToolStripMenuItem
        Me.DagKopieren = New System.Windows.Forms.ToolStripMenuItem
        Me.DagPlakken = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.BackupButton = New System.Windows.Forms.ToolStripButton
        Me.RestoreButton = New System.Windows.Forms.ToolStripButton
        Me.YearcalenderButton = New System.Windows.Forms.ToolStripButton
        Me.NTPBackgroundWorker = New System.ComponentModel.BackgroundWorker
        Me.SecondTimer = New System.Windows.Forms.Timer(Me.components)
        Me.WatchdogBackgroundWorker = New System.ComponentModel.BackgroundWorker
        Me.BackgroundLogSave = New System.ComponentModel.BackgroundWorker
        Me.ReceiveBackground = New System.ComponentModel.BackgroundWorker
        Me.LestijdenBackgroundWorker = New System.ComponentModel.BackgroundWorker
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.CallBackgroundWorker = New System.ComponentModel.BackgroundWorker
        Me.CalamiteitenBackgroundWorker = New System.ComponentModel.BackgroundWorker
        Me.MicLedTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MicLedTimer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Serial1InBackground = New System.ComponentModel.BackgroundWorker
        Me.Serial2InBackground = New System.ComponentModel.BackgroundWorker
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher
        Me.ConfigFoutTimer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ConfigFoutTimer2 = New System.Windows.Forms.Timer(Me.components)
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn
        Me.DataGridViewImageColumn4 = New System.Windows.Forms.DataGridViewImageColumn
        Me.Tcp1 = New Dart.Sockets.Tcp(Me.components)
        Me.Server1 = New Dart.Sockets.Server(Me.components)
        Me.Tcp2 = New Dart.Sockets.Tcp(Me.components)
        Me.ReceiveTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.AlgemeenTab.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.RMGrpCopy.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SlavesInt2GroupBox.SuspendLayout()
        Me.SlavesInt1GroupBox.SuspendLayout()
        CType(Me.UserGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LTTableGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RS232Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroepOmschrijving.SuspendLayout()
        CType(Me.GrpDescrpGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Systemlimits.SuspendLayout()
        CType(Me.AutoDisconTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.SyncPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClientGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LokalenTab.SuspendLayout()
        CType(Me.LokalenGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RMLokalen.SuspendLayout()
        Me.LestijdTab.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.OtherSoundsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SoundsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LestijdGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InputsTab.SuspendLayout()
        CType(Me.Int2InputsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Int1InputsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AudioTab.SuspendLayout()
        CType(Me.AudioStreamingGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Test.SuspendLayout()
        Me.RMLestijd.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.AlgemeenTab)
        Me.TabControl1.Controls.Add(Me.LokalenTab)
        Me.TabControl1.Controls.Add(Me.LestijdTab)
        Me.TabControl1.Controls.Add(Me.InputsTab)
        Me.TabControl1.Controls.Add(Me.AudioTab)
        Me.TabControl1.Controls.Add(Me.Test)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(7, 57)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1248, 668)
        Me.TabControl1.TabIndex = 0
        '
        'AlgemeenTab
        '
        Me.AlgemeenTab.BackColor = System.Drawing.SystemColors.Control
        Me.AlgemeenTab.Controls.Add(Me.GroupBox2)
        Me.AlgemeenTab.Controls.Add(Me.GroupBox6)
        Me.AlgemeenTab.Controls.Add(Me.SerieleRadio)
        Me.AlgemeenTab.Controls.Add(Me.NetwerkRadio)
        Me.AlgemeenTab.Controls.Add(Me.GroupBox5)
        Me.AlgemeenTab.Controls.Add(Me.SlavesInt2GroupBox)
        Me.AlgemeenTab.Controls.Add(Me.SlavesInt1GroupBox)
        Me.AlgemeenTab.Controls.Add(Me.NTPListBox)
        Me.AlgemeenTab.Controls.Add(Me.Label32)
        Me.AlgemeenTab.Controls.Add(Me.UserGrid)
        Me.AlgemeenTab.Controls.Add(Me.Label12)
        Me.AlgemeenTab.Controls.Add(Me.LTTableGrid)
        Me.AlgemeenTab.Controls.Add(Me.Label29)
        Me.AlgemeenTab.Controls.Add(Me.RS232Grid)
        Me.AlgemeenTab.Controls.Add(Me.GroepOmschrijving)
        Me.AlgemeenTab.Controls.Add(Me.Systemlimits)
        Me.AlgemeenTab.Controls.Add(Me.AutoDisconTime)
        Me.AlgemeenTab.Controls.Add(Me.AutoDisconCheck)
        Me.AlgemeenTab.Controls.Add(Me.LTGroupsSwitch)
        Me.AlgemeenTab.Controls.Add(Me.GroupBox1)
        Me.AlgemeenTab.Controls.Add(Me.ClientGrid)
        Me.AlgemeenTab.Controls.Add(Me.Label2)
        Me.AlgemeenTab.Controls.Add(Me.MuteLT)
        Me.AlgemeenTab.Controls.Add(Me.ResetMusic)
        Me.AlgemeenTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AlgemeenTab.Location = New System.Drawing.Point(4, 25)
        Me.AlgemeenTab.Name = "AlgemeenTab"
        Me.AlgemeenTab.Size = New System.Drawing.Size(1240, 639)
        Me.AlgemeenTab.TabIndex = 1
        Me.AlgemeenTab.Text = "Algemeen"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.CalVoortoonCombo)
        Me.GroupBox2.Controls.Add(Me.CalVoorToonCheck)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(399, 459)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(410, 61)
        Me.GroupBox2.TabIndex = 354
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "A.O. / Groepsroep voortoon"
        '
        'CalVoortoonCombo
        '
        Me.CalVoortoonCombo.FormattingEnabled = True
        Me.CalVoortoonCombo.Location = New System.Drawing.Point(90, 21)
        Me.CalVoortoonCombo.Name = "CalVoortoonCombo"
        Me.CalVoortoonCombo.Size = New System.Drawing.Size(298, 24)
        Me.CalVoortoonCombo.TabIndex = 248
        '
        'CalVoorToonCheck
        '
        Me.CalVoorToonCheck.AutoSize = True
        Me.CalVoorToonCheck.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CalVoorToonCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CalVoorToonCheck.Location = New System.Drawing.Point(5, 23)
        Me.CalVoorToonCheck.Name = "CalVoorToonCheck"
        Me.CalVoorToonCheck.Size = New System.Drawing.Size(63, 20)
        Me.CalVoorToonCheck.TabIndex = 247
        Me.CalVoorToonCheck.Text = "Actief:"
        Me.CalVoorToonCheck.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.VoortoonCombo)
        Me.GroupBox6.Controls.Add(Me.VoorToonActive)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(399, 396)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(410, 61)
        Me.GroupBox6.TabIndex = 353
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "A.O. / Groepsroep voortoon"
        '
        'VoortoonCombo
        '
        Me.VoortoonCombo.FormattingEnabled = True
        Me.VoortoonCombo.Location = New System.Drawing.Point(90, 21)
        Me.VoortoonCombo.Name = "VoortoonCombo"
        Me.VoortoonCombo.Size = New System.Drawing.Size(298, 24)
        Me.VoortoonCombo.TabIndex = 248
        '
        'VoorToonActive
        '
        Me.VoorToonActive.AutoSize = True
        Me.VoorToonActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.VoorToonActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VoorToonActive.Location = New System.Drawing.Point(5, 23)
        Me.VoorToonActive.Name = "VoorToonActive"
        Me.VoorToonActive.Size = New System.Drawing.Size(63, 20)
        Me.VoorToonActive.TabIndex = 247
        Me.VoorToonActive.Text = "Actief:"
        Me.VoorToonActive.UseVisualStyleBackColor = True
        '
        'SerieleRadio
        '
        Me.SerieleRadio.AutoSize = True
        Me.SerieleRadio.Location = New System.Drawing.Point(759, 6)
        Me.SerieleRadio.Name = "SerieleRadio"
        Me.SerieleRadio.Size = New System.Drawing.Size(98, 20)
        Me.SerieleRadio.TabIndex = 352
        Me.SerieleRadio.Text = "Seriele com"
        Me.SerieleRadio.UseVisualStyleBackColor = True
        '
        'NetwerkRadio
        '
        Me.NetwerkRadio.AutoSize = True
        Me.NetwerkRadio.Checked = True
        Me.NetwerkRadio.Location = New System.Drawing.Point(622, 6)
        Me.NetwerkRadio.Name = "NetwerkRadio"
        Me.NetwerkRadio.Size = New System.Drawing.Size(104, 20)
        Me.NetwerkRadio.TabIndex = 351
        Me.NetwerkRadio.TabStop = True
        Me.NetwerkRadio.Text = "Netwerk com"
        Me.NetwerkRadio.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.LastDCFSynch)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.PictureBox1)
        Me.GroupBox5.Controls.Add(Me.DCFActive)
        Me.GroupBox5.Location = New System.Drawing.Point(924, 25)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(294, 101)
        Me.GroupBox5.TabIndex = 350
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "DCF"
        '
        'LastDCFSynch
        '
        Me.LastDCFSynch.AutoSize = True
        Me.LastDCFSynch.ContextMenuStrip = Me.RMGrpCopy
        Me.LastDCFSynch.ForeColor = System.Drawing.Color.Green
        Me.LastDCFSynch.Location = New System.Drawing.Point(158, 44)
        Me.LastDCFSynch.Name = "LastDCFSynch"
        Me.LastDCFSynch.Size = New System.Drawing.Size(31, 16)
        Me.LastDCFSynch.TabIndex = 86
        Me.LastDCFSynch.Text = "N/A"
        '
        'RMGrpCopy
        '
        Me.RMGrpCopy.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GroupCopy1, Me.GroupCopy2, Me.GroupCopy3, Me.GroupCopy4, Me.GroupCopy5, Me.GroupCopy6, Me.GroupCopy7, Me.GroupCopy8})
        Me.RMGrpCopy.Name = "RMGrpCopy"
        Me.RMGrpCopy.Size = New System.Drawing.Size(191, 180)
        '
        'GroupCopy1
        '
        Me.GroupCopy1.Name = "GroupCopy1"
        Me.GroupCopy1.Size = New System.Drawing.Size(190, 22)
        Me.GroupCopy1.Text = "Kopieren naar groep 1"
        '
        'GroupCopy2
        '
        Me.GroupCopy2.Name = "GroupCopy2"
        Me.GroupCopy2.Size = New System.Drawing.Size(190, 22)
        Me.GroupCopy2.Text = "Kopieren naar groep 2"
        '
        'GroupCopy3
        '
        Me.GroupCopy3.Name = "GroupCopy3"
        Me.GroupCopy3.Size = New System.Drawing.Size(190, 22)
        Me.GroupCopy3.Text = "Kopieren naar groep 3"
        '
        'GroupCopy4
        '
        Me.GroupCopy4.Name = "GroupCopy4"
        Me.GroupCopy4.Size = New System.Drawing.Size(190, 22)
        Me.GroupCopy4.Text = "Kopieren naar groep 4"
        '
        'GroupCopy5
        '
        Me.GroupCopy5.Name = "GroupCopy5"
        Me.GroupCopy5.Size = New System.Drawing.Size(190, 22)
        Me.GroupCopy5.Text = "Kopieren naar groep 5"
        '
        'GroupCopy6
        '
        Me.GroupCopy6.Name = "GroupCopy6"
        Me.GroupCopy6.Size = New System.Drawing.Size(190, 22)
        Me.GroupCopy6.Text = "Kopieren naar groep 6"
        '
        'GroupCopy7
        '
        Me.GroupCopy7.Name = "GroupCopy7"
        Me.GroupCopy7.Size = New System.Drawing.Size(190, 22)
        Me.GroupCopy7.Text = "Kopieren naar groep 7"
        '
        'GroupCopy8
        '
        Me.GroupCopy8.Name = "GroupCopy8"
        Me.GroupCopy8.Size = New System.Drawing.Size(190, 22)
        Me.GroupCopy8.Text = "Kopieren naar groep 8"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ContextMenuStrip = Me.RMGrpCopy
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(7, 44)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(149, 16)
        Me.Label10.TabIndex = 85
        Me.Label10.Text = "DCF gesynchroniseerd:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(326, 34)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(22, 22)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 84
        Me.PictureBox1.TabStop = False
        '
        'DCFActive
        '
        Me.DCFActive.AutoSize = True
        Me.DCFActive.Location = New System.Drawing.Point(11, 18)
        Me.DCFActive.Name = "DCFActive"
        Me.DCFActive.Size = New System.Drawing.Size(60, 20)
        Me.DCFActive.TabIndex = 82
        Me.DCFActive.Text = "Actief"
        Me.DCFActive.UseVisualStyleBackColor = True
        '
        'SlavesInt2GroupBox
        '
        Me.SlavesInt2GroupBox.Controls.Add(Me.CheckBoxInt2_14)
        Me.SlavesInt2GroupBox.Controls.Add(Me.CheckBoxInt2_02)
        Me.SlavesInt2GroupBox.Controls.Add(Me.CheckBoxInt2_13)
        Me.SlavesInt2GroupBox.Controls.Add(Me.CheckBoxInt2_01)
        Me.SlavesInt2GroupBox.Controls.Add(Me.CheckBoxInt2_12)
        Me.SlavesInt2GroupBox.Controls.Add(Me.CheckBoxInt2_03)
        Me.SlavesInt2GroupBox.Controls.Add(Me.CheckBoxInt2_11)
        Me.SlavesInt2GroupBox.Controls.Add(Me.CheckBoxInt2_04)
        Me.SlavesInt2GroupBox.Controls.Add(Me.CheckBoxInt2_10)
        Me.SlavesInt2GroupBox.Controls.Add(Me.CheckBoxInt2_05)
        Me.SlavesInt2GroupBox.Controls.Add(Me.CheckBoxInt2_09)
        Me.SlavesInt2GroupBox.Controls.Add(Me.CheckBoxInt2_06)
        Me.SlavesInt2GroupBox.Controls.Add(Me.CheckBoxInt2_08)
        Me.SlavesInt2GroupBox.Controls.Add(Me.CheckBoxInt2_07)
        Me.SlavesInt2GroupBox.Location = New System.Drawing.Point(387, 317)
        Me.SlavesInt2GroupBox.Name = "SlavesInt2GroupBox"
        Me.SlavesInt2GroupBox.Size = New System.Drawing.Size(422, 73)
        Me.SlavesInt2GroupBox.TabIndex = 349
        Me.SlavesInt2GroupBox.TabStop = False
        Me.SlavesInt2GroupBox.Text = "Interface 2 uitbreidingskaarten"
        '
        'CheckBoxInt2_14
        '
        Me.CheckBoxInt2_14.AutoSize = True
        Me.CheckBoxInt2_14.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt2_14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt2_14.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt2_14.Location = New System.Drawing.Point(374, 21)
        Me.CheckBoxInt2_14.Name = "CheckBoxInt2_14"
        Me.CheckBoxInt2_14.Size = New System.Drawing.Size(28, 34)
        Me.CheckBoxInt2_14.TabIndex = 27
        Me.CheckBoxInt2_14.Text = "14"
        Me.CheckBoxInt2_14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt2_14.UseVisualStyleBackColor = True
        '
        'CheckBoxInt2_02
        '
        Me.CheckBoxInt2_02.AutoSize = True
        Me.CheckBoxInt2_02.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt2_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt2_02.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt2_02.Location = New System.Drawing.Point(40, 21)
        Me.CheckBoxInt2_02.Name = "CheckBoxInt2_02"
        Me.CheckBoxInt2_02.Size = New System.Drawing.Size(20, 34)
        Me.CheckBoxInt2_02.TabIndex = 15
        Me.CheckBoxInt2_02.Text = "2"
        Me.CheckBoxInt2_02.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt2_02.UseVisualStyleBackColor = True
        '
        'CheckBoxInt2_13
        '
        Me.CheckBoxInt2_13.AutoSize = True
        Me.CheckBoxInt2_13.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt2_13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt2_13.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt2_13.Location = New System.Drawing.Point(346, 21)
        Me.CheckBoxInt2_13.Name = "CheckBoxInt2_13"
        Me.CheckBoxInt2_13.Size = New System.Drawing.Size(28, 34)
        Me.CheckBoxInt2_13.TabIndex = 26
        Me.CheckBoxInt2_13.Text = "13"
        Me.CheckBoxInt2_13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt2_13.UseVisualStyleBackColor = True
        '
        'CheckBoxInt2_01
        '
        Me.CheckBoxInt2_01.AutoSize = True
        Me.CheckBoxInt2_01.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt2_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt2_01.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt2_01.Location = New System.Drawing.Point(12, 21)
        Me.CheckBoxInt2_01.Name = "CheckBoxInt2_01"
        Me.CheckBoxInt2_01.Size = New System.Drawing.Size(20, 34)
        Me.CheckBoxInt2_01.TabIndex = 14
        Me.CheckBoxInt2_01.Text = "1"
        Me.CheckBoxInt2_01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt2_01.UseVisualStyleBackColor = True
        '
        'CheckBoxInt2_12
        '
        Me.CheckBoxInt2_12.AutoSize = True
        Me.CheckBoxInt2_12.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt2_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt2_12.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt2_12.Location = New System.Drawing.Point(315, 21)
        Me.CheckBoxInt2_12.Name = "CheckBoxInt2_12"
        Me.CheckBoxInt2_12.Size = New System.Drawing.Size(28, 34)
        Me.CheckBoxInt2_12.TabIndex = 25
        Me.CheckBoxInt2_12.Text = "12"
        Me.CheckBoxInt2_12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt2_12.UseVisualStyleBackColor = True
        '
        'CheckBoxInt2_03
        '
        Me.CheckBoxInt2_03.AutoSize = True
        Me.CheckBoxInt2_03.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt2_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt2_03.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt2_03.Location = New System.Drawing.Point(68, 21)
        Me.CheckBoxInt2_03.Name = "CheckBoxInt2_03"
        Me.CheckBoxInt2_03.Size = New System.Drawing.Size(20, 34)
        Me.CheckBoxInt2_03.TabIndex = 16
        Me.CheckBoxInt2_03.Text = "3"
        Me.CheckBoxInt2_03.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt2_03.UseVisualStyleBackColor = True
        '
        'CheckBoxInt2_11
        '
        Me.CheckBoxInt2_11.AutoSize = True
        Me.CheckBoxInt2_11.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt2_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt2_11.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt2_11.Location = New System.Drawing.Point(290, 21)
        Me.CheckBoxInt2_11.Name = "CheckBoxInt2_11"
        Me.CheckBoxInt2_11.Size = New System.Drawing.Size(28, 34)
        Me.CheckBoxInt2_11.TabIndex = 24
        Me.CheckBoxInt2_11.Text = "11"
        Me.CheckBoxInt2_11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt2_11.UseVisualStyleBackColor = True
        '
        'CheckBoxInt2_04
        '
        Me.CheckBoxInt2_04.AutoSize = True
        Me.CheckBoxInt2_04.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt2_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt2_04.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt2_04.Location = New System.Drawing.Point(96, 21)
        Me.CheckBoxInt2_04.Name = "CheckBoxInt2_04"
        Me.CheckBoxInt2_04.Size = New System.Drawing.Size(20, 34)
        Me.CheckBoxInt2_04.TabIndex = 17
        Me.CheckBoxInt2_04.Text = "4"
        Me.CheckBoxInt2_04.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt2_04.UseVisualStyleBackColor = True
        '
        'CheckBoxInt2_10
        '
        Me.CheckBoxInt2_10.AutoSize = True
        Me.CheckBoxInt2_10.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt2_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt2_10.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt2_10.Location = New System.Drawing.Point(262, 21)
        Me.CheckBoxInt2_10.Name = "CheckBoxInt2_10"
        Me.CheckBoxInt2_10.Size = New System.Drawing.Size(28, 34)
        Me.CheckBoxInt2_10.TabIndex = 23
        Me.CheckBoxInt2_10.Text = "10"
        Me.CheckBoxInt2_10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt2_10.UseVisualStyleBackColor = True
        '
        'CheckBoxInt2_05
        '
        Me.CheckBoxInt2_05.AutoSize = True
        Me.CheckBoxInt2_05.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt2_05.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt2_05.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt2_05.Location = New System.Drawing.Point(124, 21)
        Me.CheckBoxInt2_05.Name = "CheckBoxInt2_05"
        Me.CheckBoxInt2_05.Size = New System.Drawing.Size(20, 34)
        Me.CheckBoxInt2_05.TabIndex = 18
        Me.CheckBoxInt2_05.Text = "5"
        Me.CheckBoxInt2_05.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt2_05.UseVisualStyleBackColor = True
        '
        'CheckBoxInt2_09
        '
        Me.CheckBoxInt2_09.AutoSize = True
        Me.CheckBoxInt2_09.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt2_09.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt2_09.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt2_09.Location = New System.Drawing.Point(236, 21)
        Me.CheckBoxInt2_09.Name = "CheckBoxInt2_09"
        Me.CheckBoxInt2_09.Size = New System.Drawing.Size(20, 34)
        Me.CheckBoxInt2_09.TabIndex = 22
        Me.CheckBoxInt2_09.Text = "9"
        Me.CheckBoxInt2_09.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt2_09.UseVisualStyleBackColor = True
        '
        'CheckBoxInt2_06
        '
        Me.CheckBoxInt2_06.AutoSize = True
        Me.CheckBoxInt2_06.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt2_06.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt2_06.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt2_06.Location = New System.Drawing.Point(152, 21)
        Me.CheckBoxInt2_06.Name = "CheckBoxInt2_06"
        Me.CheckBoxInt2_06.Size = New System.Drawing.Size(20, 34)
        Me.CheckBoxInt2_06.TabIndex = 19
        Me.CheckBoxInt2_06.Text = "6"
        Me.CheckBoxInt2_06.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt2_06.UseVisualStyleBackColor = True
        '
        'CheckBoxInt2_08
        '
        Me.CheckBoxInt2_08.AutoSize = True
        Me.CheckBoxInt2_08.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt2_08.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt2_08.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt2_08.Location = New System.Drawing.Point(208, 21)
        Me.CheckBoxInt2_08.Name = "CheckBoxInt2_08"
        Me.CheckBoxInt2_08.Size = New System.Drawing.Size(20, 34)
        Me.CheckBoxInt2_08.TabIndex = 21
        Me.CheckBoxInt2_08.Text = "8"
        Me.CheckBoxInt2_08.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt2_08.UseVisualStyleBackColor = True
        '
        'CheckBoxInt2_07
        '
        Me.CheckBoxInt2_07.AutoSize = True
        Me.CheckBoxInt2_07.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt2_07.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt2_07.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt2_07.Location = New System.Drawing.Point(180, 21)
        Me.CheckBoxInt2_07.Name = "CheckBoxInt2_07"
        Me.CheckBoxInt2_07.Size = New System.Drawing.Size(20, 34)
        Me.CheckBoxInt2_07.TabIndex = 20
        Me.CheckBoxInt2_07.Text = "7"
        Me.CheckBoxInt2_07.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt2_07.UseVisualStyleBackColor = True
        '
        'SlavesInt1GroupBox
        '
        Me.SlavesInt1GroupBox.Controls.Add(Me.CheckBoxInt1_14)
        Me.SlavesInt1GroupBox.Controls.Add(Me.CheckBoxInt1_13)
        Me.SlavesInt1GroupBox.Controls.Add(Me.CheckBoxInt1_12)
        Me.SlavesInt1GroupBox.Controls.Add(Me.CheckBoxInt1_11)
        Me.SlavesInt1GroupBox.Controls.Add(Me.CheckBoxInt1_10)
        Me.SlavesInt1GroupBox.Controls.Add(Me.CheckBoxInt1_09)
        Me.SlavesInt1GroupBox.Controls.Add(Me.CheckBoxInt1_08)
        Me.SlavesInt1GroupBox.Controls.Add(Me.CheckBoxInt1_07)
        Me.SlavesInt1GroupBox.Controls.Add(Me.CheckBoxInt1_06)
        Me.SlavesInt1GroupBox.Controls.Add(Me.CheckBoxInt1_05)
        Me.SlavesInt1GroupBox.Controls.Add(Me.CheckBoxInt1_04)
        Me.SlavesInt1GroupBox.Controls.Add(Me.CheckBoxInt1_03)
        Me.SlavesInt1GroupBox.Controls.Add(Me.CheckBoxInt1_02)
        Me.SlavesInt1GroupBox.Controls.Add(Me.CheckBoxInt1_01)
        Me.SlavesInt1GroupBox.Location = New System.Drawing.Point(387, 241)
        Me.SlavesInt1GroupBox.Name = "SlavesInt1GroupBox"
        Me.SlavesInt1GroupBox.Size = New System.Drawing.Size(422, 73)
        Me.SlavesInt1GroupBox.TabIndex = 348
        Me.SlavesInt1GroupBox.TabStop = False
        Me.SlavesInt1GroupBox.Text = "Interface 1 uitbreidingskaarten"
        '
        'CheckBoxInt1_14
        '
        Me.CheckBoxInt1_14.AutoSize = True
        Me.CheckBoxInt1_14.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt1_14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt1_14.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt1_14.Location = New System.Drawing.Point(377, 21)
        Me.CheckBoxInt1_14.Name = "CheckBoxInt1_14"
        Me.CheckBoxInt1_14.Size = New System.Drawing.Size(28, 34)
        Me.CheckBoxInt1_14.TabIndex = 13
        Me.CheckBoxInt1_14.Text = "14"
        Me.CheckBoxInt1_14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt1_14.UseVisualStyleBackColor = True
        '
        'CheckBoxInt1_13
        '
        Me.CheckBoxInt1_13.AutoSize = True
        Me.CheckBoxInt1_13.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt1_13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt1_13.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt1_13.Location = New System.Drawing.Point(349, 21)
        Me.CheckBoxInt1_13.Name = "CheckBoxInt1_13"
        Me.CheckBoxInt1_13.Size = New System.Drawing.Size(28, 34)
        Me.CheckBoxInt1_13.TabIndex = 12
        Me.CheckBoxInt1_13.Text = "13"
        Me.CheckBoxInt1_13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt1_13.UseVisualStyleBackColor = True
        '
        'CheckBoxInt1_12
        '
        Me.CheckBoxInt1_12.AutoSize = True
        Me.CheckBoxInt1_12.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt1_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt1_12.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt1_12.Location = New System.Drawing.Point(321, 21)
        Me.CheckBoxInt1_12.Name = "CheckBoxInt1_12"
        Me.CheckBoxInt1_12.Size = New System.Drawing.Size(28, 34)
        Me.CheckBoxInt1_12.TabIndex = 11
        Me.CheckBoxInt1_12.Text = "12"
        Me.CheckBoxInt1_12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt1_12.UseVisualStyleBackColor = True
        '
        'CheckBoxInt1_11
        '
        Me.CheckBoxInt1_11.AutoSize = True
        Me.CheckBoxInt1_11.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt1_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt1_11.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt1_11.Location = New System.Drawing.Point(293, 21)
        Me.CheckBoxInt1_11.Name = "CheckBoxInt1_11"
        Me.CheckBoxInt1_11.Size = New System.Drawing.Size(28, 34)
        Me.CheckBoxInt1_11.TabIndex = 10
        Me.CheckBoxInt1_11.Text = "11"
        Me.CheckBoxInt1_11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt1_11.UseVisualStyleBackColor = True
        '
        'CheckBoxInt1_10
        '
        Me.CheckBoxInt1_10.AutoSize = True
        Me.CheckBoxInt1_10.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt1_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt1_10.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt1_10.Location = New System.Drawing.Point(265, 21)
        Me.CheckBoxInt1_10.Name = "CheckBoxInt1_10"
        Me.CheckBoxInt1_10.Size = New System.Drawing.Size(28, 34)
        Me.CheckBoxInt1_10.TabIndex = 9
        Me.CheckBoxInt1_10.Text = "10"
        Me.CheckBoxInt1_10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt1_10.UseVisualStyleBackColor = True
        '
        'CheckBoxInt1_09
        '
        Me.CheckBoxInt1_09.AutoSize = True
        Me.CheckBoxInt1_09.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt1_09.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt1_09.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt1_09.Location = New System.Drawing.Point(239, 21)
        Me.CheckBoxInt1_09.Name = "CheckBoxInt1_09"
        Me.CheckBoxInt1_09.Size = New System.Drawing.Size(20, 34)
        Me.CheckBoxInt1_09.TabIndex = 8
        Me.CheckBoxInt1_09.Text = "9"
        Me.CheckBoxInt1_09.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt1_09.UseVisualStyleBackColor = True
        '
        'CheckBoxInt1_08
        '
        Me.CheckBoxInt1_08.AutoSize = True
        Me.CheckBoxInt1_08.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt1_08.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt1_08.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt1_08.Location = New System.Drawing.Point(211, 21)
        Me.CheckBoxInt1_08.Name = "CheckBoxInt1_08"
        Me.CheckBoxInt1_08.Size = New System.Drawing.Size(20, 34)
        Me.CheckBoxInt1_08.TabIndex = 7
        Me.CheckBoxInt1_08.Text = "8"
        Me.CheckBoxInt1_08.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt1_08.UseVisualStyleBackColor = True
        '
        'CheckBoxInt1_07
        '
        Me.CheckBoxInt1_07.AutoSize = True
        Me.CheckBoxInt1_07.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt1_07.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt1_07.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt1_07.Location = New System.Drawing.Point(183, 21)
        Me.CheckBoxInt1_07.Name = "CheckBoxInt1_07"
        Me.CheckBoxInt1_07.Size = New System.Drawing.Size(20, 34)
        Me.CheckBoxInt1_07.TabIndex = 6
        Me.CheckBoxInt1_07.Text = "7"
        Me.CheckBoxInt1_07.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt1_07.UseVisualStyleBackColor = True
        '
        'CheckBoxInt1_06
        '
        Me.CheckBoxInt1_06.AutoSize = True
        Me.CheckBoxInt1_06.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt1_06.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt1_06.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt1_06.Location = New System.Drawing.Point(155, 21)
        Me.CheckBoxInt1_06.Name = "CheckBoxInt1_06"
        Me.CheckBoxInt1_06.Size = New System.Drawing.Size(20, 34)
        Me.CheckBoxInt1_06.TabIndex = 5
        Me.CheckBoxInt1_06.Text = "6"
        Me.CheckBoxInt1_06.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt1_06.UseVisualStyleBackColor = True
        '
        'CheckBoxInt1_05
        '
        Me.CheckBoxInt1_05.AutoSize = True
        Me.CheckBoxInt1_05.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt1_05.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt1_05.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt1_05.Location = New System.Drawing.Point(127, 21)
        Me.CheckBoxInt1_05.Name = "CheckBoxInt1_05"
        Me.CheckBoxInt1_05.Size = New System.Drawing.Size(20, 34)
        Me.CheckBoxInt1_05.TabIndex = 4
        Me.CheckBoxInt1_05.Text = "5"
        Me.CheckBoxInt1_05.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt1_05.UseVisualStyleBackColor = True
        '
        'CheckBoxInt1_04
        '
        Me.CheckBoxInt1_04.AutoSize = True
        Me.CheckBoxInt1_04.BackColor = System.Drawing.SystemColors.Control
        Me.CheckBoxInt1_04.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt1_04.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt1_04.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt1_04.Location = New System.Drawing.Point(99, 21)
        Me.CheckBoxInt1_04.Name = "CheckBoxInt1_04"
        Me.CheckBoxInt1_04.Size = New System.Drawing.Size(20, 34)
        Me.CheckBoxInt1_04.TabIndex = 3
        Me.CheckBoxInt1_04.Text = "4"
        Me.CheckBoxInt1_04.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt1_04.UseVisualStyleBackColor = False
        '
        'CheckBoxInt1_03
        '
        Me.CheckBoxInt1_03.AutoSize = True
        Me.CheckBoxInt1_03.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt1_03.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt1_03.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt1_03.Location = New System.Drawing.Point(71, 21)
        Me.CheckBoxInt1_03.Name = "CheckBoxInt1_03"
        Me.CheckBoxInt1_03.Size = New System.Drawing.Size(20, 34)
        Me.CheckBoxInt1_03.TabIndex = 2
        Me.CheckBoxInt1_03.Text = "3"
        Me.CheckBoxInt1_03.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt1_03.UseVisualStyleBackColor = True
        '
        'CheckBoxInt1_02
        '
        Me.CheckBoxInt1_02.AutoSize = True
        Me.CheckBoxInt1_02.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt1_02.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt1_02.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt1_02.Location = New System.Drawing.Point(43, 21)
        Me.CheckBoxInt1_02.Name = "CheckBoxInt1_02"
        Me.CheckBoxInt1_02.Size = New System.Drawing.Size(20, 34)
        Me.CheckBoxInt1_02.TabIndex = 1
        Me.CheckBoxInt1_02.Text = "2"
        Me.CheckBoxInt1_02.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt1_02.UseVisualStyleBackColor = True
        '
        'CheckBoxInt1_01
        '
        Me.CheckBoxInt1_01.AutoSize = True
        Me.CheckBoxInt1_01.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CheckBoxInt1_01.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxInt1_01.ForeColor = System.Drawing.Color.Red
        Me.CheckBoxInt1_01.Location = New System.Drawing.Point(15, 21)
        Me.CheckBoxInt1_01.Name = "CheckBoxInt1_01"
        Me.CheckBoxInt1_01.Size = New System.Drawing.Size(20, 34)
        Me.CheckBoxInt1_01.TabIndex = 0
        Me.CheckBoxInt1_01.Text = "1"
        Me.CheckBoxInt1_01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CheckBoxInt1_01.UseVisualStyleBackColor = True
        '
        'NTPListBox
        '
        Me.NTPListBox.FormattingEnabled = True
        Me.NTPListBox.ItemHeight = 16
        Me.NTPListBox.Location = New System.Drawing.Point(850, 421)
        Me.NTPListBox.Name = "NTPListBox"
        Me.NTPListBox.Size = New System.Drawing.Size(368, 196)
        Me.NTPListBox.TabIndex = 347
        '
        'Label32
        '
        Me.Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label32.AutoSize = True
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(13, 469)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(74, 16)
        Me.Label32.TabIndex = 346
        Me.Label32.Text = "Gebruikers"
        '
        'UserGrid
        '
        Me.UserGrid.AllowUserToAddRows = False
        Me.UserGrid.AllowUserToDeleteRows = False
        Me.UserGrid.AllowUserToResizeColumns = False
        Me.UserGrid.AllowUserToResizeRows = False
        Me.UserGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.UserGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.UserGrid.ColumnHeadersHeight = 24
        Me.UserGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.UserGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.UserActive, Me.FullName, Me.Password})
        Me.UserGrid.EnableHeadersVisualStyles = False
        Me.UserGrid.Location = New System.Drawing.Point(15, 488)
        Me.UserGrid.MultiSelect = False
        Me.UserGrid.Name = "UserGrid"
        Me.UserGrid.RowHeadersVisible = False
        DataGridViewCellStyle47.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle47.SelectionForeColor = System.Drawing.Color.Black
        Me.UserGrid.RowsDefaultCellStyle = DataGridViewCellStyle47
        Me.UserGrid.Size = New System.Drawing.Size(349, 136)
        Me.UserGrid.TabIndex = 345
        '
        'UserActive
        '
        Me.UserActive.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.UserActive.HeaderText = "Actief"
        Me.UserActive.Name = "UserActive"
        Me.UserActive.Width = 47
        '
        'FullName
        '
        Me.FullName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FullName.HeaderText = "Naam"
        Me.FullName.Name = "FullName"
        '
        'Password
        '
        Me.Password.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle33.Font = New System.Drawing.Font("Wingdings 2", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Password.DefaultCellStyle = DataGridViewCellStyle33
        Me.Password.HeaderText = "Wachtwoord"
        Me.Password.MaxInputLength = 30
        Me.Password.Name = "Password"
        Me.Password.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Password.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Password.Width = 89
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(847, 129)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(85, 16)
        Me.Label12.TabIndex = 343
        Me.Label12.Text = "Com poorten"
        '
        'LTTableGrid
        '
        Me.LTTableGrid.AllowUserToAddRows = False
        Me.LTTableGrid.AllowUserToDeleteRows = False
        Me.LTTableGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle59.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle59.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle59.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle59.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle59.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle59.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle59.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.LTTableGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle59
        Me.LTTableGrid.ColumnHeadersHeight = 21
        Me.LTTableGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.LTTableGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LTTableNr, Me.LTTableActive, Me.LTTableDiscryption})
        Me.LTTableGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.LTTableGrid.EnableHeadersVisualStyles = False
        Me.LTTableGrid.Location = New System.Drawing.Point(850, 225)
        Me.LTTableGrid.Name = "LTTableGrid"
        Me.LTTableGrid.RowHeadersVisible = False
        Me.LTTableGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle60.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle60.SelectionForeColor = System.Drawing.Color.Black
        Me.LTTableGrid.RowsDefaultCellStyle = DataGridViewCellStyle60
        Me.LTTableGrid.RowTemplate.Height = 19
        Me.LTTableGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LTTableGrid.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.LTTableGrid.Size = New System.Drawing.Size(368, 175)
        Me.LTTableGrid.TabIndex = 341
        '
        'LTTableNr
        '
        Me.LTTableNr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.LTTableNr.DefaultCellStyle = DataGridViewCellStyle61
        Me.LTTableNr.HeaderText = "LT Nr."
        Me.LTTableNr.Name = "LTTableNr"
        Me.LTTableNr.ReadOnly = True
        Me.LTTableNr.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LTTableNr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LTTableNr.Width = 50
        '
        'LTTableActive
        '
        Me.LTTableActive.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.LTTableActive.HeaderText = "Actief"
        Me.LTTableActive.Name = "LTTableActive"
        Me.LTTableActive.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.LTTableActive.Width = 47
        '
        'LTTableDiscryption
        '
        Me.LTTableDiscryption.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.LTTableDiscryption.HeaderText = "Omschrijving"
        Me.LTTableDiscryption.Name = "LTTableDiscryption"
        Me.LTTableDiscryption.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Label29
        '
        Me.Label29.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label29.AutoSize = True
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(847, 210)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(161, 16)
        Me.Label29.TabIndex = 342
        Me.Label29.Text = "Lestijdgroep omschrijving"
        '
        'RS232Grid
        '
        Me.RS232Grid.AllowUserToAddRows = False
        Me.RS232Grid.AllowUserToDeleteRows = False
        Me.RS232Grid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle35.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle35.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle35.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle35.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle35.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RS232Grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle35
        Me.RS232Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.RS232Grid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RS232Active, Me.RS232Discryption, Me.RSPort})
        Me.RS232Grid.EnableHeadersVisualStyles = False
        Me.RS232Grid.Location = New System.Drawing.Point(850, 145)
        Me.RS232Grid.Name = "RS232Grid"
        Me.RS232Grid.RowHeadersVisible = False
        Me.RS232Grid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle36.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle36.SelectionForeColor = System.Drawing.Color.Black
        Me.RS232Grid.RowsDefaultCellStyle = DataGridViewCellStyle36
        Me.RS232Grid.RowTemplate.Height = 19
        Me.RS232Grid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.RS232Grid.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.RS232Grid.Size = New System.Drawing.Size(368, 63)
        Me.RS232Grid.TabIndex = 340
        '
        'RS232Active
        '
        Me.RS232Active.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.RS232Active.HeaderText = "Actief"
        Me.RS232Active.Name = "RS232Active"
        Me.RS232Active.Width = 47
        '
        'RS232Discryption
        '
        Me.RS232Discryption.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.RS232Discryption.HeaderText = "Omschrijving"
        Me.RS232Discryption.Name = "RS232Discryption"
        Me.RS232Discryption.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'RSPort
        '
        Me.RSPort.DropDownWidth = 350
        Me.RSPort.HeaderText = "Com"
        Me.RSPort.Name = "RSPort"
        Me.RSPort.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.RSPort.Width = 75
        '
        'GroepOmschrijving
        '
        Me.GroepOmschrijving.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroepOmschrijving.Controls.Add(Me.GrpDescrpGrid)
        Me.GroepOmschrijving.Location = New System.Drawing.Point(3, 132)
        Me.GroepOmschrijving.Name = "GroepOmschrijving"
        Me.GroepOmschrijving.Size = New System.Drawing.Size(372, 329)
        Me.GroepOmschrijving.TabIndex = 339
        Me.GroepOmschrijving.TabStop = False
        Me.GroepOmschrijving.Text = "Groepsomschrijving"
        '
        'GrpDescrpGrid
        '
        Me.GrpDescrpGrid.AllowUserToAddRows = False
        Me.GrpDescrpGrid.AllowUserToDeleteRows = False
        Me.GrpDescrpGrid.AllowUserToResizeColumns = False
        Me.GrpDescrpGrid.AllowUserToResizeRows = False
        Me.GrpDescrpGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle37.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle37.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle37.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle37.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle37.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GrpDescrpGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle37
        Me.GrpDescrpGrid.ColumnHeadersHeight = 21
        Me.GrpDescrpGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GrpDescrpGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GrNrs, Me.GrpDescr, Me.GroupRadio, Me.GroupSelected})
        Me.GrpDescrpGrid.EnableHeadersVisualStyles = False
        Me.GrpDescrpGrid.Location = New System.Drawing.Point(11, 22)
        Me.GrpDescrpGrid.MultiSelect = False
        Me.GrpDescrpGrid.Name = "GrpDescrpGrid"
        Me.GrpDescrpGrid.RowHeadersVisible = False
        DataGridViewCellStyle38.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle38.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle38.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle38.SelectionForeColor = System.Drawing.Color.Black
        Me.GrpDescrpGrid.RowsDefaultCellStyle = DataGridViewCellStyle38
        Me.GrpDescrpGrid.RowTemplate.Height = 18
        Me.GrpDescrpGrid.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.GrpDescrpGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GrpDescrpGrid.Size = New System.Drawing.Size(350, 293)
        Me.GrpDescrpGrid.StandardTab = True
        Me.GrpDescrpGrid.TabIndex = 0
        '
        'GrNrs
        '
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle39.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle39.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle39.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle39.SelectionForeColor = System.Drawing.Color.Black
        Me.GrNrs.DefaultCellStyle = DataGridViewCellStyle39
        Me.GrNrs.HeaderText = "Nrs"
        Me.GrNrs.Name = "GrNrs"
        Me.GrNrs.ReadOnly = True
        Me.GrNrs.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrNrs.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.GrNrs.Width = 30
        '
        'GrpDescr
        '
        Me.GrpDescr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle40.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle40.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle40.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle40.SelectionForeColor = System.Drawing.Color.Black
        Me.GrpDescr.DefaultCellStyle = DataGridViewCellStyle40
        Me.GrpDescr.HeaderText = "Omschrijving"
        Me.GrpDescr.Name = "GrpDescr"
        Me.GrpDescr.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GrpDescr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupRadio
        '
        Me.GroupRadio.HeaderText = "Music"
        Me.GroupRadio.Name = "GroupRadio"
        Me.GroupRadio.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GroupRadio.Visible = False
        '
        'GroupSelected
        '
        Me.GroupSelected.HeaderText = "Selected"
        Me.GroupSelected.Name = "GroupSelected"
        Me.GroupSelected.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GroupSelected.Visible = False
        '
        'Systemlimits
        '
        Me.Systemlimits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Systemlimits.Controls.Add(Me.MaxLT)
        Me.Systemlimits.Controls.Add(Me.MaxGrp)
        Me.Systemlimits.Controls.Add(Me.MaxAB)
        Me.Systemlimits.Controls.Add(Me.Label24)
        Me.Systemlimits.Controls.Add(Me.Label25)
        Me.Systemlimits.Controls.Add(Me.Label31)
        Me.Systemlimits.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Systemlimits.Location = New System.Drawing.Point(637, 519)
        Me.Systemlimits.Name = "Systemlimits"
        Me.Systemlimits.Size = New System.Drawing.Size(184, 110)
        Me.Systemlimits.TabIndex = 338
        Me.Systemlimits.TabStop = False
        Me.Systemlimits.Text = "Systeemlimieten"
        '
        'MaxLT
        '
        Me.MaxLT.FormattingEnabled = True
        Me.MaxLT.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8"})
        Me.MaxLT.Location = New System.Drawing.Point(117, 79)
        Me.MaxLT.Name = "MaxLT"
        Me.MaxLT.Size = New System.Drawing.Size(52, 24)
        Me.MaxLT.TabIndex = 4
        Me.MaxLT.Text = "8"
        '
        'MaxGrp
        '
        Me.MaxGrp.FormattingEnabled = True
        Me.MaxGrp.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.MaxGrp.Location = New System.Drawing.Point(117, 48)
        Me.MaxGrp.Name = "MaxGrp"
        Me.MaxGrp.Size = New System.Drawing.Size(52, 24)
        Me.MaxGrp.TabIndex = 2
        Me.MaxGrp.Text = "15"
        '
        'MaxAB
        '
        Me.MaxAB.BackColor = System.Drawing.SystemColors.Window
        Me.MaxAB.FormattingEnabled = True
        Me.MaxAB.Items.AddRange(New Object() {"8", "16", "24", "32", "40", "48", "56", "64", "72", "80", "88", "96", "104", "112", "120", "128", "136", "144", "152", "160", "168", "176", "184", "192", "200", "208", "216", "224", "232", "240"})
        Me.MaxAB.Location = New System.Drawing.Point(117, 17)
        Me.MaxAB.Name = "MaxAB"
        Me.MaxAB.Size = New System.Drawing.Size(52, 24)
        Me.MaxAB.TabIndex = 0
        Me.MaxAB.Text = "240"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(13, 83)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(104, 16)
        Me.Label24.TabIndex = 5
        Me.Label24.Text = "Lestijdgroepen :"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(17, 52)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(102, 16)
        Me.Label25.TabIndex = 3
        Me.Label25.Text = "Groepsroepen :"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(57, 20)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(62, 16)
        Me.Label31.TabIndex = 1
        Me.Label31.Text = "Lokalen :"
        '
        'AutoDisconTime
        '
        Me.AutoDisconTime.Enabled = False
        Me.AutoDisconTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoDisconTime.Location = New System.Drawing.Point(635, 215)
        Me.AutoDisconTime.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.AutoDisconTime.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.AutoDisconTime.Name = "AutoDisconTime"
        Me.AutoDisconTime.Size = New System.Drawing.Size(56, 20)
        Me.AutoDisconTime.TabIndex = 334
        Me.AutoDisconTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.AutoDisconTime.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'AutoDisconCheck
        '
        Me.AutoDisconCheck.AutoSize = True
        Me.AutoDisconCheck.BackColor = System.Drawing.SystemColors.Control
        Me.AutoDisconCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoDisconCheck.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AutoDisconCheck.Location = New System.Drawing.Point(406, 214)
        Me.AutoDisconCheck.Name = "AutoDisconCheck"
        Me.AutoDisconCheck.Size = New System.Drawing.Size(321, 20)
        Me.AutoDisconCheck.TabIndex = 333
        Me.AutoDisconCheck.Text = "Omroep automatisch verbreken na                     sec."
        Me.AutoDisconCheck.UseVisualStyleBackColor = True
        '
        'LTGroupsSwitch
        '
        Me.LTGroupsSwitch.AutoSize = True
        Me.LTGroupsSwitch.Checked = True
        Me.LTGroupsSwitch.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LTGroupsSwitch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LTGroupsSwitch.Location = New System.Drawing.Point(406, 154)
        Me.LTGroupsSwitch.Name = "LTGroupsSwitch"
        Me.LTGroupsSwitch.Size = New System.Drawing.Size(385, 20)
        Me.LTGroupsSwitch.TabIndex = 328
        Me.LTGroupsSwitch.Text = "Lestijdgroepen in-/uitschakelen vanaf hoofdscherm toestaan"
        Me.LTGroupsSwitch.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.SyncPicture)
        Me.GroupBox1.Controls.Add(Me.LastSync)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.TimeserverTxt)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.TimeserverActive)
        Me.GroupBox1.Location = New System.Drawing.Point(543, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(365, 101)
        Me.GroupBox1.TabIndex = 327
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Internet timeserver"
        '
        'SyncPicture
        '
        Me.SyncPicture.Image = CType(resources.GetObject("SyncPicture.Image"), System.Drawing.Image)
        Me.SyncPicture.Location = New System.Drawing.Point(326, 42)
        Me.SyncPicture.Name = "SyncPicture"
        Me.SyncPicture.Size = New System.Drawing.Size(22, 22)
        Me.SyncPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.SyncPicture.TabIndex = 84
        Me.SyncPicture.TabStop = False
        '
        'LastSync
        '
        Me.LastSync.AutoSize = True
        Me.LastSync.ForeColor = System.Drawing.Color.Green
        Me.LastSync.Location = New System.Drawing.Point(165, 71)
        Me.LastSync.Name = "LastSync"
        Me.LastSync.Size = New System.Drawing.Size(31, 16)
        Me.LastSync.TabIndex = 84
        Me.LastSync.Text = "N/A"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(10, 71)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(150, 16)
        Me.Label11.TabIndex = 83
        Me.Label11.Text = "NTP gesynchroniseerd:"
        '
        'TimeserverTxt
        '
        Me.TimeserverTxt.Location = New System.Drawing.Point(94, 43)
        Me.TimeserverTxt.MaxLength = 40
        Me.TimeserverTxt.Name = "TimeserverTxt"
        Me.TimeserverTxt.Size = New System.Drawing.Size(229, 22)
        Me.TimeserverTxt.TabIndex = 80
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(9, 46)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 16)
        Me.Label9.TabIndex = 81
        Me.Label9.Text = "NTP server:"
        '
        'TimeserverActive
        '
        Me.TimeserverActive.AutoSize = True
        Me.TimeserverActive.Location = New System.Drawing.Point(11, 18)
        Me.TimeserverActive.Name = "TimeserverActive"
        Me.TimeserverActive.Size = New System.Drawing.Size(60, 20)
        Me.TimeserverActive.TabIndex = 82
        Me.TimeserverActive.Text = "Actief"
        Me.TimeserverActive.UseVisualStyleBackColor = True
        '
        'ClientGrid
        '
        Me.ClientGrid.AllowUserToAddRows = False
        Me.ClientGrid.AllowUserToDeleteRows = False
        Me.ClientGrid.AllowUserToResizeColumns = False
        Me.ClientGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ClientGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.ClientGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ClientGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CLActive, Me.CLDescription, Me.CLIPAdres, Me.CLDataPort, Me.Audioport})
        Me.ClientGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.ClientGrid.EnableHeadersVisualStyles = False
        Me.ClientGrid.Location = New System.Drawing.Point(15, 25)
        Me.ClientGrid.Name = "ClientGrid"
        Me.ClientGrid.RowHeadersVisible = False
        Me.ClientGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        Me.ClientGrid.RowsDefaultCellStyle = DataGridViewCellStyle7
        Me.ClientGrid.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ClientGrid.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.ClientGrid.RowTemplate.Height = 19
        Me.ClientGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ClientGrid.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.ClientGrid.Size = New System.Drawing.Size(515, 101)
        Me.ClientGrid.TabIndex = 319
        '
        'CLActive
        '
        Me.CLActive.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.CLActive.HeaderText = "Actief"
        Me.CLActive.Name = "CLActive"
        Me.CLActive.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CLActive.Width = 47
        '
        'CLDescription
        '
        Me.CLDescription.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.CLDescription.HeaderText = "Omschrijving"
        Me.CLDescription.Name = "CLDescription"
        Me.CLDescription.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CLDescription.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CLIPAdres
        '
        Me.CLIPAdres.HeaderText = "IP adres"
        Me.CLIPAdres.Name = "CLIPAdres"
        Me.CLIPAdres.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CLIPAdres.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CLDataPort
        '
        Me.CLDataPort.HeaderText = "Data poort"
        Me.CLDataPort.Name = "CLDataPort"
        Me.CLDataPort.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.CLDataPort.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.CLDataPort.Width = 67
        '
        'Audioport
        '
        Me.Audioport.HeaderText = "Audio poort"
        Me.Audioport.Name = "Audioport"
        Me.Audioport.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Audioport.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Audioport.Visible = False
        Me.Audioport.Width = 67
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(2, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 325
        Me.Label2.Text = "Client computer"
        '
        'MuteLT
        '
        Me.MuteLT.AutoSize = True
        Me.MuteLT.Checked = True
        Me.MuteLT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MuteLT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MuteLT.Location = New System.Drawing.Point(406, 174)
        Me.MuteLT.Name = "MuteLT"
        Me.MuteLT.Size = New System.Drawing.Size(190, 20)
        Me.MuteLT.TabIndex = 323
        Me.MuteLT.Text = "Client lestijd tonen dempen."
        Me.MuteLT.UseVisualStyleBackColor = True
        '
        'ResetMusic
        '
        Me.ResetMusic.AutoSize = True
        Me.ResetMusic.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResetMusic.Location = New System.Drawing.Point(406, 194)
        Me.ResetMusic.Name = "ResetMusic"
        Me.ResetMusic.Size = New System.Drawing.Size(362, 20)
        Me.ResetMusic.TabIndex = 321
        Me.ResetMusic.Text = "Muziek status herstellen na alarm of calamiteiten omroep"
        Me.ResetMusic.UseVisualStyleBackColor = True
        '
        'LokalenTab
        '
        Me.LokalenTab.BackColor = System.Drawing.SystemColors.Control
        Me.LokalenTab.Controls.Add(Me.LokalenGrid)
        Me.LokalenTab.Location = New System.Drawing.Point(4, 25)
        Me.LokalenTab.Name = "LokalenTab"
        Me.LokalenTab.Padding = New System.Windows.Forms.Padding(3)
        Me.LokalenTab.Size = New System.Drawing.Size(1240, 639)
        Me.LokalenTab.TabIndex = 0
        Me.LokalenTab.Text = "Lokalen"
        '
        'LokalenGrid
        '
        Me.LokalenGrid.AllowUserToAddRows = False
        Me.LokalenGrid.AllowUserToDeleteRows = False
        Me.LokalenGrid.AllowUserToResizeRows = False
        Me.LokalenGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.LokalenGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.LokalenGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.LokalenGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NrCol, Me.BlockCol, Me.GroupRadioCol, Me.SelectCol, Me.SelectGroupCol, Me.LokActive, Me.DescriptionCol})
        Me.LokalenGrid.ContextMenuStrip = Me.RMLokalen
        Me.LokalenGrid.EnableHeadersVisualStyles = False
        Me.LokalenGrid.Location = New System.Drawing.Point(-4, 4)
        Me.LokalenGrid.MultiSelect = False
        Me.LokalenGrid.Name = "LokalenGrid"
        Me.LokalenGrid.RowHeadersVisible = False
        Me.LokalenGrid.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LokalenGrid.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.LokalenGrid.Size = New System.Drawing.Size(1231, 629)
        Me.LokalenGrid.TabIndex = 0
        '
        'NrCol
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.NrCol.DefaultCellStyle = DataGridViewCellStyle18
        Me.NrCol.Frozen = True
        Me.NrCol.HeaderText = "     #"
        Me.NrCol.MaxInputLength = 5
        Me.NrCol.Name = "NrCol"
        Me.NrCol.ReadOnly = True
        Me.NrCol.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.NrCol.Width = 55
        '
        'BlockCol
        '
        Me.BlockCol.Frozen = True
        Me.BlockCol.HeaderText = "BlockCol"
        Me.BlockCol.Name = "BlockCol"
        Me.BlockCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BlockCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.BlockCol.Visible = False
        '
        'GroupRadioCol
        '
        Me.GroupRadioCol.Frozen = True
        Me.GroupRadioCol.HeaderText = "RadioGroupCol"
        Me.GroupRadioCol.Name = "GroupRadioCol"
        Me.GroupRadioCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.GroupRadioCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.GroupRadioCol.Visible = False
        '
        'SelectCol
        '
        Me.SelectCol.Frozen = True
        Me.SelectCol.HeaderText = "SelectCol"
        Me.SelectCol.Name = "SelectCol"
        Me.SelectCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SelectCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.SelectCol.Visible = False
        '
        'SelectGroupCol
        '
        Me.SelectGroupCol.Frozen = True
        Me.SelectGroupCol.HeaderText = "SelectGroupCol"
        Me.SelectGroupCol.Name = "SelectGroupCol"
        Me.SelectGroupCol.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SelectGroupCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.SelectGroupCol.Visible = False
        '
        'LokActive
        '
        Me.LokActive.Frozen = True
        Me.LokActive.HeaderText = "Actief"
        Me.LokActive.Name = "LokActive"
        Me.LokActive.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LokActive.Width = 47
        '
        'DescriptionCol
        '
        Me.DescriptionCol.Frozen = True
        Me.DescriptionCol.HeaderText = "Omschrijving"
        Me.DescriptionCol.Name = "DescriptionCol"
        Me.DescriptionCol.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DescriptionCol.Width = 188
        '
        'RMLokalen
        '
        Me.RMLokalen.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelecteerKolomToolStripMenuItem, Me.DeselecteerKolomToolStripMenuItem})
        Me.RMLokalen.Name = "RMLokalen"
        Me.RMLokalen.Size = New System.Drawing.Size(173, 48)
        '
        'SelecteerKolomToolStripMenuItem
        '
        Me.SelecteerKolomToolStripMenuItem.Name = "SelecteerKolomToolStripMenuItem"
        Me.SelecteerKolomToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.SelecteerKolomToolStripMenuItem.Text = "Selecteer Kolom"
        '
        'DeselecteerKolomToolStripMenuItem
        '
        Me.DeselecteerKolomToolStripMenuItem.Name = "DeselecteerKolomToolStripMenuItem"
        Me.DeselecteerKolomToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.DeselecteerKolomToolStripMenuItem.Text = "Deselecteer Kolom"
        '
        'LestijdTab
        '
        Me.LestijdTab.BackColor = System.Drawing.SystemColors.Control
        Me.LestijdTab.Controls.Add(Me.Label35)
        Me.LestijdTab.Controls.Add(Me.LRGrp8)
        Me.LestijdTab.Controls.Add(Me.LRGrp7)
        Me.LestijdTab.Controls.Add(Me.GroupBox7)
        Me.LestijdTab.Controls.Add(Me.LRGrp2)
        Me.LestijdTab.Controls.Add(Me.LRGrp6)
        Me.LestijdTab.Controls.Add(Me.LRGrp5)
        Me.LestijdTab.Controls.Add(Me.LRGrp4)
        Me.LestijdTab.Controls.Add(Me.LRGrp3)
        Me.LestijdTab.Controls.Add(Me.LRGrp1)
        Me.LestijdTab.Controls.Add(Me.Tijdpakker)
        Me.LestijdTab.Controls.Add(Me.LestijdGrid)
        Me.LestijdTab.Location = New System.Drawing.Point(4, 25)
        Me.LestijdTab.Name = "LestijdTab"
        Me.LestijdTab.Size = New System.Drawing.Size(1240, 639)
        Me.LestijdTab.TabIndex = 5
        Me.LestijdTab.Text = "Lestijden"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(12, 8)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(46, 16)
        Me.Label35.TabIndex = 223
        Me.Label35.Text = "Groep"
        '
        'LRGrp8
        '
        Me.LRGrp8.AutoSize = True
        Me.LRGrp8.ContextMenuStrip = Me.RMGrpCopy
        Me.LRGrp8.Location = New System.Drawing.Point(473, 7)
        Me.LRGrp8.Name = "LRGrp8"
        Me.LRGrp8.Size = New System.Drawing.Size(33, 20)
        Me.LRGrp8.TabIndex = 222
        Me.LRGrp8.Text = "8"
        Me.LRGrp8.UseVisualStyleBackColor = True
        '
        'LRGrp7
        '
        Me.LRGrp7.AutoSize = True
        Me.LRGrp7.ContextMenuStrip = Me.RMGrpCopy
        Me.LRGrp7.Location = New System.Drawing.Point(414, 7)
        Me.LRGrp7.Name = "LRGrp7"
        Me.LRGrp7.Size = New System.Drawing.Size(33, 20)
        Me.LRGrp7.TabIndex = 221
        Me.LRGrp7.Text = "7"
        Me.LRGrp7.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.OtherSoundsGrid)
        Me.GroupBox7.Controls.Add(Me.Label14)
        Me.GroupBox7.Controls.Add(Me.Label23)
        Me.GroupBox7.Controls.Add(Me.SoundsGrid)
        Me.GroupBox7.Controls.Add(Me.LTDescr8)
        Me.GroupBox7.Controls.Add(Me.Label38)
        Me.GroupBox7.Controls.Add(Me.LTDescr7)
        Me.GroupBox7.Controls.Add(Me.Label36)
        Me.GroupBox7.Controls.Add(Me.LTDescr1)
        Me.GroupBox7.Controls.Add(Me.LTDescr6)
        Me.GroupBox7.Controls.Add(Me.LTDescr5)
        Me.GroupBox7.Controls.Add(Me.LTDescr4)
        Me.GroupBox7.Controls.Add(Me.LTDescr3)
        Me.GroupBox7.Controls.Add(Me.LTDescr2)
        Me.GroupBox7.Controls.Add(Me.Label7)
        Me.GroupBox7.Controls.Add(Me.Label4)
        Me.GroupBox7.Controls.Add(Me.Label6)
        Me.GroupBox7.Controls.Add(Me.Label19)
        Me.GroupBox7.Controls.Add(Me.Label22)
        Me.GroupBox7.Location = New System.Drawing.Point(559, 8)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(712, 627)
        Me.GroupBox7.TabIndex = 220
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Lestijd groepen configuratie"
        '
        'OtherSoundsGrid
        '
        Me.OtherSoundsGrid.AllowUserToAddRows = False
        Me.OtherSoundsGrid.AllowUserToDeleteRows = False
        Me.OtherSoundsGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle42.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle42.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle42.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle42.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle42.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.OtherSoundsGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle42
        Me.OtherSoundsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.OtherSoundsGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.OtherSounddescription, Me.OtherSoundCombo, Me.OtherSoundDir, Me.OtherSoundPlay, Me.OtherSoundFolder, Me.OtherSoundVolume})
        Me.OtherSoundsGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.OtherSoundsGrid.EnableHeadersVisualStyles = False
        Me.OtherSoundsGrid.Location = New System.Drawing.Point(12, 435)
        Me.OtherSoundsGrid.Name = "OtherSoundsGrid"
        Me.OtherSoundsGrid.RowHeadersVisible = False
        Me.OtherSoundsGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.OtherSoundsGrid.RowTemplate.Height = 20
        Me.OtherSoundsGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.OtherSoundsGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.OtherSoundsGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.OtherSoundsGrid.Size = New System.Drawing.Size(666, 186)
        Me.OtherSoundsGrid.TabIndex = 348
        '
        'OtherSounddescription
        '
        Me.OtherSounddescription.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle43.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle43.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle43.SelectionBackColor = System.Drawing.Color.DodgerBlue
        DataGridViewCellStyle43.SelectionForeColor = System.Drawing.Color.White
        Me.OtherSounddescription.DefaultCellStyle = DataGridViewCellStyle43
        Me.OtherSounddescription.HeaderText = "Omschrijving"
        Me.OtherSounddescription.Name = "OtherSoundDescription"
        Me.OtherSounddescription.ReadOnly = True
        Me.OtherSounddescription.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.OtherSounddescription.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'OtherSoundCombo
        '
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle34.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle34.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle34.SelectionForeColor = System.Drawing.Color.Black
        Me.OtherSoundCombo.DefaultCellStyle = DataGridViewCellStyle34
        Me.OtherSoundCombo.HeaderText = "Geluid"
        Me.OtherSoundCombo.Name = "OtherSoundCombo"
        Me.OtherSoundCombo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.OtherSoundCombo.Width = 85
        '
        'OtherSoundDir
        '
        Me.OtherSoundDir.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle41.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle41.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle41.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle41.SelectionForeColor = System.Drawing.Color.Black
        Me.OtherSoundDir.DefaultCellStyle = DataGridViewCellStyle41
        Me.OtherSoundDir.HeaderText = "Directory"
        Me.OtherSoundDir.Name = "OtherSoundDir"
        Me.OtherSoundDir.ReadOnly = True
        Me.OtherSoundDir.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.OtherSoundDir.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.OtherSoundDir.Visible = False
        '
        'OtherSoundPlay
        '
        Me.OtherSoundPlay.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle45.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle45.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle45.NullValue = Nothing
        DataGridViewCellStyle45.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle45.SelectionForeColor = System.Drawing.Color.Black
        Me.OtherSoundPlay.DefaultCellStyle = DataGridViewCellStyle45
        Me.OtherSoundPlay.HeaderText = "Play"
        Me.OtherSoundPlay.Image = Global.SHP8_Plus_Server.My.Resources.Resources.Loudspreker
        Me.OtherSoundPlay.Name = "OtherSoundPlay"
        Me.OtherSoundPlay.ReadOnly = True
        Me.OtherSoundPlay.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.OtherSoundPlay.Width = 41
        '
        'OtherSoundFolder
        '
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle44.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle44.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle44.NullValue = Nothing
        DataGridViewCellStyle44.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle44.SelectionForeColor = System.Drawing.Color.Black
        Me.OtherSoundFolder.DefaultCellStyle = DataGridViewCellStyle44
        Me.OtherSoundFolder.HeaderText = "Dir"
        Me.OtherSoundFolder.Name = "OtherSoundFolder"
        Me.OtherSoundFolder.ReadOnly = True
        Me.OtherSoundFolder.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.OtherSoundFolder.Visible = False
        Me.OtherSoundFolder.Width = 33
        '
        'OtherSoundVolume
        '
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle46.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle46.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle46.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle46.SelectionForeColor = System.Drawing.Color.Black
        Me.OtherSoundVolume.DefaultCellStyle = DataGridViewCellStyle46
        Me.OtherSoundVolume.HeaderText = "Volume"
        Me.OtherSoundVolume.Name = "OtherSoundVolume"
        Me.OtherSoundVolume.ReadOnly = True
        Me.OtherSoundVolume.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.OtherSoundVolume.Width = 200
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 417)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(127, 16)
        Me.Label14.TabIndex = 349
        Me.Label14.Text = "Geluiden Algemeen"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(9, 34)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(56, 16)
        Me.Label23.TabIndex = 226
        Me.Label23.Text = "Groep 1"
        '
        'SoundsGrid
        '
        Me.SoundsGrid.AllowUserToAddRows = False
        Me.SoundsGrid.AllowUserToDeleteRows = False
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SoundsGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.SoundsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.SoundsGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LTGrpNmb, Me.SoundDescryption, Me.SoundsCombo, Me.SoundDirectory, Me.PrePlay, Me.ChangeDirectory, Me.RS232Volume})
        Me.SoundsGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.SoundsGrid.EnableHeadersVisualStyles = False
        Me.SoundsGrid.Location = New System.Drawing.Point(12, 219)
        Me.SoundsGrid.Name = "SoundsGrid"
        Me.SoundsGrid.RowHeadersVisible = False
        Me.SoundsGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.SoundsGrid.RowTemplate.Height = 20
        Me.SoundsGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SoundsGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SoundsGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.SoundsGrid.Size = New System.Drawing.Size(666, 186)
        Me.SoundsGrid.TabIndex = 252
        '
        'LTGrpNmb
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.LTGrpNmb.DefaultCellStyle = DataGridViewCellStyle2
        Me.LTGrpNmb.HeaderText = "#"
        Me.LTGrpNmb.Name = "LTGrpNmb"
        Me.LTGrpNmb.Width = 25
        '
        'SoundDescryption
        '
        Me.SoundDescryption.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle22.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.Color.DodgerBlue
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.Color.White
        Me.SoundDescryption.DefaultCellStyle = DataGridViewCellStyle22
        Me.SoundDescryption.HeaderText = "Omschrijving"
        Me.SoundDescryption.Name = "SoundDescryption"
        Me.SoundDescryption.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SoundDescryption.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'SoundsCombo
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.SoundsCombo.DefaultCellStyle = DataGridViewCellStyle3
        Me.SoundsCombo.HeaderText = "LT Geluid"
        Me.SoundsCombo.Name = "SoundsCombo"
        Me.SoundsCombo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SoundsCombo.Width = 85
        '
        'SoundDirectory
        '
        Me.SoundDirectory.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        Me.SoundDirectory.DefaultCellStyle = DataGridViewCellStyle4
        Me.SoundDirectory.HeaderText = "Directory"
        Me.SoundDirectory.Name = "SoundDirectory"
        Me.SoundDirectory.ReadOnly = True
        Me.SoundDirectory.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SoundDirectory.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SoundDirectory.Visible = False
        '
        'PrePlay
        '
        Me.PrePlay.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.NullValue = Nothing
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        Me.PrePlay.DefaultCellStyle = DataGridViewCellStyle6
        Me.PrePlay.HeaderText = "Play"
        Me.PrePlay.Image = Global.SHP8_Plus_Server.My.Resources.Resources.Loudspreker
        Me.PrePlay.Name = "PrePlay"
        Me.PrePlay.ReadOnly = True
        Me.PrePlay.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PrePlay.Width = 41
        '
        'ChangeDirectory
        '
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle26.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle26.NullValue = Nothing
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.Color.Black
        Me.ChangeDirectory.DefaultCellStyle = DataGridViewCellStyle26
        Me.ChangeDirectory.HeaderText = "Dir"
        Me.ChangeDirectory.Name = "ChangeDirectory"
        Me.ChangeDirectory.ReadOnly = True
        Me.ChangeDirectory.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ChangeDirectory.Visible = False
        Me.ChangeDirectory.Width = 33
        '
        'RS232Volume
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.Black
        Me.RS232Volume.DefaultCellStyle = DataGridViewCellStyle9
        Me.RS232Volume.HeaderText = "Volume"
        Me.RS232Volume.Name = "RS232Volume"
        Me.RS232Volume.ReadOnly = True
        Me.RS232Volume.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.RS232Volume.Width = 200
        '
        'LTDescr8
        '
        Me.LTDescr8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LTDescr8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LTDescr8.Location = New System.Drawing.Point(430, 160)
        Me.LTDescr8.Multiline = True
        Me.LTDescr8.Name = "LTDescr8"
        Me.LTDescr8.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.LTDescr8.Size = New System.Drawing.Size(244, 33)
        Me.LTDescr8.TabIndex = 248
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(369, 167)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(56, 16)
        Me.Label38.TabIndex = 249
        Me.Label38.Text = "Groep 8"
        '
        'LTDescr7
        '
        Me.LTDescr7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LTDescr7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LTDescr7.Location = New System.Drawing.Point(430, 115)
        Me.LTDescr7.Multiline = True
        Me.LTDescr7.Name = "LTDescr7"
        Me.LTDescr7.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.LTDescr7.Size = New System.Drawing.Size(244, 33)
        Me.LTDescr7.TabIndex = 244
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(370, 122)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(56, 16)
        Me.Label36.TabIndex = 245
        Me.Label36.Text = "Groep 7"
        '
        'LTDescr1
        '
        Me.LTDescr1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LTDescr1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LTDescr1.Location = New System.Drawing.Point(66, 26)
        Me.LTDescr1.Multiline = True
        Me.LTDescr1.Name = "LTDescr1"
        Me.LTDescr1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.LTDescr1.Size = New System.Drawing.Size(244, 33)
        Me.LTDescr1.TabIndex = 220
        '
        'LTDescr6
        '
        Me.LTDescr6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LTDescr6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LTDescr6.Location = New System.Drawing.Point(430, 71)
        Me.LTDescr6.Multiline = True
        Me.LTDescr6.Name = "LTDescr6"
        Me.LTDescr6.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.LTDescr6.Size = New System.Drawing.Size(244, 33)
        Me.LTDescr6.TabIndex = 225
        '
        'LTDescr5
        '
        Me.LTDescr5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LTDescr5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LTDescr5.Location = New System.Drawing.Point(430, 27)
        Me.LTDescr5.Multiline = True
        Me.LTDescr5.Name = "LTDescr5"
        Me.LTDescr5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.LTDescr5.Size = New System.Drawing.Size(244, 33)
        Me.LTDescr5.TabIndex = 224
        '
        'LTDescr4
        '
        Me.LTDescr4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LTDescr4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LTDescr4.Location = New System.Drawing.Point(66, 159)
        Me.LTDescr4.Multiline = True
        Me.LTDescr4.Name = "LTDescr4"
        Me.LTDescr4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.LTDescr4.Size = New System.Drawing.Size(244, 33)
        Me.LTDescr4.TabIndex = 223
        '
        'LTDescr3
        '
        Me.LTDescr3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LTDescr3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LTDescr3.Location = New System.Drawing.Point(66, 114)
        Me.LTDescr3.Multiline = True
        Me.LTDescr3.Name = "LTDescr3"
        Me.LTDescr3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.LTDescr3.Size = New System.Drawing.Size(244, 33)
        Me.LTDescr3.TabIndex = 222
        '
        'LTDescr2
        '
        Me.LTDescr2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LTDescr2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LTDescr2.Location = New System.Drawing.Point(66, 70)
        Me.LTDescr2.Multiline = True
        Me.LTDescr2.Name = "LTDescr2"
        Me.LTDescr2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.LTDescr2.Size = New System.Drawing.Size(244, 33)
        Me.LTDescr2.TabIndex = 221
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(370, 78)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 231
        Me.Label7.Text = "Groep 6"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(369, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 230
        Me.Label4.Text = "Groep 5"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 167)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 229
        Me.Label6.Text = "Groep 4"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(9, 122)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(56, 16)
        Me.Label19.TabIndex = 228
        Me.Label19.Text = "Groep 3"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(9, 78)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(56, 16)
        Me.Label22.TabIndex = 227
        Me.Label22.Text = "Groep 2"
        '
        'LRGrp2
        '
        Me.LRGrp2.AutoSize = True
        Me.LRGrp2.ContextMenuStrip = Me.RMGrpCopy
        Me.LRGrp2.Location = New System.Drawing.Point(119, 7)
        Me.LRGrp2.Name = "LRGrp2"
        Me.LRGrp2.Size = New System.Drawing.Size(33, 20)
        Me.LRGrp2.TabIndex = 218
        Me.LRGrp2.Text = "2"
        Me.LRGrp2.UseVisualStyleBackColor = True
        '
        'LRGrp6
        '
        Me.LRGrp6.AutoSize = True
        Me.LRGrp6.ContextMenuStrip = Me.RMGrpCopy
        Me.LRGrp6.Location = New System.Drawing.Point(355, 7)
        Me.LRGrp6.Name = "LRGrp6"
        Me.LRGrp6.Size = New System.Drawing.Size(33, 20)
        Me.LRGrp6.TabIndex = 217
        Me.LRGrp6.Text = "6"
        Me.LRGrp6.UseVisualStyleBackColor = True
        '
        'LRGrp5
        '
        Me.LRGrp5.AutoSize = True
        Me.LRGrp5.ContextMenuStrip = Me.RMGrpCopy
        Me.LRGrp5.Location = New System.Drawing.Point(296, 7)
        Me.LRGrp5.Name = "LRGrp5"
        Me.LRGrp5.Size = New System.Drawing.Size(33, 20)
        Me.LRGrp5.TabIndex = 216
        Me.LRGrp5.Text = "5"
        Me.LRGrp5.UseVisualStyleBackColor = True
        '
        'LRGrp4
        '
        Me.LRGrp4.AutoSize = True
        Me.LRGrp4.ContextMenuStrip = Me.RMGrpCopy
        Me.LRGrp4.Location = New System.Drawing.Point(237, 7)
        Me.LRGrp4.Name = "LRGrp4"
        Me.LRGrp4.Size = New System.Drawing.Size(33, 20)
        Me.LRGrp4.TabIndex = 215
        Me.LRGrp4.Text = "4"
        Me.LRGrp4.UseVisualStyleBackColor = True
        '
        'LRGrp3
        '
        Me.LRGrp3.AutoSize = True
        Me.LRGrp3.ContextMenuStrip = Me.RMGrpCopy
        Me.LRGrp3.Location = New System.Drawing.Point(178, 7)
        Me.LRGrp3.Name = "LRGrp3"
        Me.LRGrp3.Size = New System.Drawing.Size(33, 20)
        Me.LRGrp3.TabIndex = 214
        Me.LRGrp3.Text = "3"
        Me.LRGrp3.UseVisualStyleBackColor = True
        '
        'LRGrp1
        '
        Me.LRGrp1.AutoSize = True
        Me.LRGrp1.Checked = True
        Me.LRGrp1.ContextMenuStrip = Me.RMGrpCopy
        Me.LRGrp1.Location = New System.Drawing.Point(60, 7)
        Me.LRGrp1.Name = "LRGrp1"
        Me.LRGrp1.Size = New System.Drawing.Size(33, 20)
        Me.LRGrp1.TabIndex = 213
        Me.LRGrp1.TabStop = True
        Me.LRGrp1.Text = "1"
        Me.LRGrp1.UseVisualStyleBackColor = True
        '
        'Tijdpakker
        '
        Me.Tijdpakker.CustomFormat = "HH:mm"
        Me.Tijdpakker.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tijdpakker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Tijdpakker.Location = New System.Drawing.Point(296, 78)
        Me.Tijdpakker.Name = "Tijdpakker"
        Me.Tijdpakker.ShowUpDown = True
        Me.Tijdpakker.Size = New System.Drawing.Size(73, 25)
        Me.Tijdpakker.TabIndex = 211
        Me.Tijdpakker.Value = New Date(2006, 11, 24, 0, 0, 0, 0)
        Me.Tijdpakker.Visible = False
        '
        'LestijdGrid
        '
        Me.LestijdGrid.AllowUserToDeleteRows = False
        Me.LestijdGrid.AllowUserToResizeColumns = False
        Me.LestijdGrid.AllowUserToResizeRows = False
        Me.LestijdGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.LestijdGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.LestijdGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.LestijdGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LTMaandag, Me.LTDinsdag, Me.LTWoensdag, Me.LTDonderdag, Me.LTVrijdag, Me.LTZaterdag, Me.LTZondag})
        Me.LestijdGrid.ContextMenuStrip = Me.RMLestijd
        Me.LestijdGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.LestijdGrid.EnableHeadersVisualStyles = False
        Me.LestijdGrid.Location = New System.Drawing.Point(15, 32)
        Me.LestijdGrid.MultiSelect = False
        Me.LestijdGrid.Name = "LestijdGrid"
        Me.LestijdGrid.ReadOnly = True
        Me.LestijdGrid.RowHeadersVisible = False
        Me.LestijdGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.LestijdGrid.RowsDefaultCellStyle = DataGridViewCellStyle21
        Me.LestijdGrid.RowTemplate.ReadOnly = True
        Me.LestijdGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LestijdGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.LestijdGrid.Size = New System.Drawing.Size(528, 598)
        Me.LestijdGrid.TabIndex = 212
        '
        'LTMaandag
        '
        Me.LTMaandag.HeaderText = "Maandag"
        Me.LTMaandag.Name = "LTMaandag"
        Me.LTMaandag.ReadOnly = True
        Me.LTMaandag.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LTMaandag.Width = 75
        '
        'LTDinsdag
        '
        Me.LTDinsdag.HeaderText = "Dinsdag"
        Me.LTDinsdag.Name = "LTDinsdag"
        Me.LTDinsdag.ReadOnly = True
        Me.LTDinsdag.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LTDinsdag.Width = 75
        '
        'LTWoensdag
        '
        Me.LTWoensdag.HeaderText = "Woensdag"
        Me.LTWoensdag.Name = "LTWoensdag"
        Me.LTWoensdag.ReadOnly = True
        Me.LTWoensdag.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LTWoensdag.Width = 75
        '
        'LTDonderdag
        '
        Me.LTDonderdag.HeaderText = "Donderdag"
        Me.LTDonderdag.Name = "LTDonderdag"
        Me.LTDonderdag.ReadOnly = True
        Me.LTDonderdag.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LTDonderdag.Width = 75
        '
        'LTVrijdag
        '
        Me.LTVrijdag.HeaderText = "Vrijdag"
        Me.LTVrijdag.Name = "LTVrijdag"
        Me.LTVrijdag.ReadOnly = True
        Me.LTVrijdag.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LTVrijdag.Width = 75
        '
        'LTZaterdag
        '
        Me.LTZaterdag.HeaderText = "Zaterdag"
        Me.LTZaterdag.Name = "LTZaterdag"
        Me.LTZaterdag.ReadOnly = True
        Me.LTZaterdag.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LTZaterdag.Width = 75
        '
        'LTZondag
        '
        Me.LTZondag.HeaderText = "Zondag"
        Me.LTZondag.Name = "LTZondag"
        Me.LTZondag.ReadOnly = True
        Me.LTZondag.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LTZondag.Width = 75
        '
        'InputsTab
        '
        Me.InputsTab.BackColor = System.Drawing.SystemColors.Control
        Me.InputsTab.Controls.Add(Me.SoundCardsCombo)
        Me.InputsTab.Controls.Add(Me.ListBox1)
        Me.InputsTab.Controls.Add(Me.Int2InputsGrid)
        Me.InputsTab.Controls.Add(Me.Int1InputsGrid)
        Me.InputsTab.Location = New System.Drawing.Point(4, 25)
        Me.InputsTab.Name = "InputsTab"
        Me.InputsTab.Padding = New System.Windows.Forms.Padding(3)
        Me.InputsTab.Size = New System.Drawing.Size(1240, 639)
        Me.InputsTab.TabIndex = 7
        Me.InputsTab.Text = "Inputs"
        '
        'SoundCardsCombo
        '
        Me.SoundCardsCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SoundCardsCombo.FormattingEnabled = True
        Me.SoundCardsCombo.Location = New System.Drawing.Point(794, 482)
        Me.SoundCardsCombo.Name = "SoundCardsCombo"
        Me.SoundCardsCombo.Size = New System.Drawing.Size(335, 24)
        Me.SoundCardsCombo.TabIndex = 344
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(20, 482)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(751, 132)
        Me.ListBox1.TabIndex = 343
        '
        'Int2InputsGrid
        '
        Me.Int2InputsGrid.AllowUserToAddRows = False
        Me.Int2InputsGrid.AllowUserToDeleteRows = False
        Me.Int2InputsGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Int2InputsGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.Int2InputsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Int2InputsGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LTNum2, Me.Int2InputActive, Me.Int2Description, Me.Int2InputFunction, Me.Int2ContactType, Me.Int2InputStatus})
        Me.Int2InputsGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.Int2InputsGrid.EnableHeadersVisualStyles = False
        Me.Int2InputsGrid.Location = New System.Drawing.Point(20, 266)
        Me.Int2InputsGrid.Name = "Int2InputsGrid"
        Me.Int2InputsGrid.RowHeadersVisible = False
        Me.Int2InputsGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.Int2InputsGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Int2InputsGrid.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.Int2InputsGrid.Size = New System.Drawing.Size(751, 201)
        Me.Int2InputsGrid.TabIndex = 342
        '
        'LTNum2
        '
        Me.LTNum2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.LTNum2.DefaultCellStyle = DataGridViewCellStyle11
        Me.LTNum2.HeaderText = "#"
        Me.LTNum2.Name = "LTNum2"
        Me.LTNum2.ReadOnly = True
        Me.LTNum2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LTNum2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LTNum2.Width = 21
        '
        'Int2InputActive
        '
        Me.Int2InputActive.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.NullValue = False
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.Black
        Me.Int2InputActive.DefaultCellStyle = DataGridViewCellStyle12
        Me.Int2InputActive.HeaderText = "Actief"
        Me.Int2InputActive.Name = "Int2InputActive"
        Me.Int2InputActive.Width = 47
        '
        'Int2Description
        '
        Me.Int2Description.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.Black
        Me.Int2Description.DefaultCellStyle = DataGridViewCellStyle13
        Me.Int2Description.HeaderText = "Omschrijving"
        Me.Int2Description.Name = "Int2Description"
        Me.Int2Description.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Int2InputFunction
        '
        Me.Int2InputFunction.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        Me.Int2InputFunction.DefaultCellStyle = DataGridViewCellStyle14
        Me.Int2InputFunction.DropDownWidth = 350
        Me.Int2InputFunction.HeaderText = "Functie"
        Me.Int2InputFunction.Items.AddRange(New Object() {"", "Muziek", "Omroep", "Calamiteiten omroep", "Ontruiming", "Stil alarm", "BHV 1", "BHV 2", "BHV 3", "Lestijd 1", "Lestijd 2", "Lestijd 3", "Lestijd 4", "Lestijd 5", "Lestijd 6", "Lestijd 7", "Lestijd 8"})
        Me.Int2InputFunction.MinimumWidth = 100
        Me.Int2InputFunction.Name = "Int2InputFunction"
        '
        'Int2ContactType
        '
        Me.Int2ContactType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Int2ContactType.DefaultCellStyle = DataGridViewCellStyle16
        Me.Int2ContactType.HeaderText = "Contact"
        Me.Int2ContactType.Items.AddRange(New Object() {"NC", "NO"})
        Me.Int2ContactType.Name = "Int2ContactType"
        Me.Int2ContactType.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Int2ContactType.Width = 59
        '
        'Int2InputStatus
        '
        Me.Int2InputStatus.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Int2InputStatus.HeaderText = "Stat"
        Me.Int2InputStatus.Image = CType(resources.GetObject("Int2InputStatus.Image"), System.Drawing.Image)
        Me.Int2InputStatus.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Stretch
        Me.Int2InputStatus.Name = "Int2InputStatus"
        Me.Int2InputStatus.ReadOnly = True
        Me.Int2InputStatus.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Int2InputStatus.Width = 37
        '
        'Int1InputsGrid
        '
        Me.Int1InputsGrid.AllowUserToAddRows = False
        Me.Int1InputsGrid.AllowUserToDeleteRows = False
        Me.Int1InputsGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle29.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Int1InputsGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle29
        Me.Int1InputsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Int1InputsGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.LTNum, Me.Int1InputActive, Me.Int1Description, Me.Int1InputFunction, Me.Int1ContactType, Me.Int1InputStatus})
        Me.Int1InputsGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.Int1InputsGrid.EnableHeadersVisualStyles = False
        Me.Int1InputsGrid.Location = New System.Drawing.Point(20, 26)
        Me.Int1InputsGrid.Name = "Int1InputsGrid"
        Me.Int1InputsGrid.RowHeadersVisible = False
        Me.Int1InputsGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.Int1InputsGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Int1InputsGrid.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.Int1InputsGrid.Size = New System.Drawing.Size(751, 201)
        Me.Int1InputsGrid.TabIndex = 341
        '
        'LTNum
        '
        Me.LTNum.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.LTNum.DefaultCellStyle = DataGridViewCellStyle31
        Me.LTNum.HeaderText = "#"
        Me.LTNum.Name = "LTNum"
        Me.LTNum.ReadOnly = True
        Me.LTNum.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LTNum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.LTNum.Width = 21
        '
        'Int1InputActive
        '
        Me.Int1InputActive.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle32.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle32.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle32.NullValue = False
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.Color.Black
        Me.Int1InputActive.DefaultCellStyle = DataGridViewCellStyle32
        Me.Int1InputActive.HeaderText = "Actief"
        Me.Int1InputActive.Name = "Int1InputActive"
        Me.Int1InputActive.Width = 47
        '
        'Int1Description
        '
        Me.Int1Description.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle24.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle24.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.Color.Black
        Me.Int1Description.DefaultCellStyle = DataGridViewCellStyle24
        Me.Int1Description.HeaderText = "Omschrijving"
        Me.Int1Description.Name = "Int1Description"
        Me.Int1Description.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Int1InputFunction
        '
        Me.Int1InputFunction.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.Black
        Me.Int1InputFunction.DefaultCellStyle = DataGridViewCellStyle25
        Me.Int1InputFunction.DropDownWidth = 350
        Me.Int1InputFunction.HeaderText = "Functie"
        Me.Int1InputFunction.Items.AddRange(New Object() {"", "Muziek", "Omroep", "Calamiteiten omroep", "Ontruiming", "Stil alarm", "BHV 1", "BHV 2", "BHV 3", "Lestijd 1", "Lestijd 2", "Lestijd 3", "Lestijd 4", "Lestijd 5", "Lestijd 6", "Lestijd 7", "Lestijd 8"})
        Me.Int1InputFunction.MinimumWidth = 100
        Me.Int1InputFunction.Name = "Int1InputFunction"
        '
        'Int1ContactType
        '
        Me.Int1ContactType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Int1ContactType.DefaultCellStyle = DataGridViewCellStyle27
        Me.Int1ContactType.HeaderText = "Contact"
        Me.Int1ContactType.Items.AddRange(New Object() {"NC", "NO"})
        Me.Int1ContactType.Name = "Int1ContactType"
        Me.Int1ContactType.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Int1ContactType.Width = 59
        '
        'Int1InputStatus
        '
        Me.Int1InputStatus.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Int1InputStatus.HeaderText = "Stat"
        Me.Int1InputStatus.Image = CType(resources.GetObject("Int1InputStatus.Image"), System.Drawing.Image)
        Me.Int1InputStatus.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Stretch
        Me.Int1InputStatus.Name = "Int1InputStatus"
        Me.Int1InputStatus.ReadOnly = True
        Me.Int1InputStatus.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Int1InputStatus.Width = 37
        '
        'AudioTab
        '
        Me.AudioTab.BackColor = System.Drawing.SystemColors.Control
        Me.AudioTab.Controls.Add(Me.IntComPortCombo)
        Me.AudioTab.Controls.Add(Me.Label20)
        Me.AudioTab.Controls.Add(Me.Label18)
        Me.AudioTab.Controls.Add(Me.Label17)
        Me.AudioTab.Controls.Add(Me.Label16)
        Me.AudioTab.Controls.Add(Me.Label15)
        Me.AudioTab.Controls.Add(Me.Label13)
        Me.AudioTab.Controls.Add(Me.ClrDataText)
        Me.AudioTab.Controls.Add(Me.MyIPCombo)
        Me.AudioTab.Controls.Add(Me.Label5)
        Me.AudioTab.Controls.Add(Me.lstConnections)
        Me.AudioTab.Controls.Add(Me.DataServerAbort)
        Me.AudioTab.Controls.Add(Me.DataServerStart)
        Me.AudioTab.Controls.Add(Me.lblStatus)
        Me.AudioTab.Controls.Add(Me.DataServerPort)
        Me.AudioTab.Controls.Add(Me.DataRecieveTxt)
        Me.AudioTab.Controls.Add(Me.lblPort)
        Me.AudioTab.Controls.Add(Me.AudioStreamingGrid)
        Me.AudioTab.Location = New System.Drawing.Point(4, 25)
        Me.AudioTab.Name = "AudioTab"
        Me.AudioTab.Size = New System.Drawing.Size(1240, 639)
        Me.AudioTab.TabIndex = 4
        Me.AudioTab.Text = "Audio/Data"
        '
        'IntComPortCombo
        '
        Me.IntComPortCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IntComPortCombo.DropDownWidth = 350
        Me.IntComPortCombo.FormattingEnabled = True
        Me.IntComPortCombo.Location = New System.Drawing.Point(617, 91)
        Me.IntComPortCombo.Name = "IntComPortCombo"
        Me.IntComPortCombo.Size = New System.Drawing.Size(81, 24)
        Me.IntComPortCombo.TabIndex = 366
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(566, 91)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(50, 24)
        Me.Label20.TabIndex = 367
        Me.Label20.Text = "Interface"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(1180, 160)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(22, 16)
        Me.Label18.TabIndex = 365
        Me.Label18.Text = "00"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(1180, 143)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(22, 16)
        Me.Label17.TabIndex = 364
        Me.Label17.Text = "00"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(1180, 126)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(22, 16)
        Me.Label16.TabIndex = 363
        Me.Label16.Text = "00"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(1180, 109)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(22, 16)
        Me.Label15.TabIndex = 362
        Me.Label15.Text = "00"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(1134, 72)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 16)
        Me.Label13.TabIndex = 361
        Me.Label13.Text = "Label13"
        '
        'ClrDataText
        '
        Me.ClrDataText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClrDataText.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ClrDataText.Location = New System.Drawing.Point(1137, 598)
        Me.ClrDataText.Name = "ClrDataText"
        Me.ClrDataText.Size = New System.Drawing.Size(65, 23)
        Me.ClrDataText.TabIndex = 270
        Me.ClrDataText.Text = "Wissen"
        Me.ClrDataText.UseVisualStyleBackColor = True
        '
        'MyIPCombo
        '
        Me.MyIPCombo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MyIPCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MyIPCombo.FormattingEnabled = True
        Me.MyIPCombo.Location = New System.Drawing.Point(1004, 17)
        Me.MyIPCombo.Name = "MyIPCombo"
        Me.MyIPCombo.Size = New System.Drawing.Size(161, 24)
        Me.MyIPCombo.TabIndex = 62
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(903, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 16)
        Me.Label5.TabIndex = 61
        Me.Label5.Text = "Lokaal ip adres:"
        '
        'lstConnections
        '
        Me.lstConnections.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstConnections.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lstConnections.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstConnections.ItemHeight = 16
        Me.lstConnections.Location = New System.Drawing.Point(21, 124)
        Me.lstConnections.Name = "lstConnections"
        Me.lstConnections.Size = New System.Drawing.Size(292, 498)
        Me.lstConnections.TabIndex = 72
        Me.lstConnections.TabStop = False
        '
        'DataServerAbort
        '
        Me.DataServerAbort.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataServerAbort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.DataServerAbort.Location = New System.Drawing.Point(718, 15)
        Me.DataServerAbort.Name = "DataServerAbort"
        Me.DataServerAbort.Size = New System.Drawing.Size(85, 55)
        Me.DataServerAbort.TabIndex = 58
        Me.DataServerAbort.Text = "Dataserver stop"
        '
        'DataServerStart
        '
        Me.DataServerStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataServerStart.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.DataServerStart.Location = New System.Drawing.Point(807, 15)
        Me.DataServerStart.Name = "DataServerStart"
        Me.DataServerStart.Size = New System.Drawing.Size(85, 55)
        Me.DataServerStart.TabIndex = 56
        Me.DataServerStart.Text = "Dataserver start"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Pink
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblStatus.Location = New System.Drawing.Point(336, 124)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(362, 500)
        Me.lblStatus.TabIndex = 55
        '
        'DataServerPort
        '
        Me.DataServerPort.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataServerPort.Location = New System.Drawing.Point(1005, 48)
        Me.DataServerPort.MaxLength = 5
        Me.DataServerPort.Name = "DataServerPort"
        Me.DataServerPort.Size = New System.Drawing.Size(41, 22)
        Me.DataServerPort.TabIndex = 57
        Me.DataServerPort.Text = "42000"
        Me.DataServerPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DataRecieveTxt
        '
        Me.DataRecieveTxt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataRecieveTxt.BackColor = System.Drawing.Color.White
        Me.DataRecieveTxt.Location = New System.Drawing.Point(718, 91)
        Me.DataRecieveTxt.Multiline = True
        Me.DataRecieveTxt.Name = "DataRecieveTxt"
        Me.DataRecieveTxt.ReadOnly = True
        Me.DataRecieveTxt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataRecieveTxt.Size = New System.Drawing.Size(502, 533)
        Me.DataRecieveTxt.TabIndex = 64
        '
        'lblPort
        '
        Me.lblPort.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPort.AutoSize = True
        Me.lblPort.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPort.Location = New System.Drawing.Point(964, 51)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(43, 16)
        Me.lblPort.TabIndex = 59
        Me.lblPort.Text = "Poort:"
        '
        'AudioStreamingGrid
        '
        Me.AudioStreamingGrid.AllowUserToAddRows = False
        Me.AudioStreamingGrid.AllowUserToDeleteRows = False
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.Blue
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.AudioStreamingGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.AudioStreamingGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.AudioStreamingGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.InterfaceNumber, Me.AudioIntActive, Me.AudioIntDecription, Me.AudioIntIP, Me.AudioIntDataPort, Me.AudioIntAudioPort})
        Me.AudioStreamingGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.AudioStreamingGrid.EnableHeadersVisualStyles = False
        Me.AudioStreamingGrid.Location = New System.Drawing.Point(13, 15)
        Me.AudioStreamingGrid.Name = "AudioStreamingGrid"
        Me.AudioStreamingGrid.RowHeadersVisible = False
        Me.AudioStreamingGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.AudioStreamingGrid.RowTemplate.Height = 19
        Me.AudioStreamingGrid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.AudioStreamingGrid.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.AudioStreamingGrid.Size = New System.Drawing.Size(685, 63)
        Me.AudioStreamingGrid.TabIndex = 259
        '
        'InterfaceNumber
        '
        Me.InterfaceNumber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle30.BackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle30.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.Color.Black
        Me.InterfaceNumber.DefaultCellStyle = DataGridViewCellStyle30
        Me.InterfaceNumber.HeaderText = "Audio Streaming"
        Me.InterfaceNumber.Name = "InterfaceNumber"
        Me.InterfaceNumber.ReadOnly = True
        Me.InterfaceNumber.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.InterfaceNumber.Width = 113
        '
        'AudioIntActive
        '
        Me.AudioIntActive.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.AudioIntActive.HeaderText = "Actief"
        Me.AudioIntActive.Name = "AudioIntActive"
        Me.AudioIntActive.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.AudioIntActive.Width = 47
        '
        'AudioIntDecription
        '
        Me.AudioIntDecription.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.AudioIntDecription.HeaderText = "Omschrijving"
        Me.AudioIntDecription.Name = "AudioIntDecription"
        Me.AudioIntDecription.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.AudioIntDecription.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AudioIntIP
        '
        Me.AudioIntIP.HeaderText = "IP adres"
        Me.AudioIntIP.Name = "AudioIntIP"
        Me.AudioIntIP.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.AudioIntIP.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AudioIntDataPort
        '
        Me.AudioIntDataPort.HeaderText = "Data poort"
        Me.AudioIntDataPort.Name = "AudioIntDataPort"
        Me.AudioIntDataPort.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.AudioIntDataPort.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.AudioIntDataPort.Width = 67
        '
        'AudioIntAudioPort
        '
        Me.AudioIntAudioPort.HeaderText = "Audio poort"
        Me.AudioIntAudioPort.Name = "AudioIntAudioPort"
        Me.AudioIntAudioPort.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.AudioIntAudioPort.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.AudioIntAudioPort.Width = 67
        '
        'Test
        '
        Me.Test.BackColor = System.Drawing.SystemColors.Control
        Me.Test.Controls.Add(Me.Label39)
        Me.Test.Controls.Add(Me.Label37)
        Me.Test.Controls.Add(Me.Label34)
        Me.Test.Controls.Add(Me.Label33)
        Me.Test.Controls.Add(Me.Button7)
        Me.Test.Controls.Add(Me.Button9)
        Me.Test.Controls.Add(Me.Button11)
        Me.Test.Controls.Add(Me.Button10)
        Me.Test.Controls.Add(Me.Button8)
        Me.Test.Controls.Add(Me.Button6)
        Me.Test.Controls.Add(Me.Button5)
        Me.Test.Controls.Add(Me.Button4)
        Me.Test.Controls.Add(Me.Label8)
        Me.Test.Controls.Add(Me.Label3)
        Me.Test.Controls.Add(Me.Button3)
        Me.Test.Controls.Add(Me.Button2)
        Me.Test.Controls.Add(Me.Button1)
        Me.Test.Controls.Add(Me.TextBox2)
        Me.Test.Controls.Add(Me.TextBox1)
        Me.Test.Location = New System.Drawing.Point(4, 25)
        Me.Test.Name = "Test"
        Me.Test.Padding = New System.Windows.Forms.Padding(3)
        Me.Test.Size = New System.Drawing.Size(1240, 639)
        Me.Test.TabIndex = 6
        Me.Test.Text = "Test"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(571, 153)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(56, 16)
        Me.Label39.TabIndex = 372
        Me.Label39.Text = "Label39"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(571, 96)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(56, 16)
        Me.Label37.TabIndex = 371
        Me.Label37.Text = "Label37"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(571, 137)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(56, 16)
        Me.Label34.TabIndex = 370
        Me.Label34.Text = "Label34"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(945, 9)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(256, 13)
        Me.Label33.TabIndex = 369
        Me.Label33.Text = "Label33"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(567, 450)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(132, 23)
        Me.Button7.TabIndex = 368
        Me.Button7.Text = "Led A mic 2 aan"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(567, 421)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(132, 23)
        Me.Button9.TabIndex = 367
        Me.Button9.Text = "Led A mic 1 aan"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(567, 334)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(132, 23)
        Me.Button11.TabIndex = 366
        Me.Button11.Text = "Bezet leds aan"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(567, 363)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(132, 23)
        Me.Button10.TabIndex = 365
        Me.Button10.Text = "Alle leds uit"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(567, 305)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(132, 23)
        Me.Button8.TabIndex = 363
        Me.Button8.Text = "BlLed A mic 2 aan"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(567, 276)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(132, 23)
        Me.Button6.TabIndex = 361
        Me.Button6.Text = "BlLed A mic 1 aan"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(196, 610)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 23)
        Me.Button5.TabIndex = 360
        Me.Button5.Text = "Inputs"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(115, 610)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 23)
        Me.Button4.TabIndex = 359
        Me.Button4.Text = "DCF"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(726, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 16)
        Me.Label8.TabIndex = 358
        Me.Label8.Text = "Ontvangen"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(36, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 16)
        Me.Label3.TabIndex = 357
        Me.Label3.Text = "Verzenden"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(453, 610)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 356
        Me.Button3.Text = "Clear"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(724, 610)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 355
        Me.Button2.Text = "Clear"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(34, 610)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 354
        Me.Button1.Text = "Status"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(34, 28)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(494, 576)
        Me.TextBox2.TabIndex = 1
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(728, 28)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(494, 576)
        Me.TextBox1.TabIndex = 0
        '
        'SerialPort1
        '
        Me.SerialPort1.BaudRate = 38400
        Me.SerialPort1.PortName = "COM3"
        Me.SerialPort1.WriteBufferSize = 4096
        '
        'SerialPort2
        '
        Me.SerialPort2.BaudRate = 38400
        Me.SerialPort2.PortName = "COM4"
        '
        'SerialTimer
        '
        Me.SerialTimer.Enabled = True
        Me.SerialTimer.Interval = 10
        '
        'SerialTimer2
        '
        Me.SerialTimer2.Enabled = True
        Me.SerialTimer2.Interval = 10
        '
        'RMLestijd
        '
        Me.RMLestijd.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LTKnippen, Me.LTKopieren, Me.LTPlakken, Me.ToolStripMenuItem6, Me.LTWijzigen, Me.ToolStripMenuItem7, Me.DagKnippen, Me.DagKopieren, Me.DagPlakken})
        Me.RMLestijd.Name = "RMLestijd"
        Me.RMLestijd.Size = New System.Drawing.Size(145, 170)
        '
        'LTKnippen
        '
        Me.LTKnippen.Name = "LTKnippen"
        Me.LTKnippen.Size = New System.Drawing.Size(144, 22)
        Me.LTKnippen.Text = "Knippen"
        '
        'LTKopieren
        '
        Me.LTKopieren.Name = "LTKopieren"
        Me.LTKopieren.Size = New System.Drawing.Size(144, 22)
        Me.LTKopieren.Text = "Kopieren"
        '
        'LTPlakken
        '
        Me.LTPlakken.Name = "LTPlakken"
        Me.LTPlakken.Size = New System.Drawing.Size(144, 22)
        Me.LTPlakken.Text = "Plakken"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(141, 6)
        '
        'LTWijzigen
        '
        Me.LTWijzigen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IntervalToolStripMenuItem1})
        Me.LTWijzigen.Name = "LTWijzigen"
        Me.LTWijzigen.Size = New System.Drawing.Size(144, 22)
        Me.LTWijzigen.Text = "Wijzigen"
        '
        'IntervalToolStripMenuItem1
        '
        Me.IntervalToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LTIntervalCombo})
        Me.IntervalToolStripMenuItem1.Name = "IntervalToolStripMenuItem1"
        Me.IntervalToolStripMenuItem1.Size = New System.Drawing.Size(113, 22)
        Me.IntervalToolStripMenuItem1.Text = "Interval"
        '
        'LTIntervalCombo
        '
        Me.LTIntervalCombo.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.LTIntervalCombo.DropDownWidth = 75
        Me.LTIntervalCombo.Items.AddRange(New Object() {"5", "10", "15", "20", "25", "30", "35", "40", "45", "50", "55", "60"})
        Me.LTIntervalCombo.Name = "LTIntervalCombo"
        Me.LTIntervalCombo.Size = New System.Drawing.Size(75, 23)
        Me.LTIntervalCombo.Text = "50"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(141, 6)
        '
        'DagKnippen
        '
        Me.DagKnippen.Name = "DagKnippen"
        Me.DagKnippen.Size = New System.Drawing.Size(144, 22)
        Me.DagKnippen.Text = "Dag knippen"
        '
        'DagKopieren
        '
        Me.DagKopieren.Name = "DagKopieren"
        Me.DagKopieren.Size = New System.Drawing.Size(144, 22)
        Me.DagKopieren.Text = "Dag kopieren"
        '
        'DagPlakken
        '
        Me.DagPlakken.Name = "DagPlakken"
        Me.DagPlakken.Size = New System.Drawing.Size(144, 22)
        Me.DagPlakken.Text = "Dag plakken"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip2.AutoSize = False
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackupButton, Me.RestoreButton, Me.YearcalenderButton})
        Me.ToolStrip2.Location = New System.Drawing.Point(11, 9)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(1240, 40)
        Me.ToolStrip2.TabIndex = 279
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'BackupButton
        '
        Me.BackupButton.AutoSize = False
        Me.BackupButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.BackupButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BackupButton.Image = CType(resources.GetObject("BackupButton.Image"), System.Drawing.Image)
        Me.BackupButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BackupButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BackupButton.Margin = New System.Windows.Forms.Padding(0)
        Me.BackupButton.Name = "BackupButton"
        Me.BackupButton.Size = New System.Drawing.Size(40, 32)
        Me.BackupButton.ToolTipText = "Backup databestanden"
        '
        'RestoreButton
        '
        Me.RestoreButton.AutoSize = False
        Me.RestoreButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.RestoreButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RestoreButton.Image = CType(resources.GetObject("RestoreButton.Image"), System.Drawing.Image)
        Me.RestoreButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RestoreButton.Margin = New System.Windows.Forms.Padding(0)
        Me.RestoreButton.Name = "RestoreButton"
        Me.RestoreButton.Size = New System.Drawing.Size(45, 32)
        Me.RestoreButton.ToolTipText = "Restore databestanden"
        '
        'YearcalenderButton
        '
        Me.YearcalenderButton.AutoSize = False
        Me.YearcalenderButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.YearcalenderButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.YearcalenderButton.Image = CType(resources.GetObject("YearcalenderButton.Image"), System.Drawing.Image)
        Me.YearcalenderButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.YearcalenderButton.Margin = New System.Windows.Forms.Padding(0)
        Me.YearcalenderButton.Name = "YearcalenderButton"
        Me.YearcalenderButton.Size = New System.Drawing.Size(32, 32)
        Me.YearcalenderButton.ToolTipText = "Jaarcalender"
        '
        'SecondTimer
        '
        Me.SecondTimer.Interval = 1000
        '
        'WatchdogBackgroundWorker
        '
        Me.WatchdogBackgroundWorker.WorkerSupportsCancellation = True
        '
        'ReceiveBackground
        '
        Me.ReceiveBackground.WorkerSupportsCancellation = True
        '
        'LestijdenBackgroundWorker
        '
        Me.LestijdenBackgroundWorker.WorkerSupportsCancellation = True
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.CheckPathExists = False
        '
        'MicLedTimer
        '
        Me.MicLedTimer.Interval = 300
        '
        'MicLedTimer2
        '
        Me.MicLedTimer2.Interval = 300
        '
        'Serial1InBackground
        '
        Me.Serial1InBackground.WorkerSupportsCancellation = True
        '
        'Serial2InBackground
        '
        Me.Serial2InBackground.WorkerSupportsCancellation = True
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.Filter = "SHP8PlusServer.exe"
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'ConfigFoutTimer1
        '
        Me.ConfigFoutTimer1.Interval = 45000
        '
        'ConfigFoutTimer2
        '
        Me.ConfigFoutTimer2.Interval = 45000
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle17.NullValue = Nothing
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewImageColumn1.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewImageColumn1.HeaderText = "Play"
        Me.DataGridViewImageColumn1.Image = Global.SHP8_Plus_Server.My.Resources.Resources.Loudspreker
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle20.NullValue = Nothing
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewImageColumn2.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewImageColumn2.HeaderText = "Play"
        Me.DataGridViewImageColumn2.Image = Global.SHP8_Plus_Server.My.Resources.Resources.Loudspreker
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.ReadOnly = True
        Me.DataGridViewImageColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DataGridViewImageColumn3
        '
        Me.DataGridViewImageColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.DataGridViewImageColumn3.HeaderText = "Stat"
        Me.DataGridViewImageColumn3.Image = CType(resources.GetObject("DataGridViewImageColumn3.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Stretch
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn3.ReadOnly = True
        Me.DataGridViewImageColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DataGridViewImageColumn4
        '
        Me.DataGridViewImageColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.DataGridViewImageColumn4.HeaderText = "Stat"
        Me.DataGridViewImageColumn4.Image = CType(resources.GetObject("DataGridViewImageColumn4.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn4.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Stretch
        Me.DataGridViewImageColumn4.Name = "DataGridViewImageColumn4"
        Me.DataGridViewImageColumn4.ReadOnly = True
        Me.DataGridViewImageColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Tcp1
        '
        Me.Tcp1.SynchronizingObject = Me
        '
        'Server1
        '
        Me.Server1.Backlog = 50
        Me.Server1.SynchronizingObject = Me
        '
        'Tcp2
        '
        Me.Tcp2.SocketOption.KeepAliveInterval = 7200000
        Me.Tcp2.SocketOption.KeepAliveTime = 1000
        Me.Tcp2.SocketOption.SendBufferSize = CType(1024000, Long)
        Me.Tcp2.SocketOption.SendTimeout = 3000
        Me.Tcp2.SynchronizingObject = Me
        '
        'ReceiveTimer
        '
        Me.ReceiveTimer.Interval = 25
        '
        'Config
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 729)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.TabControl1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1280, 768)
        Me.Name = "Config"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SHP8+ Server"
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.AlgemeenTab.ResumeLayout(False)
        Me.AlgemeenTab.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.RMGrpCopy.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SlavesInt2GroupBox.ResumeLayout(False)
        Me.SlavesInt2GroupBox.PerformLayout()
        Me.SlavesInt1GroupBox.ResumeLayout(False)
        Me.SlavesInt1GroupBox.PerformLayout()
        CType(Me.UserGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LTTableGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RS232Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroepOmschrijving.ResumeLayout(False)
        CType(Me.GrpDescrpGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Systemlimits.ResumeLayout(False)
        Me.Systemlimits.PerformLayout()
        CType(Me.AutoDisconTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.SyncPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClientGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LokalenTab.ResumeLayout(False)
        CType(Me.LokalenGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RMLokalen.ResumeLayout(False)
        Me.LestijdTab.ResumeLayout(False)
        Me.LestijdTab.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.OtherSoundsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SoundsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LestijdGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InputsTab.ResumeLayout(False)
        CType(Me.Int2InputsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Int1InputsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AudioTab.ResumeLayout(False)
        Me.AudioTab.PerformLayout()
        CType(Me.AudioStreamingGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Test.ResumeLayout(False)
        Me.Test.PerformLayout()
        Me.RMLestijd.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
