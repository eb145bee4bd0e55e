Imports System.IO
Imports System.Management
Imports Dart.Sockets


Partial Public Class Config
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The steps in this handler depend on their order: defaults are written into the grids before
    ''' the Load* calls, so saved values replace them, and the port list and IP address must exist
    ''' before the servers start.
    ''' </summary>
    Private Sub Config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim RegValue As String
        Dim fn As String
        'create dir for maybe custom sounds
        If My.Computer.FileSystem.DirectoryExists(Application.StartupPath & "\Geluiden\Aangepaste Geluiden\") = False Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\Geluiden\Aangepaste Geluiden\")
        End If
        ' convert custom wav to mp3
        If My.Computer.FileSystem.DirectoryExists(Application.StartupPath & "\Geluiden\Aangepaste Geluiden\") Then
            ' GetFiles returns full paths, and the extension test compares the last four
            ' characters after LCase, so ".WAV" also matches.
            Dim files() As String = Directory.GetFiles(Application.StartupPath & "\Geluiden\Aangepaste Geluiden\")
            Dim namestart As Integer = 0
            Dim fil As String
            For Each fil In files
                If LCase(Microsoft.VisualBasic.Right(fil, 4)) = ".wav" Then
                    ConvertWavToMP3(fil)
                    'rename
                    namestart = InStrRev(fil, Path.DirectorySeparatorChar)
                    ' InStrRev finds the last separator and Mid keeps only the file name, because
                    ' RenameFile takes a new name rather than a path.
                    fn = Mid(fil, namestart + 1)
                    My.Computer.FileSystem.RenameFile(fil, fn & "org")

                End If
            Next
        End If

        YearCalender.YearDateGrid.DoubleBuffered(True)
        ' Turning off the cross-thread check lets code running on worker threads write to this
        ' form's controls without an InvalidOperationException.
        CheckForIllegalCrossThreadCalls = False

        PlayMP3.InitializeBackgroundWorker()
        PlayMP3_2.InitializeBackgroundWorker_2()
        ' The DonePlay handler is attached before anything can start playback, so no finish event
        ' is missed.
        AddHandler PlayMP3.DonePlay, AddressOf PlayAudio_DonePlayEvent
        SetupHolydayData()
        FileSystemWatcher1.Path = My.Application.Info.DirectoryPath

        FileSystemWatcher1.EnableRaisingEvents = True

        ' DataDir always ends with a backslash, so file names are appended directly, as in DataDir
        ' & "ABData2.Dat".
        DataDir = Application.StartupPath & "\"

        hookSystemEvents()


        GetAllSoundcards()

        RegValue = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "DATADIR", Nothing)
        ' VB string comparison treats Nothing as "", so a missing or empty DATADIR value both fall
        ' through to the startup path.
        If RegValue <> Nothing Then
            DataDir = RegValue & "\"
            ' If the stored folder no longer exists, the registry is rewritten with the startup
            ' path (without a trailing backslash), so the next start reads a folder that exists.
            If My.Computer.FileSystem.DirectoryExists(DataDir) = False Then
                DataDir = Application.StartupPath & "\"
                My.Computer.Registry.SetValue("HKEY_CLASSES_ROOT" & "\SHP8Plus\Registration", "DATADIR", Application.StartupPath)
            End If
        Else
            DataDir = Application.StartupPath & "\"
        End If
        LastBackupDir = DataDir
        RegValue = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "INTERFACE_TYPE", Nothing)
        ' Any INTERFACE_TYPE value other than these two leaves both radio buttons as the designer
        ' set them.
        If RegValue = "NETWERK" Then
            NetwerkRadio.Checked = True
        End If
        If RegValue = "RS232" Then
            SerieleRadio.Checked = True
        End If


        ' End stops the whole process at once, so nothing below runs when the service is absent or
        ' not running.
        If CheckService("SHP8Plusserver") = False Then
            End
        End If

        If CheckIfServiceIsRunning("SHP8Plusserver") = False Then
            End
        End If
        CheckRegistration()

        '#######################################################################################################################
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'setup columns of the local group grid
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim ltnr As Integer = 1
        Dim colnr As Integer
        ' One LT column is made for each count in MaxLT. Names keep counting while headers wrap
        ' from 8 back to 1: with MaxLT 16 the names are LT1..LT16 and the headers run LT 1..LT 8
        ' twice. Non-numeric text gives Val 0 and no columns.
        For colnr = 1 To CInt(Val(MaxLT.Text))
            Dim ltcol As New DataGridViewCheckBoxColumn
            ltcol.HeaderText = "LT " & ltnr.ToString
            ltcol.Name = "LT" & colnr.ToString
            ltcol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            ltcol.SortMode = DataGridViewColumnSortMode.NotSortable
            ltcol.Resizable = DataGridViewTriState.NotSet
            ltcol.Width = 40
            ltcol.DefaultCellStyle.BackColor = Color.LightGreen
            LokalenGrid.Columns.Add(ltcol)
            ltnr += 1
            If ltnr > 8 Then ltnr = 1
        Next

        ' The group, input, mic and BHV blocks have fixed sizes (15, 16, 4, 3) and are added after
        ' the LT columns, each block with its own colour.
        Dim grpnr As Integer
        For grpnr = 1 To 15
            Dim grpcol As New DataGridViewCheckBoxColumn
            grpcol.HeaderText = "GRP " & grpnr.ToString
            grpcol.Name = "Group" & grpnr.ToString
            grpcol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            grpcol.SortMode = DataGridViewColumnSortMode.NotSortable
            grpcol.Resizable = DataGridViewTriState.NotSet
            grpcol.Width = 40
            grpcol.DefaultCellStyle.BackColor = Color.Yellow
            LokalenGrid.Columns.Add(grpcol)
        Next

        Dim inpnr As Integer
        For inpnr = 1 To 16
            Dim inpcol As New DataGridViewCheckBoxColumn
            inpcol.HeaderText = "INP " & inpnr.ToString
            inpcol.Name = "Input" & inpnr.ToString
            inpcol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            inpcol.SortMode = DataGridViewColumnSortMode.NotSortable
            inpcol.Resizable = DataGridViewTriState.NotSet
            inpcol.Width = 40
            inpcol.DefaultCellStyle.BackColor = Color.LightBlue
            LokalenGrid.Columns.Add(inpcol)
        Next

        Dim micnr As Integer
        For micnr = 1 To 4
            Dim miccol As New DataGridViewCheckBoxColumn
            miccol.HeaderText = "MIC " & micnr.ToString
            miccol.Name = "Mic" & micnr.ToString
            miccol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            miccol.SortMode = DataGridViewColumnSortMode.NotSortable
            miccol.Resizable = DataGridViewTriState.NotSet
            miccol.Width = 40
            miccol.DefaultCellStyle.BackColor = Color.LightCoral
            LokalenGrid.Columns.Add(miccol)
        Next

        Dim bhvnr As Integer
        For bhvnr = 1 To 3
            Dim bhvcol As New DataGridViewCheckBoxColumn
            bhvcol.HeaderText = "BHV " & bhvnr.ToString
            bhvcol.Name = "Bhv" & bhvnr.ToString
            bhvcol.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            bhvcol.SortMode = DataGridViewColumnSortMode.NotSortable
            bhvcol.Resizable = DataGridViewTriState.NotSet
            bhvcol.Width = 45
            bhvcol.DefaultCellStyle.BackColor = Color.Orange
            LokalenGrid.Columns.Add(bhvcol)
        Next

        ' The extra row or rows hold the "_9" VTR entries inserted after room 8 on floor 0. For
        ' MaxAB 120 there are 121 rows: wing 1 has 15 floors of 8 rooms plus 1_00_9, which is 121,
        ' so wing 1 fills exactly.
        If Val(MaxAB.Text) < 121 Then
            LokalenGrid.RowCount = CInt(Val(MaxAB.Text) + 1)
        Else
            LokalenGrid.RowCount = CInt(Val(MaxAB.Text) + 2)
        End If

        Dim abrow As Integer = 0
        Dim wing, floor, room As Integer
        For wing = 1 To 2
            For floor = 0 To 14
                For room = 1 To 8
                    ' The GoTo leaves all three loops as soon as the row count is reached.
                    If abrow = LokalenGrid.RowCount Then GoTo RowsFilled
                    ' Floors are padded to two digits, so wing 1, floor 3, room 5 gives "1_03_5".
                    LokalenGrid("NrCol", abrow).Value = wing.ToString & "_" & Format(Val(floor), "00") & "_" & room.ToString
                    abrow += 1
                    If wing = 1 And floor = 0 And room = 8 Then
                        LokalenGrid("NrCol", abrow).Value = wing.ToString & "_" & Format(Val(floor), "00") & "_" & (room + 1).ToString
                        LokalenGrid("DescriptionCol", abrow).Value = "VTR"
                        abrow += 1
                    End If
                    If wing = 2 And floor = 0 And room = 8 Then
                        LokalenGrid("NrCol", abrow).Value = wing.ToString & "_" & Format(Val(floor), "00") & "_" & (room + 1).ToString
                        LokalenGrid("DescriptionCol", abrow).Value = "VTR"
                        abrow += 1
                    End If
                Next
            Next
        Next
RowsFilled:
        ' When no saved file exists yet, the freshly built grid is written out first, so the later
        ' LoadABGrid has a file to read.
        If My.Computer.FileSystem.FileExists(Variables.DataDir & "ABData2.Dat") = False Then
            SaveABGrid(False)
        End If
        ClientGrid.RowCount = 4
        LTTableGrid.RowCount = 8 'set amount of lestijdgroup descr to 8
        Dim ltrow As Integer
        For ltrow = 0 To 7
            LTTableGrid("LTTableDiscryption", ltrow).Value = "Lestijdgroep " & (ltrow + 1).ToString
        Next

        RS232Grid.RowCount = 2
        UserGrid.RowCount = 5
        AudioStreamingGrid.RowCount = 2

        'fill the comport combobox with available ports
        'serial port enumeration:
        Try
            Dim portnr As Integer
            ' The array is indexed by port number (slots 0..255), so ports found while counting
            ' down are later read out in ascending order.
            Dim s() As String = New String(255) {}
            Dim objWMIService As New ManagementObjectSearcher("SELECT *From Win32_PnPEntity")
            For portnr = 255 To 1 Step -1
                ' WMI is only queried for ports that SerialPortNames reports. A port gets an entry
                ' only when a device Caption contains "(COMn)", compared case-insensitively, and
                ' the entry reads "COMn    " followed by that caption.
                If My.Computer.Ports.SerialPortNames.Contains("COM" & Trim(Str(portnr))) Then
                    For Each entity As Object In objWMIService.Get()
                        Dim caption As String = entity("Caption")
                        If InStr(caption, "(COM" & Trim(Str(portnr)) & ")", CompareMethod.Text) > 0 Then
                            s(portnr) = "COM" & portnr.ToString & "    " & caption
                        End If
                    Next
                End If
            Next

            ' Both combos start with a blank item. AllComPorts becomes a tab-separated list of the
            ' same entries, which is later passed to SendComs. If WMI throws, the empty Catch
            ' leaves whatever was added by then.
            AllComPorts = Nothing
            IntComPortCombo.Items.Add("")
            RSPort.Items.Add("")
            For portnr = 1 To 255
                If s(portnr) <> Nothing Then
                    IntComPortCombo.Items.Add(s(portnr))
                    RSPort.Items.Add(s(portnr))
                    AllComPorts = AllComPorts & s(portnr) & vbTab
                End If
            Next
        Catch ex As Exception

        End Try
        For ltrow = 0 To LTTableGrid.RowCount - 1
            LTTableGrid("LTTableNr", ltrow).Value = (ltrow + 1).ToString
        Next

        Try
            ' Item 0 is the blank entry added above, so both RS232 rows start with no port
            ' selected until LoadConfig or the user sets one.
            If RSPort.Items.Count > 0 Then
                RS232Grid("RSPort", 0).Value = RSPort.Items.Item(0)
                RS232Grid("RSPort", 1).Value = RSPort.Items.Item(0)
            End If

            ComportCount = My.Computer.Ports.SerialPortNames.Count
        Catch ex As Exception

        End Try

        'write facility names in audio streaming tab
        AudioStreamingGrid(0, 0).Value = "Interface 1"
        AudioStreamingGrid(0, 1).Value = "Interface 2"
        Int1InputsGrid.RowCount = 8
        Int2InputsGrid.RowCount = 8
        For inputs = 0 To 7
            Int1InputsGrid("Int1ContactType", inputs).Value = "NO"
            Int2InputsGrid("Int2ContactType", inputs).Value = "NO"
        Next

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Fill soundcombo in lt tab with "tone 1-10"
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        SoundsGrid.RowCount = 8
        ' The 14 combo items line up with the 14 ToonDescription entries by index: 0–9 are "Toon
        ' 1".."Toon 10", 10 is "Voortoon" and 11–13 are "Alarm 1".."Alarm 3". For example, index 1
        ' "Toon 2" matches "440Hz 3sec", the default below. Grid writes are limited to tone < 8
        ' because SoundsGrid has only 8 rows.
        For tone = 0 To 13
            If tone < 8 Then SoundsGrid("LTGrpNmb", tone).Value = (tone + 1).ToString
            If tone < 10 Then
                SoundsCombo.Items.Add("Toon " & (tone + 1).ToString)
            ElseIf tone = 10 Then
                SoundsCombo.Items.Add("Voortoon")
            Else
                SoundsCombo.Items.Add("Alarm " & (tone - 10).ToString)
            End If
            If tone < 8 Then SoundsGrid("RS232Volume", tone).Value = 0.5
        Next
        ToonDescription.Add("440Hz 2sec")
        ToonDescription.Add("440Hz 3sec")
        ToonDescription.Add("440Hz 4sec")
        ToonDescription.Add("440Hz 5sec")
        ToonDescription.Add("Gong 2 tone HL")
        ToonDescription.Add("Gong 4 tone HL")
        ToonDescription.Add("Gong 4 tone LH")
        ToonDescription.Add("Gong 2 toons")
        ToonDescription.Add("Gong 4 toons")
        ToonDescription.Add("Gong 4 LH")
        ToonDescription.Add("NS")
        ToonDescription.Add("SlowWhoop")
        ToonDescription.Add("BHV alarm")
        ToonDescription.Add("Cis Gis Alarm")
        For sndrow = 0 To 7
            SoundsGrid("SoundsCombo", sndrow).Value = "Toon 2"
            SoundsGrid("SoundDescryption", sndrow).Value = "440Hz 3sec"
        Next

        OtherSoundsGrid.RowCount = 8
        ' This combo has a leading blank, so its items sit one place after the SoundsCombo items.
        ' A blank cell means no sound for that row, as for Muziek and Stil alarm.
        OtherSoundCombo.Items.Add("")
        For othsnd = 0 To 13
            If othsnd < 10 Then
                OtherSoundCombo.Items.Add("Toon " & (othsnd + 1).ToString)
            ElseIf othsnd = 10 Then
                OtherSoundCombo.Items.Add("Voortoon")
            Else
                OtherSoundCombo.Items.Add("Alarm " & (othsnd - 10).ToString)
            End If
            If othsnd < 8 Then OtherSoundsGrid("OtherSoundVolume", othsnd).Value = 0.5
        Next
        OtherSoundsGrid("OtherSoundDescription", 0).Value = "Muziek"
        OtherSoundsGrid("OtherSoundDescription", 1).Value = "Omroep"
        OtherSoundsGrid("OtherSoundDescription", 2).Value = "Calamiteiten omroep"
        OtherSoundsGrid("OtherSoundDescription", 3).Value = "Ontruiming"
        OtherSoundsGrid("OtherSoundDescription", 4).Value = "Stil alarm"
        OtherSoundsGrid("OtherSoundDescription", 5).Value = "BHV 1"
        OtherSoundsGrid("OtherSoundDescription", 6).Value = "BHV 2"
        OtherSoundsGrid("OtherSoundDescription", 7).Value = "BHV 3"
        OtherSoundsGrid("OtherSoundCombo", 0).Value = ""
        OtherSoundsGrid("OtherSoundCombo", 1).Value = "Voortoon"
        OtherSoundsGrid("OtherSoundCombo", 2).Value = "Voortoon"
        OtherSoundsGrid("OtherSoundCombo", 3).Value = "Alarm 1"
        OtherSoundsGrid("OtherSoundCombo", 4).Value = ""
        OtherSoundsGrid("OtherSoundCombo", 5).Value = "Alarm 2"
        OtherSoundsGrid("OtherSoundCombo", 6).Value = "Alarm 3"
        OtherSoundsGrid("OtherSoundCombo", 7).Value = ""
        VoortoonCombo.Items.Clear()
        CalVoortoonCombo.Items.Clear()
        ' The eight descriptions are copied only after they are written above. The two combo texts
        ' are then set to entries from this list.
        For vtrow = 0 To OtherSoundsGrid.RowCount - 1
            VoortoonCombo.Items.Add(OtherSoundsGrid("OtherSoundDescription", vtrow).Value.ToString)
            CalVoortoonCombo.Items.Add(OtherSoundsGrid("OtherSoundDescription", vtrow).Value.ToString)
        Next
        VoortoonCombo.Text = "Omroep"
        CalVoortoonCombo.Text = "Calamiteiten omroep"

        ' Interface 1 inputs map to LT 1–8 and interface 2 inputs to LT 9–16.
        For ltinp = 1 To 8
            Int1InputsGrid("LTNum", ltinp - 1).Value = ltinp.ToString
            Int2InputsGrid("LTNum2", ltinp - 1).Value = (ltinp + 8).ToString
        Next

        ' Each description starts as the room number. Rows whose first column ends in "9" become
        ' VTR, which matches the extra floor-0 rows.
        For lokrow = 0 To LokalenGrid.RowCount - 1
            LokalenGrid("DescriptionCol", lokrow).Value = LokalenGrid("NrCol", lokrow).Value
            If Microsoft.VisualBasic.Right(LokalenGrid(0, lokrow).Value, 1) = "9" Then LokalenGrid("DescriptionCol", lokrow).Value = "VTR"
        Next

        ' ShowABRows runs before and after the loaders, so row visibility follows both the default
        ' grid and the loaded data.
        ShowABRows()
        LoadConfig()
        LoadClients()
        LoadABGrid()
        LoadLestijden()
        LoadAudioStreaming()
        LoadUsers()
        LoadInputs()
        ShowABRows()

        ' The group descriptions are reset to blank with numbers 1–15 before LoadGroups fills in
        ' the saved text.
        GrpDescrpGrid.RowCount = 15
        For grprow = 0 To GrpDescrpGrid.RowCount - 1
            GrpDescrpGrid("GrNrs", grprow).Value = (grprow + 1).ToString
            GrpDescrpGrid("GrpDescr", grprow).Value = ""
        Next
        LoadGroups()

        ' fill the time server list with the available time sources

        Dim s2() As String
        Dim timeservstr As String
        timeservstr = My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\Time servers.txt")
        ' Each CRLF-separated line becomes one list item; a trailing CRLF adds an empty item.
        s2 = Split(timeservstr, vbCrLf)
        For nm = 0 To s2.Length - 1
            NTPListBox.Items.Add(s2(nm))
        Next

        ' tries limits the waits for the case where only the loopback address is found (10 waits),
        ' and tries2 limits the waits after a lookup that throws (20). Each wait is one second,
        ' through WaitDoevents.
        Dim tries As Integer = 10

        Dim tries2 As Integer = 20
        Do
            Try
                Dim hostName As String = System.Net.Dns.GetHostName()

                Dim ipe As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(hostName)

                Dim ipa As System.Net.IPAddress() = ipe.AddressList
                For Each ipAddress As System.Net.IPAddress In ipa
                    If IsIpValid(ipAddress.ToString) Then MyIPCombo.Items.Add(ipAddress.ToString)
                Next
                ' With no valid address the combo is empty, this line throws, and the attempt
                ' counts as a failure in the Catch.
                MyIPCombo.SelectedIndex = 0
            Catch ex As Exception
                tries2 -= 1
                WaitDoevents(1000)
                ' After tries2 reaches 0 the loop does not retry but carries on with whatever
                ' addresses were found.
                If tries2 > 0 Then Continue Do
            End Try
            FillAddressCombo()
            s2 = Split(My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "SERVERDATA", Nothing), ":")
            CurrentIP = s2(0)
            DataServerPort.Text = s2(1)

            Dim ipi As Integer = MyIPCombo.FindString("127.0.0.1")
            If (MyIPCombo.Items.Count = 1 And ipi <> -1 And s2(0) <> "127.0.0.1") And tries > 0 Then
                tries -= 1
                WaitDoevents(1000)
                Continue Do

            End If
            Exit Do
        Loop
        Try
            ' Setting Text to an address the combo may not hold is wrapped in Try so the form
            ' keeps loading.
            MyIPCombo.Text = CurrentIP
        Catch ex As Exception
        End Try

        'set udp receive buffer of "Server1" to 500kb ( normally 88kb)
        DataServerStart_Click(Nothing, Nothing)
        ' 1024 * 500 gives a receive buffer of 512000 bytes.
        Server1.Socket.ReceiveBufferSize = 1024 * 500

        SecondTimer.Enabled = True

        If TimeserverActive.Checked = True Then
            NTPBackgroundWorker.RunWorkerAsync()
        End If
        ' SyncDay and SyncMinute record the day and minute at startup before the timers and the
        ' watchdog worker start.
        SyncDay = Now.Day
        SyncMinute = Now.Minute
        StartupFlag = False
        ReceiveTimer.Enabled = True
        WatchdogBackgroundWorker.RunWorkerAsync()
        ' startup servers
        If SerieleRadio.Checked = True Then

            Try
                ' The first six characters, trimmed, give the port name: "COM3    USB Serial
                ' (COM3)" gives "COM3" and "COM255 ..." gives "COM255". The blank entry makes
                ' PortName throw, which the empty Catch absorbs.
                SerialPort1.PortName = Trim(Microsoft.VisualBasic.Left(RS232Grid("RSPort", 0).Value, 6))
                ' The port opens only when that row's active checkbox is ticked.
                If RS232Grid("RS232Active", 0).Value = True Then SerialPort1.Open()

            Catch ex As Exception
            End Try

            Try
                SerialPort2.PortName = Trim(Microsoft.VisualBasic.Left(RS232Grid("RSPort", 1).Value, 6))
                If RS232Grid("RS232Active", 1).Value = True Then SerialPort2.Open()

            Catch ex As Exception
            End Try
        End If


        ' In network mode the RS232 settings are greyed out and cannot be edited.
        If NetwerkRadio.Checked = True Then
            RS232Grid.Enabled = False
        Else
            RS232Grid.Enabled = True
        End If
        SendGetDCF()


        ShowABRows()

        SendComs(AllComPorts)
        ' The handlers are called directly with Nothing so the current MaxGrp and MaxLT choices
        ' take effect without a user change.
        MaxGrp_SelectedIndexChanged(Nothing, Nothing)
        MaxLT_SelectedIndexChanged(Nothing, Nothing)

        SecondTimer.Enabled = True


        ' The Log.txt line is appended because the append argument is True.
        My.Computer.FileSystem.WriteAllText(Variables.DataDir & "Log.txt", Format(Now, "dd-MM-yy  HH:mm:ss") & "      Services gestart" & vbCrLf, True)

        If SerieleRadio.Checked = True Then
            Try
                ' Each reader worker starts only for a port that was opened above. RunWorkerAsync
                ' throws if the worker is already busy, which the Catch absorbs.
                If SerialPort1.IsOpen = True Then Serial1InBackground.RunWorkerAsync()

            Catch ex As Exception
            End Try

            Try
                If SerialPort2.IsOpen = True Then Serial2InBackground.RunWorkerAsync()

            Catch ex As Exception
            End Try
        End If

        YearCalender.TestBlocked()

        SendBusy(False, "", "")
        ClientCall = -1
    End Sub

    Private Sub DataServerStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataServerStart.Click
        ' Listens on all addresses of this PC at the data port; runs at once, since Config_Load
        ' sets the receive buffer right after it. Faults go to lblStatus (no desktop as a service).
        If Server1.Active Then Exit Sub
        Try
            Server1.Listen(New System.Net.IPEndPoint(System.Net.IPAddress.Any, Val(DataServerPort.Text)))
            ' Start and Abort are swapped so that only one of them can be clicked at a time.
            DataServerStart.Enabled = False
            DataServerAbort.Enabled = True
            lblStatus.Text = Format(Now, "dd-MM-yy  HH:mm:ss") & vbTab & "Dataserver gestart, poort " & DataServerPort.Text & vbCrLf & lblStatus.Text
        Catch ex As Exception
            lblStatus.Text = Format(Now, "dd-MM-yy  HH:mm:ss") & vbTab & "Dataserver niet gestart: " & ex.Message & vbCrLf & lblStatus.Text
        End Try
    End Sub

    ''' <summary>
    ''' Closing Server1 re-enables Start, so the Click handler above can be run again to listen
    ''' anew.
    ''' </summary>
    Private Sub DataServerAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataServerAbort.Click
        Server1.Close()
        DataServerStart.Enabled = True
        DataServerAbort.Enabled = False
        lblStatus.Text = Format(Now, "dd-MM-yy  HH:mm:ss") & vbTab & "Dataserver gestopt" & vbCrLf & lblStatus.Text
    End Sub

    ''' <summary>
    ''' Socket errors are added to the top of lblStatus, like the start and stop lines, so the
    ''' newest message is shown first.
    ''' </summary>
    Private Sub Server1_Error(ByVal sender As Object, ByVal e As System.IO.ErrorEventArgs) Handles Server1.Error
        lblStatus.Text = Format(Now, "dd-MM-yy  HH:mm:ss") & vbTab & e.GetException.Message & vbCrLf & lblStatus.Text
    End Sub

    ''' <summary>
    ''' Each received block is queued as the sender IP, then three Chr(255) marks, then the data
    ''' decoded with Encoding.Default. The reader of NetwStringQueue can split the sender from the
    ''' message on those marks, since the client format itself uses a single Chr(255).
    ''' </summary>
    Private Sub Server1_Receive(ByVal sender As Object, ByVal e As Dart.Sockets.ReceiveEventArgs) Handles Server1.Receive
        ' One connection carries one message: from a client "Cmd" & Chr(255) & ..., from a
        ' network card "<dataport><1 char>" & Chr(254) & Chr(254) & "I...O".
        NetwStringQueue.Enqueue(e.RemoteEndPoint.Address.ToString & Chr(255) & Chr(255) & Chr(255) & System.Text.Encoding.Default.GetString(e.Data))
    End Sub


End Class
