' Handles the alarm and bell inputs of the Config form: the Ontruiming alarm, the Stil alarm, BHV
' alarms, Omroep room selection and manual Lestijd bells. The alarm setters share one pattern. On
' activation they stop running background work through cancel flags, build relay strings for both
' interfaces, send them with SendToInt1/SendToInt2, report through SendBusy, set a state flag and
' start a looping sound. On release they reverse these steps and may restore background music. The
' flags AlarmOn, StilAlarmOn, BHVAlarmOn and CalAlarmOn block one another, and inputs 1–8 belong
' to interface 1 and 9–16 to interface 2.
Imports Dart.Sockets
Imports System.Windows.Forms
Imports System.Threading
Partial Public Class Config
    Inherits System.Windows.Forms.Form

#Region "Ontruiming"

    ''' <summary>
    ''' Switches the Ontruiming alarm on or off for input 1 to 16: relays, busy report, audio
    ''' routing and a looping sound on activation, and relay reset, audio off and music restore on
    ''' release.
    ''' </summary>
    Public Sub SetOntruiming(ByVal Status As Boolean, ByVal Input As Integer)
        ' The call is skipped only when AlarmOn and PCCallOn are both set, so AlarmOn alone does
        ' not block a second activation.
        If (AlarmOn And PCCallOn) Then Exit Sub

        Dim FromInterface As Integer = 0

        ' For interface 2, Input is turned into the row number on that interface, e.g. input 11
        ' becomes 3, which the later lookup in Int2InputsGrid uses as row Input - 1.
        If (Input < 9) Then
            FromInterface = 1
        Else
            FromInterface = 2
            Input = Input - 8
        End If

        If (Status = "True") Then
            ' Each running worker is asked to stop through its cancel flag and is then polled
            ' every 50 ms for at most 200 rounds, about ten seconds, while DoEvents keeps the form
            ' responsive. If the worker is still busy after that, the alarm carries on anyway.
            If (LestijdenBackgroundWorker.IsBusy) Then
                LestijdCancel = True

                Dim a As Integer = 0
                While (LestijdenBackgroundWorker.IsBusy And a < 200)
                    a = a + 1
                    Application.DoEvents()
                    Thread.Sleep(50)
                End While
            End If
            If (CallBackgroundWorker.IsBusy) Then
                CallCancel = True

                Dim a As Integer = 0
                While (CallBackgroundWorker.IsBusy And a < 200)
                    a = a + 1
                    Application.DoEvents()
                    Thread.Sleep(50)
                End While
            End If
            If (CalamiteitenBackgroundWorker.IsBusy) Then
                CalamiteitenCancel = True

                Dim a As Integer = 0
                While (CalamiteitenBackgroundWorker.IsBusy And a < 200)
                    a = a + 1
                    Application.DoEvents()
                    Thread.Sleep(50)
                End While
            End If


            ' Both relay strings are joined with "TALNODEX" and split again, so index 0 always
            ' goes to interface 1 and index 1 to interface 2. Neither part may contain the
            ' separator itself, or the pieces would shift. An empty part sends nothing.
            Dim SetOn As String = SetRelaysInputRS232_1(If(FromInterface = 1, Input, Input + 8), True) + "TALNODEX" + SetRelaysInputRS232_2(If(FromInterface = 1, Input, Input + 8), True)
            Dim SetSplits() As String = Split(SetOn, "TALNODEX")
            If Not SetSplits(0) = "" Then
                SendToInt1(SetSplits(0))
            End If
            If Not SetSplits(1) = "" Then
                SendToInt2(SetSplits(1))
            End If

            ' SendBusy gets the original 1–16 number, so interface 2 adds the 8 back, just as the
            ' relay builders above did: row 3 on interface 2 is reported as 11.
            If FromInterface = 1 Then
                SendBusy(True, "Ontruimings alarm actief", (Input).ToString)
                AlarmOn = True
            Else
                SendBusy(True, "Ontruimings alarm actief", (Input + 8).ToString)
                AlarmOn = True
            End If

            ' Audio is cleared on interface 1 only before routing. In serial mode both interfaces
            ' are routed to the PC audio; otherwise both go to Ipam and get the fixed volume
            ' command.
            SendToInt1(AudioIntAllOff)
            If (SerieleRadio.Checked) Then
                SendToInt1(AudioIntPC)
                SendToInt2(AudioIntPC)
            Else
                SendToInt1(AudioIntIpam)
                SendToInt2(AudioIntIpam)

                SendToInt1("S0120752") 'Set volume at 75
                SendToInt2("S0120752") 'Set volume at 75
            End If

            ' In network mode the code waits one second, pumping messages, before the sound
            ' lookup.
            If (NetwerkRadio.Checked) Then
                Dim d1 As Date = Now
                Dim d2 As Date = d1.AddMilliseconds(1000)
                While d2 > Now
                    Application.DoEvents()
                End While
            End If

            ' The input's function text is compared with every OtherSoundsGrid description. Each
            ' match in serial mode starts a looping mp3 from the Geluiden folder under the program
            ' folder, named after the row's OtherSoundCombo value, on the selected sound card at
            ' the row's volume. In network mode nothing is played here.
            If FromInterface = 1 Then
                For i As Integer = 0 To OtherSoundsGrid.RowCount - 1
                    If (Int1InputsGrid.Item("Int1InputFunction", Input - 1).Value = OtherSoundsGrid.Item("OtherSoundDescription", i).Value) Then
                        If (SerieleRadio.Checked) Then
                            Dim volume As Single = OtherSoundsGrid.Item("OtherSoundVolume", i).Value
                            PlayaudioLoopFile = Application.StartupPath & "\Geluiden\" + OtherSoundsGrid.Item("OtherSoundCombo", i).Value + ".mp3"
                            PlayerMP3_2(PlayaudioLoopFile, SoundCardsCombo.SelectedIndex, volume, True)
                        End If
                    End If
                Next
            Else
                For i As Integer = 0 To OtherSoundsGrid.RowCount - 1
                    If (Int2InputsGrid.Item("Int2InputFunction", Input - 1).Value = OtherSoundsGrid.Item("OtherSoundDescription", i).Value) Then
                        If (SerieleRadio.Checked) Then
                            Dim volume As Single = OtherSoundsGrid.Item("OtherSoundVolume", i).Value
                            PlayaudioLoopFile = Application.StartupPath & "\Geluiden\" + OtherSoundsGrid.Item("OtherSoundCombo", i).Value + ".mp3"
                            PlayerMP3_2(PlayaudioLoopFile, SoundCardsCombo.SelectedIndex, volume, True)
                        End If
                    End If
                Next
            End If
        Else
            ' Release resets the relays and clears the busy report. It then waits 1.5 seconds,
            ' pumping messages, before switching all audio off on both interfaces and stopping the
            ' local player.
            Dim SetOff As String = ResetRelaysInputRS232_1(Input) + "TALNODEX" + ResetRelaysInputRS232_2(Input)
            Dim SetSplits() As String = Split(SetOff, "TALNODEX")
            If Not SetSplits(0) = "" Then
                SendToInt1(SetSplits(0))
            End If
            If Not SetSplits(1) = "" Then
                SendToInt2(SetSplits(1))
            End If

            SendBusy(False, "", "")

            Dim d1 As Date = Now
            Dim d2 As Date = d1.AddMilliseconds(1500)
            While d2 > Now
                Application.DoEvents()
            End While

            SendToInt1(AudioIntAllOff)
            SendToInt2(AudioIntAllOff)
            PlayerMP3Stop_2()

            AlarmOn = False

            ' With ResetMusic ticked, the music commands kept in MusicOnBuf1/2 are sent again to
            ' bring background music back, and an empty buffer sends nothing. Otherwise MusicOn is
            ' cleared and music stays off.
            If ResetMusic.Checked Then
                If (MusicOnBuf1 <> "") Then
                    SendToInt1(MusicOnBuf1)
                End If
                If (MusicOnBuf2 <> "") Then
                    SendToInt2(MusicOnBuf2)
                End If
            Else
                MusicOn = False
            End If
        End If
    End Sub

#End Region

#Region "Stil Alarm"

    ''' <summary>
    ''' Switches the Stil alarm on or off for input 1–16 and is blocked while AlarmOn is set. Unlike
    ''' the Ontruiming alarm, it cancels only the Lestijden worker, passes the 1–16 number unchanged
    ''' to the relays and SendBusy, and sends no audio routing commands to the interfaces.
    ''' </summary>
    Public Sub SetStilAlarm(ByVal Status As Boolean, ByVal Input As Integer)
        If (AlarmOn) Then Exit Sub

        If (Status = "True") Then
            If (LestijdenBackgroundWorker.IsBusy) Then
                LestijdCancel = True

                Dim a As Integer = 0
                While (LestijdenBackgroundWorker.IsBusy And a < 200)
                    a = a + 1
                    Application.DoEvents()
                    Thread.Sleep(50)
                End While
            End If

            Dim SetOn As String = SetRelaysStillRS232_1(Input, True) + "TALNODEX" + SetRelaysStillRS232_2(Input, True)
            Dim SetSplits() As String = Split(SetOn, "TALNODEX")
            If Not SetSplits(0) = "" Then
                SendToInt1(SetSplits(0))
            End If
            If Not SetSplits(1) = "" Then
                SendToInt2(SetSplits(1))
            End If

            SendBusy(True, "Stil alarm actief", Input.ToString)
            StilAlarmOn = True

            ' Input 1–8 reads Int1InputsGrid row Input - 1, and 9–16 reads Int2InputsGrid row
            ' Input - 9, e.g. input 12 reads row 3. Matching sound rows start a looping mp3 only
            ' in serial mode.
            If Input < 9 Then
                For i As Integer = 0 To OtherSoundsGrid.RowCount - 1
                    If (Int1InputsGrid.Item("Int1InputFunction", Input - 1).Value = OtherSoundsGrid.Item("OtherSoundDescription", i).Value) Then
                        If (SerieleRadio.Checked) Then
                            Dim volume As Single = OtherSoundsGrid.Item("OtherSoundVolume", i).Value
                            PlayaudioLoopFile = Application.StartupPath & "\Geluiden\" + OtherSoundsGrid.Item("OtherSoundCombo", i).Value + ".mp3"
                            PlayerMP3_2(PlayaudioLoopFile, SoundCardsCombo.SelectedIndex, volume, True)
                        End If
                    End If
                Next
            Else
                For i As Integer = 0 To OtherSoundsGrid.RowCount - 1
                    If (Int2InputsGrid.Item("Int2InputFunction", Input - 9).Value = OtherSoundsGrid.Item("OtherSoundDescription", i).Value) Then
                        If (SerieleRadio.Checked) Then
                            PlayaudioLoopFile = Application.StartupPath & "\Geluiden\" + OtherSoundsGrid.Item("OtherSoundCombo", i).Value + ".mp3"
                            Dim volume As Single = OtherSoundsGrid.Item("OtherSoundVolume", i).Value
                            PlayerMP3_2(PlayaudioLoopFile, SoundCardsCombo.SelectedIndex, volume, True)
                        End If
                    End If
                Next
            End If

        Else
            ' Release has no wait and sends no audio-off command: it resets the relays, clears the
            ' busy report and the flag, and stops the local player before handling music.
            Dim SetOff As String = ResetRelaysStillRS232_1(Input) + "TALNODEX" + ResetRelaysStillRS232_2(Input)
            Dim SetSplits() As String = Split(SetOff, "TALNODEX")
            If Not SetSplits(0) = "" Then
                SendToInt1(SetSplits(0))
            End If
            If Not SetSplits(1) = "" Then
                SendToInt2(SetSplits(1))
            End If

            SendBusy(False, "", "")

            StilAlarmOn = False

            PlayerMP3Stop_2()

            If ResetMusic.Checked Then
                If (MusicOnBuf1 <> "") Then
                    SendToInt1(MusicOnBuf1)
                End If
                If (MusicOnBuf2 <> "") Then
                    SendToInt2(MusicOnBuf2)
                End If
            Else
                MusicOn = False
            End If
        End If
    End Sub

