Imports System.Windows.Forms
Imports System.Threading
Imports System
Imports System.IO.Ports
Imports System.Media
Imports System.Net.Mail
Imports System.ServiceProcess
Imports System.Text
Imports System.Globalization.CultureInfo
Imports NAudio.Wave

Partial Public Class Config
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each tick drains the shared NetwStringQueue one message at a time. A message is split into a
    ''' sender part and a field list, and the first field picks a handler. Most handlers end with
    ''' "Continue Do" only while more messages are queued. Otherwise control falls through the
    ''' remaining If tests, which cannot match, and leaves at Exit Do. An unmatched message also
    ''' ends the tick, so any later queued messages wait for the next tick.
    ''' </summary>
    Private Sub ReceiveTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReceiveTimer.Tick
        ' The timer stays off while messages are handled, so Application.DoEvents below cannot run
        ' the next tick inside this one; it is switched on again at the end.
        ReceiveTimer.Enabled = False

        ' The Try sits inside the Do so that "Continue Do" can restart with the next message. Any
        ' exception jumps to the Catch and then to Exit Do, which drops the message that was
        ' already dequeued and ends this tick.
        Do
        Try

            ' In demo mode, incoming network messages are discarded instead of being left to pile
            ' up in the queue.
            If DemoMode = True Then
                NetwStringQueue.Clear()
                Exit Do
            End If

            Dim StringItem As String = ""
            Dim CommandString() As String = Nothing
            Dim ClientTCPString() As String = Nothing

            ' With an empty queue nothing below runs and the loop ends at once.
            If NetwStringQueue.Count <> 0 Then

                ' WatchdogCounter1 is set back to 1 each time a message is taken from the queue.
                WatchdogCounter1 = 1

                ' Label13 shows how many messages are still waiting after this one. It is
                ' refreshed and messages are pumped so the count is visible during long handlers.
                StringItem = NetwStringQueue.Dequeue()
                Label13.Text = NetwStringQueue.Count.ToString
                Label13.Refresh()
                Application.DoEvents()

                ' The part before the triple Chr(255) marker is compared below with the audio
                ' interface IP addresses, so it holds the sender address. The part after it is
                ' split on single Chr(255) into fields. Field 0 is the command, fields 1 and 2 are
                ' matched against a client's IP address and data port, and the payload starts at
                ' field 3.
                CommandString = Split(StringItem, Chr(255) & Chr(255) & Chr(255))
                ClientTCPString = Split(CommandString(1), Chr(255))

                ' In network mode, data from the two audio interfaces defined in
                ' AudioStreamingGrid rows 0 and 1 is routed to Ser1Queue or Ser2Queue. Each check
                ' uses "And", so both sides of the test are always evaluated.
                If NetwerkRadio.Checked Then
                    If AudioStreamingGrid.Item("AudioIntActive", 0).Value = True And CommandString(0) = AudioStreamingGrid.Item("AudioIntIP", 0).Value Then
                        Dim ClientSerie1() As String = Split(CommandString(1), Chr(254) & Chr(254))
                        ' The text before the double Chr(254) loses its last character before it
                        ' is compared with the interface data port. For example, "1234X" becomes
                        ' "1234". Only when the port matches is the text after the marker queued.
                        If Strings.Left(ClientSerie1(0), Len(ClientSerie1(0)) - 1) = AudioStreamingGrid.Item("AudioIntDataPort", 0).Value Then
                            Ser1Queue.Enqueue(ClientSerie1(1))
                        End If
                        ' Audio interface data skips the command handlers only while more messages
                        ' are queued. Otherwise it still passes through the command tests below.
                        If NetwStringQueue.Count > 0 Then Continue Do
                    End If
                    If AudioStreamingGrid.Item("AudioIntActive", 1).Value = True And CommandString(0) = AudioStreamingGrid.Item("AudioIntIP", 1).Value Then
                        Dim ClientSerie2() As String = Split(CommandString(1), Chr(254) & Chr(254))
                        If Strings.Left(ClientSerie2(0), Len(ClientSerie2(0)) - 1) = AudioStreamingGrid.Item("AudioIntDataPort", 1).Value Then
                            Ser2Queue.Enqueue(ClientSerie2(1))
                        End If
                        If NetwStringQueue.Count > 0 Then Continue Do
                    End If
                End If

                ' Any message other than the communication test ends the self-test period. The log
                ' line is written once, because the flag is cleared right after it.
                If InStr(StringItem, "ComTest" & vbTab & "TALNODEX") = 0 Then
                    If StartSelftestPeriod Then DataRecieveTxt.Text = Format(Now, "dd-MM-yy  HH:mm:ss") & vbTab & "Communicatie test periode beëindigd" & vbCrLf & DataRecieveTxt.Text
                    StartSelftestPeriod = False
                End If

                ' Field 3 carries ClientTrue or ClientFalse, and field 5 holds one status
                ' character per client. Only grid rows 0 to 3 are checked. ActiveFound starts
                ' True, and it is set False whenever a client's state needs to be broadcast again.
                If ClientTCPString(0) = "ClientActive" Then

                    If ClientTCPString(3) = "ClientTrue" Or ClientTCPString(3) = "ClientFalse" Then

                        Dim ActiveFound As Boolean = True
                        For i As Integer = 0 To 3
                            If ClientGrid.Item("CLIPAdres", i).Value = ClientTCPString(1) And ClientGrid.Item("CLDataPort", i).Value = ClientTCPString(2) Then
                                ' A live client whose row is marked active gets a timer value of
                                ' 30, and an inactive row gets 0.
                                If ClientTCPString(3) = "ClientTrue" Then
                                    If ClientGrid.Item("CLActive", i).Value = True Then
                                        ClientActiveTimer(i) = 30
                                    Else
                                        ClientActiveTimer(i) = 0
                                    End If
                                    ' Mid is 1-based, so row i reads character i + 1. For example,
                                    ' with status "1021", row 1 reads "0", so SendAllData(1) is
                                    ' called if that row is active.
                                    If Mid(ClientTCPString(5), i + 1, 1) = "0" And ClientGrid.Item("CLActive", i).Value = True Then
                                        SendAllData(i)
                                        ActiveFound = False
                                    End If
                                    ' A "2" for this row clears its timer regardless of the row's
                                    ' active flag.
                                    If Mid(ClientTCPString(5), i + 1, 1) = "2" Then
                                        ClientActiveTimer(i) = 0
                                        ActiveFound = False
                                    End If
                                End If
                                If ClientTCPString(3) = "ClientFalse" Then
                                    ' A client that reports ClientFalse triggers a broadcast only
                                    ' if it was still counted as live (timer above 0).
                                    If ClientActiveTimer(i) > 0 Then ActiveFound = False
                                    ClientActiveTimer(i) = 0
                                End If
                            End If
                        Next
                        ' The new set of active clients goes to every client. In serial mode it
                        ' also goes out on all COM ports.
                        If ActiveFound = False Then
                            SendAllClientsActive()
                            If SerieleRadio.Checked = True Then SendComs(AllComPorts)
                        End If
                        If NetwStringQueue.Count > 0 Then Continue Do
                    End If
                End If

                ' Configuration file sync pattern: the payload in field 3 is written as the new
                ' file and the data is reloaded. The file is then read back and broadcast as
                ' "name, own IP, own port" plus one character per file byte.
                If ClientTCPString(0) = "Clients.Dat" Then
                    Dim ClientTCPByte() As Byte = System.Text.Encoding.Default.GetBytes(ClientTCPString(3))
                    My.Computer.FileSystem.WriteAllBytes(DataDir & "Clients.Dat", ClientTCPByte, False)
                    LoadClients()
                    Dim ClientTCP As String = "Clients.Dat" & Chr(255) & MyIPCombo.Text & Chr(255) & DataServerPort.Text & Chr(255)
                    ClientTCPByte = My.Computer.FileSystem.ReadAllBytes(DataDir & "Clients.Dat")
                    For t As Integer = 0 To ClientTCPByte.Length - 1
                        ClientTCP = ClientTCP & Chr(ClientTCPByte(t))
                    Next
                    ' When a broadcast is flagged as still running, TestIfSendToAllBusy is called
                    ' before the next SendTCPToAll2.
                    If SendToAllBusy = True Then TestIfSendToAllBusy()
                    SendTCPToAll2(ClientTCP)
                    If NetwStringQueue.Count > 0 Then Continue Do
                End If

                If ClientTCPString(0) = "Config.Dat" Then
                    Dim ClientTCPByte() As Byte = System.Text.Encoding.Default.GetBytes(ClientTCPString(3))
                    My.Computer.FileSystem.WriteAllBytes(DataDir & "Config.Dat", ClientTCPByte, False)
                    LoadConfig()
                    Dim ClientTCP As String = "Config.Dat" & Chr(255) & MyIPCombo.Text & Chr(255) & DataServerPort.Text & Chr(255)
                    ClientTCPByte = My.Computer.FileSystem.ReadAllBytes(DataDir & "Config.Dat")
                    For t As Integer = 0 To ClientTCPByte.Length - 1
                        ClientTCP = ClientTCP & Chr(ClientTCPByte(t))
                    Next
                    If SendToAllBusy = True Then TestIfSendToAllBusy()
                    SendTCPToAll2(ClientTCP)
                    If NetwStringQueue.Count > 0 Then Continue Do
                End If

                ' Field 3 is converted implicitly to Boolean. True means the sender opened the
                ' configuration. The busy message uses the client's description, or its 1-based
                ' row number when the description is empty.
                If ClientTCPString(0) = "ConfigAcces" Then
                    If ClientTCPString(3) Then
                        For i As Integer = 0 To ClientGrid.RowCount - 1
                            If ClientGrid.Item("CLIPAdres", i).Value = ClientTCPString(1) And ClientGrid.Item("CLDataPort", i).Value = ClientTCPString(2) Then
                                If ClientGrid.Item("CLDescription", i).Value = "" Then
                                    SendBusy(True, "Configuratie geopend door client " & (i + 1).ToString, "")
                                Else
                                    SendBusy(True, "Configuratie geopend door:" + vbCrLf + ClientGrid.Item("CLDescription", i).Value, "")
                                End If
                                Exit For
                            End If
                        Next
                        ' A non-empty field 4 is appended to ConfigLog.txt with a timestamp.
                        If ClientTCPString(4) <> "" Then My.Computer.FileSystem.WriteAllText(DataDir & "ConfigLog.txt", Format(Now, "dd-MM-yy   HH:mm:ss") & "   Configuratie geopend door: " & ClientTCPString(4) & vbCrLf, True)
                    Else
                        ' When the configuration is closed, the sender's row is marked live again
                        ' (30) and the busy message is cleared.
                        For i As Integer = 0 To ClientGrid.RowCount - 1
                            If ClientGrid.Item("CLIPAdres", i).Value = ClientTCPString(1) And ClientGrid.Item("CLDataPort", i).Value = ClientTCPString(2) Then
                                ClientActiveTimer(i) = 30
                                Exit For
                            End If
                        Next
                        SendBusy(False, "", "")
                    End If
                    If NetwStringQueue.Count > 0 Then Continue Do
                End If

                ' Unlike the other files, this one takes its payload from field 4. Its handler is
                ' wrapped in its own Try, which skips the rest of the handler on an error but does
                ' not end the tick.
                If ClientTCPString(0) = "ABData2.Dat" Then
                    Try
                        Dim ClientTCPByte() As Byte = System.Text.Encoding.Default.GetBytes(ClientTCPString(4))
                        My.Computer.FileSystem.WriteAllBytes(DataDir & "ABData2.Dat", ClientTCPByte, False)
                        LoadABGrid()
                        ' Messages are pumped for one second after reloading, before the data is
                        ' echoed on. The timer is off, so this cannot start another tick.
                        Dim StartTime As Date = Now
                        Dim EndTime As Date = StartTime.AddMilliseconds(1000)
                        Do While EndTime > Now
                            Application.DoEvents()
                        Loop
                        ' The received bytes are echoed as they are, without reading the file
                        ' back. They are sent to every client except the sender named by fields 1
                        ' and 2.
                        Dim ClientTCP As String = "ABData2.Dat" & Chr(255) & MyIPCombo.Text & Chr(255) & DataServerPort.Text & Chr(255)
                        For t As Integer = 0 To ClientTCPByte.Length - 1
                            ClientTCP = ClientTCP & Chr(ClientTCPByte(t))
                        Next
                        SendTCPToAllExcept(ClientTCP, ClientTCPString(1), ClientTCPString(2))
                        If NetwStringQueue.Count > 0 Then Continue Do
                    Catch ex As Exception
                    End Try
                End If

                ' After reloading the audio streaming settings, ShowABRows refreshes the grid
                ' rows. There is then a one-second pause, and the data is sent to all clients,
                ' including the sender.
                If ClientTCPString(0) = "AudioStreaming.Dat" Then
                    Dim ClientTCPByte() As Byte = System.Text.Encoding.Default.GetBytes(ClientTCPString(3))
                    My.Computer.FileSystem.WriteAllBytes(DataDir & "AudioStreaming.Dat", ClientTCPByte, False)
                    LoadAudioStreaming()
                    ShowABRows()
                    Dim StartTime As Date = Now
                    Dim EndTime As Date = StartTime.AddMilliseconds(1000)
                    Do While EndTime > Now
                        Application.DoEvents()
                    Loop
                    Dim ClientTCP As String = "AudioStreaming.Dat" & Chr(255) & MyIPCombo.Text & Chr(255) & DataServerPort.Text & Chr(255)
                    For t As Integer = 0 To ClientTCPByte.Length - 1
                        ClientTCP = ClientTCP & Chr(ClientTCPByte(t))
                    Next
                    If SendToAllBusy = True Then TestIfSendToAllBusy()
                    SendTCPToAll2(ClientTCP)
                    If NetwStringQueue.Count > 0 Then Continue Do
                End If

                ' Group data is read back like the other files, but like ABData2 it skips the
                ' sender when rebroadcasting.
                If ClientTCPString(0) = "GrpData.Dat" Then
                    Dim ClientTCPByte() As Byte = System.Text.Encoding.Default.GetBytes(ClientTCPString(3))
                    My.Computer.FileSystem.WriteAllBytes(DataDir & "GrpData.Dat", ClientTCPByte, False)
                    LoadGroups()
                    Dim ClientTCP As String = "GrpData.Dat" & Chr(255) & MyIPCombo.Text & Chr(255) & DataServerPort.Text & Chr(255)
                    ClientTCPByte = My.Computer.FileSystem.ReadAllBytes(DataDir & "GrpData.Dat")
                    For t As Integer = 0 To ClientTCPByte.Length - 1
                        ClientTCP = ClientTCP & Chr(ClientTCPByte(t))
                    Next
                    SendTCPToAllExcept(ClientTCP, ClientTCPString(1), ClientTCPString(2))
                    If NetwStringQueue.Count > 0 Then Continue Do
                End If

                If ClientTCPString(0) = "Users.Dat" Then
                    Dim ClientTCPByte() As Byte = System.Text.Encoding.Default.GetBytes(ClientTCPString(3))
                    My.Computer.FileSystem.WriteAllBytes(DataDir & "Users.Dat", ClientTCPByte, False)
                    LoadUsers()
                    Dim ClientTCP As String = "Users.Dat" & Chr(255) & MyIPCombo.Text & Chr(255) & DataServerPort.Text & Chr(255)
                    ClientTCPByte = My.Computer.FileSystem.ReadAllBytes(DataDir & "Users.Dat")
                    For t As Integer = 0 To ClientTCPByte.Length - 1
                        ClientTCP = ClientTCP & Chr(ClientTCPByte(t))
                    Next
                    If SendToAllBusy = True Then TestIfSendToAllBusy()
                    SendTCPToAll2(ClientTCP)
                    If NetwStringQueue.Count > 0 Then Continue Do
                End If

                If ClientTCPString(0) = "Inputs.Dat" Then
                    Dim ClientTCPByte() As Byte = System.Text.Encoding.Default.GetBytes(ClientTCPString(3))
                    My.Computer.FileSystem.WriteAllBytes(DataDir & "Inputs.Dat", ClientTCPByte, False)
                    LoadInputs()
                    Dim ClientTCP As String = "Inputs.Dat" & Chr(255) & MyIPCombo.Text & Chr(255) & DataServerPort.Text & Chr(255)
                    ClientTCPByte = My.Computer.FileSystem.ReadAllBytes(DataDir & "Inputs.Dat")
                    For t As Integer = 0 To ClientTCPByte.Length - 1
                        ClientTCP = ClientTCP & Chr(ClientTCPByte(t))
                    Next
                    If SendToAllBusy = True Then TestIfSendToAllBusy()
                    SendTCPToAll2(ClientTCP)
                    If NetwStringQueue.Count > 0 Then Continue Do
                End If

                ' Field 3 "False" stops the call worker. The cancel flag is set again on each
                ' pass, and the wait lasts at most 200 × 50 ms = 10 s before the flag is cleared.
                ' Exit Do then ends the tick even when more messages are queued.
                If ClientTCPString(0) = "SetCallRelays" Then
                    If ClientTCPString(3) = "False" Then
                        CallCancel = True
                        CallOn = False
                        Dim cancelcount As Integer = 0
                        While CallBackgroundWorker.IsBusy And cancelcount < 200
                            cancelcount = cancelcount + 1
                            Application.DoEvents()
                            Thread.Sleep(50)
                            CallCancel = True
                        End While
                        CallCancel = False
                        Exit Do
                    End If
                    ' ClientCall becomes the 1-based row of the sender, with the last matching row
                    ' winning, or stays -1 if no row matches. A field 3 that is neither "True" nor
                    ' "False" only resets ClientCall.
                    ClientCall = -1
                    If ClientTCPString(3) = "True" Then
                        CallOn = True
                        For i As Integer = 0 To ClientGrid.RowCount - 1
                            If ClientGrid.Item("CLIPAdres", i).Value = ClientTCPString(1) And ClientGrid.Item("CLDataPort", i).Value = ClientTCPString(2) Then
                                ClientCall = i + 1
                            End If
                        Next
                        CallBuffer = ClientTCPString(4)
                        ' CallBuffer is set before the worker starts. If the worker is already
                        ' running, it is not restarted and only the buffer changes.
                        If CallBackgroundWorker.IsBusy = False Then CallBackgroundWorker.RunWorkerAsync()
                    End If
                    If NetwStringQueue.Count > 0 Then Continue Do
                End If

                ' Before calamity relays are handled, any running Lestijden or Call worker is
                ' stopped, each with the same 10-second limit. The calamity worker itself is
                ' stopped only for "False".
                If ClientTCPString(0) = "SetCalamiteitenRelays" Then
                    If LestijdenBackgroundWorker.IsBusy = True Then
                        LestijdCancel = True
                        Dim cancelcount As Integer = 0
                        While LestijdenBackgroundWorker.IsBusy And cancelcount < 200
                            cancelcount = cancelcount + 1
                            Application.DoEvents()
                            Thread.Sleep(50)
                            LestijdCancel = True
                        End While
                        LestijdCancel = False
                    End If
                    If CallBackgroundWorker.IsBusy = True Then
                        CallCancel = True
                        Dim cancelcount As Integer = 0
                        While CallBackgroundWorker.IsBusy And cancelcount < 200
                            cancelcount = cancelcount + 1
                            Application.DoEvents()
                            Thread.Sleep(50)
                            CallCancel = True
                        End While
                        CallCancel = False
                    End If
                    If ClientTCPString(3) = "False" Then
                        CalamiteitenCancel = True
                        Dim cancelcount As Integer = 0
                        While CalamiteitenBackgroundWorker.IsBusy And cancelcount < 200
                            cancelcount = cancelcount + 1
                            Application.DoEvents()
                            Thread.Sleep(50)
                            CalamiteitenCancel = True
                        End While
                        CalamiteitenCancel = False
                    End If
                    ClientCall = -1
                    ' This start path mirrors SetCallRelays, using CalamiteitenBuffer from field 4
                    ' and the same ClientCall lookup.
                    If ClientTCPString(3) = "True" Then
                        For i As Integer = 0 To ClientGrid.RowCount - 1
                            If ClientGrid.Item("CLIPAdres", i).Value = ClientTCPString(1) And ClientGrid.Item("CLDataPort", i).Value = ClientTCPString(2) Then
                                ClientCall = i + 1
                            End If
                        Next
                        CalamiteitenBuffer = ClientTCPString(4)
                        If CalamiteitenBackgroundWorker.IsBusy = False Then CalamiteitenBackgroundWorker.RunWorkerAsync()
                    End If
                    If NetwStringQueue.Count > 0 Then Continue Do
                End If

                If ClientTCPString(0) = "SetAlarm" Then
                    ' Field 4 "True" starts the alarm, and a running Lestijden worker is stopped
                    ' first. Unlike the other waits, this loop does not set LestijdCancel again or
                    ' clear it afterwards.
                    If ClientTCPString(4) = "True" Then
                        If LestijdenBackgroundWorker.IsBusy = True Then
                            LestijdCancel = True
                            Dim cancelcount As Integer = 0
                            While LestijdenBackgroundWorker.IsBusy And cancelcount < 200
                                cancelcount = cancelcount + 1
                                Application.DoEvents()
                                Thread.Sleep(50)
                            End While
                        End If
                    End If
                    ' Field 3 holds the commands for interface 1 and interface 2, separated by
                    ' "TALNODEX". Without the separator, ISend(1) does not exist, and the Catch
                    ' ends the tick.
                    Dim ISend() As String = Split(ClientTCPString(3), "TALNODEX")
                    If ISend(0) <> "" Then SendToInt1(ISend(0))
                    If ISend(1) <> "" Then SendToInt2(ISend(1))
                    ' The alarm setup runs only on the first "True", so repeated alarm messages do
                    ' not restart sound or the busy notice. Field 5 is the 1-based client number,
                    ' which is why 1 is subtracted to get the grid row.
                    If ClientTCPString(4) = "True" And AlarmOn = False Then
                        Dim ClientName As String = ClientGrid.Item("CLDescription", CInt(ClientTCPString(5)) - 1).Value
                        If Trim(ClientName) = "" Then ClientName = ClientTCPString(5)
                        SendBusy(True, "Ontruimings alarm actief" & vbCrLf & "Gestart op client " & ClientName, "")
                        AlarmOn = True
                        PCCallOn = True
                        If SerieleRadio.Checked Then
                            SendToInt1(AudioIntPC)
                            SendToInt2(AudioIntPC)
                        Else
                            SendToInt1(AudioIntIpam)
                            SendToInt2(AudioIntIpam)
                            ' The network-mode sound command is "S", then the sound's index in
                            ' OtherSoundCombo as three digits, then the volume × 100 as three
                            ' digits, then "2". For example, index 4 at volume 0.75 gives
                            ' "S0040752". Row 3 of OtherSoundsGrid holds the alarm sound.
                            SendToInt1("S" & Format(OtherSoundCombo.Items.IndexOf(OtherSoundsGrid.Item("OtherSoundCombo", 3).Value), "000") & Format(OtherSoundsGrid.Item("OtherSoundVolume", 3).Value * 100, "000") & "2")
                            SendToInt2("S" & Format(OtherSoundCombo.Items.IndexOf(OtherSoundsGrid.Item("OtherSoundCombo", 3).Value), "000") & Format(OtherSoundsGrid.Item("OtherSoundVolume", 3).Value * 100, "000") & "2")
                        End If
                        If SerieleRadio.Checked Then
                            Dim AudioVolume As Single = OtherSoundsGrid.Item("OtherSoundVolume", 3).Value
                            ' In serial mode the PC plays the alarm sound itself. The MP3 is taken
                            ' from the Geluiden folder under the program directory and played on
                            ' the sound card chosen in SoundCardsCombo.
                            PlayaudioLoopFile = Application.StartupPath + "\Geluiden\" + OtherSoundsGrid.Item("OtherSoundCombo", 3).Value + ".mp3"
                            PlayMP3_2.PlayerMP3_2(PlayaudioLoopFile, SoundCardsCombo.SelectedIndex, AudioVolume, True)
                        End If
                    Else
                        ' Any field 4 other than "True" switches both interfaces off and clears
                        ' the alarm, PC call and BHV flags. It also stops the MP3 player, which
                        ' ends a BHV alarm too.
                        SendToInt1(AudioIntAllOff)
                        SendToInt2(AudioIntAllOff)
                        SendBusy(False, "", "")
                        AlarmOn = False
                        PCCallOn = False
                        BHVAlarmOn = False
                        PlayMP3_2.PlayerMP3Stop_2()
                        ' The music commands stored by SetRadioRelays are sent again only when
                        ' ResetMusic is checked. Otherwise music is recorded as off.
                        If ResetMusic.Checked Then
                            If MusicOnBuf1 <> "" Then SendToInt1(MusicOnBuf1)
                            If MusicOnBuf2 <> "" Then SendToInt2(MusicOnBuf2)
                        Else
                            MusicOn = False
                        End If

                    End If
                    If NetwStringQueue.Count > 0 Then Continue Do
                End If

                ' For SetBhv, field 3 starts or stops the alarm, field 4 is a number whose sound
                ' lives in OtherSoundsGrid row field 4 + 4, field 5 is the 1-based client, and
                ' field 6 holds the interface commands. For example, field 4 "1" uses row 5.
                If ClientTCPString(0) = "SetBhv" Then
                    If ClientTCPString(3) = "True" Then
                        If LestijdenBackgroundWorker.IsBusy = True Then
                            LestijdCancel = True
                            Dim cancelcount As Integer = 0
                            While LestijdenBackgroundWorker.IsBusy And cancelcount < 200
                                cancelcount = cancelcount + 1
                                Application.DoEvents()
                                Thread.Sleep(50)
                                LestijdCancel = True
                            End While
                            LestijdCancel = False
                        End If
                        If CallBackgroundWorker.IsBusy = True Then
                            CallCancel = True
                            Dim cancelcount As Integer = 0
                            While CallBackgroundWorker.IsBusy And cancelcount < 200
                                cancelcount = cancelcount + 1
                                Application.DoEvents()
                                Thread.Sleep(50)
                                CallCancel = True
                            End While
                            CallCancel = False
                        End If
                    End If
                    ' The interface commands from field 6 are sent in both cases. A "False" BHV
                    ' message does nothing more than this.
                    Dim ISend() As String = Split(ClientTCPString(6), "TALNODEX")
                    If ISend(0) <> "" Then SendToInt1(ISend(0))
                    If ISend(1) <> "" Then SendToInt2(ISend(1))
                    If ClientTCPString(3) = "True" Then
                        Dim ClientName As String = ClientGrid.Item("CLDescription", CInt(ClientTCPString(5)) - 1).Value
                        If Trim(ClientName) = "" Then ClientName = ClientTCPString(5)
                        SendBusy(True, "BHV " & ClientTCPString(4) & " alarm actief" & vbCrLf & "Gestart op client " & ClientName, "")
                        BHVAlarmOn = True
                        ' The sound output follows the same serial and network split as SetAlarm,
                        ' but uses the row chosen by the BHV number instead of row 3.
                        If SerieleRadio.Checked Then
                            SendToInt1(AudioIntPC)
                            SendToInt2(AudioIntPC)
                        Else
                            SendToInt1(AudioIntIpam)
                            SendToInt2(AudioIntIpam)
                            SendToInt1("S" & Format(OtherSoundCombo.Items.IndexOf(OtherSoundsGrid.Item("OtherSoundCombo", CInt(ClientTCPString(4)) + 4).Value), "000") & Format(OtherSoundsGrid.Item("OtherSoundVolume", CInt(ClientTCPString(4)) + 4).Value * 100, "000") & "2")
                            SendToInt2("S" & Format(OtherSoundCombo.Items.IndexOf(OtherSoundsGrid.Item("OtherSoundCombo", CInt(ClientTCPString(4)) + 4).Value), "000") & Format(OtherSoundsGrid.Item("OtherSoundVolume", CInt(ClientTCPString(4)) + 4).Value * 100, "000") & "2")
                        End If
                        If SerieleRadio.Checked Then
                            Dim AudioVolume As Single = OtherSoundsGrid.Item("OtherSoundVolume", CInt(ClientTCPString(4)) + 4).Value
                            PlayaudioLoopFile = Application.StartupPath + "\Geluiden\" + OtherSoundsGrid.Item("OtherSoundCombo", CInt(ClientTCPString(4)) + 4).Value + ".mp3"
                            PlayMP3_2.PlayerMP3_2(PlayaudioLoopFile, SoundCardsCombo.SelectedIndex, AudioVolume, True)
                        End If
                    End If

                    If NetwStringQueue.Count > 0 Then Continue Do
                End If

                If ClientTCPString(0) = "ManLT" Then
                    ' The value in field 3 is passed to SetInpLT with 0 as the first argument.
                    SetInpLT(0, ClientTCPString(3))
                    If NetwStringQueue.Count > 0 Then Continue Do
                End If

                If ClientTCPString(0) = "SetRadioRelays" Then

                    ' Radio commands are sent to each interface and remembered in MusicOnBuf1 and
                    ' MusicOnBuf2. SetAlarm replays them from there when an alarm ends.
                    Dim ISend() As String = Split(ClientTCPString(3), "TALNODEX")
                    If ISend(0) <> "" Then
                        SendToInt1(ISend(0))
                        MusicOnBuf1 = ISend(0)
                    End If
                    If ISend(1) <> "" Then
                        SendToInt2(ISend(1))
                        MusicOnBuf2 = ISend(1)
                    End If

                    ' Turning the radio off clears the remembered commands, so a later alarm reset
                    ' does not switch music back on.
                    If ClientTCPString(4) = "False" Then
                        MusicOnBuf1 = ""
                        MusicOnBuf2 = ""
                    End If

                    ' Field 4 is converted implicitly to Boolean for MusicOn and is passed on
                    ' unchanged to SendSetRadio.
                    MusicOn = ClientTCPString(4)
                    SendSetRadio(ClientTCPString(4))
                    If NetwStringQueue.Count > 0 Then Continue Do
                End If

                ' Here the one-second pause comes after writing and before LoadLestijden. The file
                ' is then read back and broadcast to all clients. Errors only abandon this
                ' handler.
                If ClientTCPString(0) = "Lestijden.Dat" Then
                    Try
                        Dim ClientTCPByte() As Byte = System.Text.Encoding.Default.GetBytes(ClientTCPString(3))
                        My.Computer.FileSystem.WriteAllBytes(DataDir & "Lestijden.Dat", ClientTCPByte, False)
                        Dim StartTime As Date = Now
                        Dim EndTime As Date = StartTime.AddMilliseconds(1000)
                        Do While EndTime > Now
                            Application.DoEvents()
                        Loop
                        LoadLestijden()
                        Dim ClientTCP As String = "Lestijden.Dat" & Chr(255) & MyIPCombo.Text & Chr(255) & DataServerPort.Text & Chr(255)
                        ClientTCPByte = My.Computer.FileSystem.ReadAllBytes(DataDir & "Lestijden.Dat")
                        For t As Integer = 0 To ClientTCPByte.Length - 1
                            ClientTCP = ClientTCP & Chr(ClientTCPByte(t))
                        Next
                        If SendToAllBusy = True Then TestIfSendToAllBusy()
                        SendTCPToAll2(ClientTCP)
                        If NetwStringQueue.Count > 0 Then Continue Do
                    Catch ex As Exception
                    End Try
                End If

                ' A clock sync request enables the time server option and runs the same code as
                ' clicking the sync picture. After a 500 ms pause, the time is sent to all clients
                ' only if no broadcast is running.
                If ClientTCPString(0) = "ClockSync" Then
                    TimeserverActive.Checked = True
                    SyncPicture_Click(sender, Nothing)
                    Dim StartTime As Date = Now
                    Dim EndTime As Date = StartTime.AddMilliseconds(500)
                    Do While EndTime > Now
                        Application.DoEvents()
                    Loop
                    If SendToAllBusy = False Then SendTimeToAll()
                    If NetwStringQueue.Count > 0 Then Continue Do
                End If

                If ClientTCPString(0) = "ClockSyncDCF" Then
                    ' A DCF sync notice only resets the last-sync label to "N/A".
                    LastDCFSynch.Text = "N/A"
                    If NetwStringQueue.Count > 0 Then Continue Do
                End If

                If ClientTCPString(0) = "BlockSelect" Then
                    ' Field 3 is a tab-separated list of Booleans, four per visible LokalenGrid
                    ' row, in the order Block, GroupRadio, Select, SelectGroup. Hidden rows use no
                    ' values. For example, with rows 0 and 2 visible, row 0 takes values 0 to 3
                    ' and row 2 takes values 4 to 7.
                    Dim GroupString() As String = Split(ClientTCPString(3), vbTab)
                    Dim GroupCount As Integer = 0
                    For n As Integer = 0 To LokalenGrid.RowCount - 1
                        If LokalenGrid.Rows(n).Visible Then
                            LokalenGrid.Item("BlockCol", n).Value = CBool(GroupString(GroupCount))
                            GroupCount = GroupCount + 1
                            LokalenGrid.Item("GroupRadioCol", n).Value = CBool(GroupString(GroupCount))
                            GroupCount = GroupCount + 1
                            LokalenGrid.Item("SelectCol", n).Value = CBool(GroupString(GroupCount))
                            GroupCount = GroupCount + 1
                            LokalenGrid.Item("SelectGroupCol", n).Value = CBool(GroupString(GroupCount))
                            GroupCount = GroupCount + 1
                        End If
                    Next
                    ' The grid is saved, and the selection is then sent back to the sender using
                    ' the IP from field 1 and the port from field 2 as an Integer.
                    SaveABGrid(False)
                    SendBlockSelect(ClientTCPString(1), CInt(ClientTCPString(2)))
                    If NetwStringQueue.Count > 0 Then Continue Do
                End If

            End If

        Catch ex As Exception

        End Try
        ' Only the "Continue Do" lines return to the top. Every other path ends here after one
        ' message, or after none when the queue is empty.
        Exit Do
        Loop

        ' Messages are pumped once more before the timer restarts. An error during pumping is
        ' swallowed so that the re-enable line below still runs.
        Try
            Application.DoEvents()
        Catch ex As Exception

        End Try

        ' The timer is switched on again here. Any messages still queued are handled on the next
        ' tick.
        ReceiveTimer.Enabled = True

    End Sub

End Class