#End Region

#Region "BHV"
    ''' <summary>
    ''' Switches a BHV-type input on or off. The whole body is inside a Try that discards every
    ''' exception, so a bad grid value or a failed send just ends the call. It is blocked while
    ''' AlarmOn, CalAlarmOn or StilAlarmOn is set.
    ''' </summary>
    Public Sub SetBHV(ByVal Status As Boolean, ByVal Input As Integer)
        Try
            Dim strBHV As String = Nothing

            If (AlarmOn Or CalAlarmOn Or StilAlarmOn) Then
                Exit Sub
            End If

            ' The input's function text becomes the alarm name in SendBusy, e.g. function "X"
            ' gives "X alarm actief". An empty function makes the call return at once, both on
            ' activation and on release.
            If (Input <= 8) Then
                If (Int1InputsGrid.Item("Int1InputFunction", Input - 1).Value = "") Then
                    Exit Sub
                End If
                strBHV = Int1InputsGrid.Item("Int1InputFunction", Input - 1).Value
            Else
                If (Int2InputsGrid.Item("Int2InputFunction", Input - 9).Value = "") Then
                    Exit Sub
                End If
                strBHV = Int2InputsGrid.Item("Int2InputFunction", Input - 9).Value
            End If

            If (Status = "True") Then
                ' The Lestijden and Call workers are cancelled with the same polling of up to
                ' about ten seconds as elsewhere, while the Calamiteiten worker is left running.
                If (LestijdenBackgroundWorker.IsBusy) Then
                    LestijdCancel = True

                    Dim a As Integer = 0
                    While (LestijdenBackgroundWorker.IsBusy And a < 200)
                        a = a + 1
                        Application.DoEvents()
                        Thread.Sleep(50)
                    End While
                End If
                If (CallBackgroundWorker.IsBusy) Then
                    CallCancel = True

                    Dim a As Integer = 0
                    While (CallBackgroundWorker.IsBusy And a < 200)
                        a = a + 1
                        Application.DoEvents()
                        Thread.Sleep(50)
                    End While
                End If

                Dim SetOn As String = SetRelaysInputRS232_1(Input, True) + "TALNODEX" + SetRelaysInputRS232_2(Input, True)
                Dim SetSplits() As String = Split(SetOn, "TALNODEX")
                If Not SetSplits(0) = "" Then
                    SendToInt1(SetSplits(0))
                End If
                If Not SetSplits(1) = "" Then
                    SendToInt2(SetSplits(1))
                End If

                SendBusy(True, strBHV + " alarm actief", (Input).ToString)

                BHVAlarmOn = True

                ' Each sound row whose description equals the function text is handled in its own
                ' Try, so one failing row does not stop the rows after it.
                For i As Integer = 0 To OtherSoundsGrid.RowCount - 1
                    If Input < 9 Then
                        If (Int1InputsGrid.Item("Int1InputFunction", Input - 1).Value = OtherSoundsGrid.Item("OtherSoundDescription", i).Value) Then
                            Try

                                If (SerieleRadio.Checked) Then
                                    SendToInt1(AudioIntPC)
                                    SendToInt2(AudioIntPC)
                                End If

                                ' In network mode each active interface is routed to Ipam and sent
                                ' a play command: "S", the sound's position in OtherSoundCombo as
                                ' three digits, the row volume times 100 as three digits, then
                                ' "2". For example, position 4 with volume 0.5 gives "S0040502".
                                If (NetwerkRadio.Checked) Then
                                    If Int1Active Then
                                        SendToInt1(AudioIntIpam)
                                        SendToInt1("S" + Format(OtherSoundCombo.Items.IndexOf(OtherSoundsGrid.Item("OtherSoundCombo", i).Value), "000") + Format(OtherSoundsGrid.Item("OtherSoundVolume", i).Value * 100, "000") + "2")
                                    End If
                                    If Int2Active Then
                                        SendToInt2(AudioIntIpam)
                                        SendToInt2("S" + Format(OtherSoundCombo.Items.IndexOf(OtherSoundsGrid.Item("OtherSoundCombo", i).Value), "000") + Format(OtherSoundsGrid.Item("OtherSoundVolume", i).Value * 100, "000") + "2")
                                    End If
                                End If

                                ' This 1.5 second wait runs once for every matching row, so two
                                ' matching rows add three seconds.
                                If (NetwerkRadio.Checked) Then WaitDoevents(1500)

                                If (SerieleRadio.Checked) Then
                                    PlayaudioLoopFile = Application.StartupPath & "\Geluiden\" + OtherSoundsGrid.Item("OtherSoundCombo", i).Value + ".mp3"
                                    Dim volume As Single = OtherSoundsGrid.Item("OtherSoundVolume", i).Value

                                    PlayerMP3_2(PlayaudioLoopFile, SoundCardsCombo.SelectedIndex, volume, True)
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    Else
                        If (Int2InputsGrid.Item("Int2InputFunction", Input - 9).Value = OtherSoundsGrid.Item("OtherSoundDescription", i).Value) Then
                            Try
                                If (SerieleRadio.Checked) Then
                                    SendToInt1(AudioIntPC)
                                    SendToInt2(AudioIntPC)
                                End If
                                If (NetwerkRadio.Checked) Then
                                    If Int1Active Then
                                        SendToInt1(AudioIntIpam)
                                        SendToInt1("S" + Format(OtherSoundCombo.Items.IndexOf(OtherSoundsGrid.Item("OtherSoundCombo", i).Value), "000") + Format(OtherSoundsGrid.Item("OtherSoundVolume", i).Value * 100, "000") + "2")
                                    End If
                                    If Int2Active Then
                                        SendToInt2(AudioIntIpam)
                                        SendToInt2("S" + Format(OtherSoundCombo.Items.IndexOf(OtherSoundsGrid.Item("OtherSoundCombo", i).Value), "000") + Format(OtherSoundsGrid.Item("OtherSoundVolume", i).Value * 100, "000") + "2")
                                    End If
                                End If

                                If (NetwerkRadio.Checked) Then WaitDoevents(1500)

                                If (SerieleRadio.Checked) Then
                                    PlayaudioLoopFile = Application.StartupPath & "\Geluiden\" + OtherSoundsGrid.Item("OtherSoundCombo", i).Value + ".mp3"
                                    Dim volume As Single = OtherSoundsGrid.Item("OtherSoundVolume", i).Value
                                    PlayerMP3_2(PlayaudioLoopFile, SoundCardsCombo.SelectedIndex, volume, True)
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                Next

            Else
                ' Release resets the relays and the busy report. After the one-second wait it
                ' switches all audio off, stops the local player, clears BHVAlarmOn and then
                ' restores or drops music, as in the Ontruiming release.
                Dim SetOff As String = ResetRelaysInputRS232_1(Input) + "TALNODEX" + ResetRelaysInputRS232_2(Input)
                Dim SetSplits() As String = Split(SetOff, "TALNODEX")
                If Not SetSplits(0) = "" Then
                    SendToInt1(SetSplits(0))
                End If
                If Not SetSplits(1) = "" Then
                    SendToInt2(SetSplits(1))
                End If

                SendBusy(False, "", "")

                ' This waits one second between releasing the relays and switching all audio off.
                Dim d1 As Date = Now
                Dim d2 As Date = d1.AddMilliseconds(1000)
                While d2 > Now
                    Application.DoEvents()
                End While

                SendToInt1(AudioIntAllOff)
                SendToInt2(AudioIntAllOff)
                PlayerMP3Stop_2()

                BHVAlarmOn = False
                If ResetMusic.Checked Then
                    If (MusicOnBuf1 <> "") Then
                        SendToInt1(MusicOnBuf1)
                    End If
                    If (MusicOnBuf2 <> "") Then
                        SendToInt2(MusicOnBuf2)
                    End If
                Else
                    MusicOn = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Omroep"
    ''' <summary>
    ''' An Omroep or Calamiteiten omroep input holds the rooms ticked in its column for the next
    ''' microphone call (SetRelaysInputOmroepRS232_1/2); releasing the input frees them.
    ''' </summary>
    Public Sub SetOmroep(ByVal Status As Boolean, ByVal Input As Integer)
        ' Only rooms ticked in column "Input" plus the input number are changed, and the rest keep
        ' their current InpOmroepCheck value. A room ticked for two inputs is therefore freed when
        ' either of them is released.
        For i As Integer = 0 To LokalenGrid.RowCount - 1
            If LokalenGrid("Input" & Input.ToString, i).Value = True Then InpOmroepCheck(i) = Status
        Next
    End Sub
#End Region

#Region "Lestijd"
    ''' <summary>
    ''' Starts bell group n by hand: input 1 to 16 with function "Lestijd n", or a client's ManLT
    ''' (Input 0) whose text ends in n.
    ''' </summary>
    Public Sub SetInpLT(ByVal Input As Integer, Optional ByVal Lestijd As String = "")
        ' Inputs 9–16 and 1–8 take the group name from their own grid's function text, and Input 0
        ' keeps the Lestijd argument the caller passed.
        If Input > 8 Then Lestijd = Int2InputsGrid.Item("Int2InputFunction", Input - 9).Value
        If Input > 0 And Input < 9 Then Lestijd = Int1InputsGrid.Item("Int1InputFunction", Input - 1).Value
        LTInput = Input
        ' Only the last character picks the group: "Lestijd 3" gives 3, while a non-digit gives 0,
        ' which matches none of the groups 1 to 8.
        Dim LTMan As Integer = Val(Strings.Right(Lestijd, 1))
        Dim GroupFound As Boolean = False
        ' A matched group n has its playlist entry reset to the sound in SoundsGrid row n - 1,
        ' e.g. group 1 uses row 0.
        If LTMan = 1 Then
            LTPlayList(1) = SoundsGrid.Item("SoundsCombo", 0).Value
            GroupFound = True
        End If
        If LTMan = 2 Then
            LTPlayList(2) = SoundsGrid.Item("SoundsCombo", 1).Value
            GroupFound = True
        End If
        If LTMan = 3 Then
            LTPlayList(3) = SoundsGrid.Item("SoundsCombo", 2).Value
            GroupFound = True
        End If
        If LTMan = 4 Then
            LTPlayList(4) = SoundsGrid.Item("SoundsCombo", 3).Value
            GroupFound = True
        End If
        If LTMan = 5 Then
            LTPlayList(5) = SoundsGrid.Item("SoundsCombo", 4).Value
            GroupFound = True
        End If
        If LTMan = 6 Then
            LTPlayList(6) = SoundsGrid.Item("SoundsCombo", 5).Value
            GroupFound = True
        End If
        If LTMan = 7 Then
            LTPlayList(7) = SoundsGrid.Item("SoundsCombo", 6).Value
            GroupFound = True
        End If
        If LTMan = 8 Then
            LTPlayList(8) = SoundsGrid.Item("SoundsCombo", 7).Value
            GroupFound = True
        End If
        ' The entry then reads: sound name, Chr(255), the interface 1 relay string, two Chr(255),
        ' the interface 2 relay string.
        LTPlayList(LTMan) += Chr(255) + SetRelaysLTRS232_1(LTMan) + Chr(255) + Chr(255) + SetRelaysLTRS232_2(LTMan)
        ManualLT = True
        ' The worker starts only when it is idle and a group was found. If it is already busy it
        ' is not restarted, though the playlist entry, LTInput and ManualLT have still been
        ' updated.
        If LestijdenBackgroundWorker.IsBusy = False And GroupFound = True Then LestijdenBackgroundWorker.RunWorkerAsync()
    End Sub
#End Region


End Class
