' Runs the server's live announcements and its once-per-second housekeeping. Two background
' workers each run one session: they send relay strings to two interfaces, optionally play a
' pre-tone MP3 chosen from the sound grid, open the calling microphone, and then wait until other
' code sets their cancel flag. The normal call refuses to start while any alarm, emergency or
' scheduled flag is set, and the emergency call yields only to the two alarm flags. The timer tick
' checks blocked days and the time sync, matches scheduled lesson times to start the schedule
' worker, counts down client busy timers and polls both interfaces for status. Two helpers read
' and set the default playback device's master volume as a percentage.
Imports System.IO.Ports
Imports System.Security.Cryptography
Imports System.Threading
Imports System.Xml.Serialization
Imports System.Net.Sockets
Imports System.IO.Compression
Imports System.Net.Mail
Imports System.Runtime.Serialization.Formatters.Binary
Imports NAudio
Imports NAudio.Wave
Imports CoreAudioApi
Imports DSP = NAudio.Dsp
Imports Microsoft.Win32
Imports System.Management

Partial Public Class Config
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one announcement from start to stop. It marks the system busy, switches relays,
    ''' optionally plays the pre-tone and routes the microphone, then loops until CallCancel becomes
    ''' True. After that, reset relay strings and all-off commands close the session, and CallOn and
    ''' ClientCall are cleared.
    ''' </summary>
    Private Sub CallBackgroundWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles CallBackgroundWorker.DoWork
        If AlarmOn = True Or CalAlarmOn = True Or StilAlarmOn = True Or LTOn = True Or BHVAlarmOn = True Then
            Exit Sub
        End If
        Dim RelayLists() As String
        ' Part 0 goes to interface 1 and part 1 to interface 2. Without "HAGO" in the buffer,
        ' RelayLists(1) throws and the worker stops before anything reaches interface 2.
        RelayLists = Split(CallBuffer, "HAGO")

        Dim SplitLine As String()
        Dim WaitCount As Integer
        Dim StartTime As Date
        Dim EndTime As Date
        Dim Rb As Integer
        WaitCount = 0

        ' MicCall of -1 means no local microphone; any other value appears in the busy text, e.g.
        ' 2 gives "Omroep actief (Mic 2)". CallOn is set in both branches, so SecondTimer skips
        ' its sound-card recount during the session.
        If MicCall <> -1 Then
            Call SendBusy(True, "Omroep actief (Mic " & MicCall.ToString & ")")
            CallOn = True
        Else
            Call SendBusy(True, "Omroep actief")
            CallOn = True
        End If
        ' Cleared before the waits below so that a stop request left over from an earlier session
        ' does not end this one at once.
        CallCancel = False

        If RelayLists(0) <> "" Then Call SendToInt1(RelayLists(0))
        If RelayLists(1) <> "" Then Call SendToInt2(RelayLists(1))

        If VoorToonActive.Checked = True Then

            Dim OldVol As Integer
            ' The current system volume is saved so it can be restored once the pre-tone has
            ' finished.
            OldVol = GetVol()

            '***************************************
            'Voortoon voor gehele sessie instellen 
            For k As Integer = 0 To OtherSoundsGrid.RowCount - 1
                ' Only the first grid row whose first column matches the chosen pre-tone name is
                ' used, because of Exit For. If no row matches, no tone plays and the wait loop
                ' below ends at once unless the player worker is already busy.
                If VoortoonCombo.Text = OtherSoundsGrid.Item(0, k).Value Then


                    Try
                        If SerieleRadio.Checked = True Then
                            Call SendToInt1(AudioIntPC)
                            Call SendToInt2(AudioIntPC)
                        End If

                        'Audio als er interupts aan de HABT Labels worden geplakt
                        If NetwerkRadio.Checked = True Then
                            If Int1Active = True Then
                                Call SendToInt1(AudioIntIpam)
                                ' The network command is "S", then the sound's index in
                                ' OtherSoundCombo padded to three digits, then the volume times
                                ' 100 padded to three digits, then "0". Index 4 at volume 0.75
                                ' gives "S0040750".
                                Call SendToInt1("S" & Format(OtherSoundCombo.Items.IndexOf(OtherSoundsGrid.Item("OtherSoundCombo", k).Value), "000") & Format(OtherSoundsGrid.Item("OtherSoundVolume", k).Value * 100, "000") & "0")
                            End If
                            If Int2Active = True Then
                                Call SendToInt2(AudioIntIpam)
                                Call SendToInt2("S" & Format(OtherSoundCombo.Items.IndexOf(OtherSoundsGrid.Item("OtherSoundCombo", k).Value), "000") & Format(OtherSoundsGrid.Item("OtherSoundVolume", k).Value * 100, "000") & "0")
                            End If
                        End If


                        ' Each mode waits 1.5 seconds, calling DoEvents in a tight loop, so the
                        ' interfaces can switch audio before playback starts.
                        If NetwerkRadio.Checked = True Then
                            StartTime = Now
                            EndTime = StartTime.AddMilliseconds(1500)
                            While EndTime > Now
                                System.Windows.Forms.Application.DoEvents()
                            End While
                        End If
                        If SerieleRadio.Checked = True Then
                            StartTime = Now
                            EndTime = StartTime.AddMilliseconds(1500)
                            While EndTime > Now
                                System.Windows.Forms.Application.DoEvents()
                            End While
                        End If

                        Dim OtherSoundVolume As Single
                        OtherSoundVolume = OtherSoundsGrid.Item("OtherSoundVolume", k).Value
                        ' The file path is StartupPath\Geluiden\<name>.mp3, taking the name from
                        ' the row's OtherSoundCombo cell, and the selected sound card index picks
                        ' the output. Any exception, including a missing file, goes to the empty
                        ' Catch, and the session then continues without a tone.
                        Call PlayMP3.PlayerMP3(Application.StartupPath + "\Geluiden\" + OtherSoundsGrid.Item("OtherSoundCombo", k).Value + ".mp3", SoundCardsCombo.SelectedIndex, OtherSoundVolume, False)
                        Call SendPretone(True)

                    Catch ex As Exception

                    End Try
                    Exit For
                End If
            Next
            '****************************************
            While CallCancel = False And WaitCount < 1800 And PlayMP3.MP3BackgroundWorker.IsBusy = True
                WaitCount = WaitCount + 1
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(50)
            End While
            PlayMP3.PlayerMP3Stop()
            Call SetVol(OldVol)
        End If

        ' Runs even when no pre-tone was played, so the pre-tone state is switched off before the
        ' microphone opens.
        Call SendPretone(False) 'Pre-Tone uit

        ' On serial interfaces all audio inputs are switched off first, and then only the calling
        ' client's microphone is switched on: clients 1 and 2 on interface 1, clients 3 and 4 on
        ' interface 2. Any other ClientCall value leaves all inputs off.
        If SerieleRadio.Checked = True Then
            MicLedTimer.Enabled = False
            MicLedTimer2.Enabled = False
            Call SendToInt1(AudioIntAllOff)
            Call SendToInt2(AudioIntAllOff)

            If ClientCall = 1 Then Call SendToInt1(AudioIntMic1)
            If ClientCall = 2 Then Call SendToInt1(AudioIntMic2)
            If ClientCall = 3 Then Call SendToInt2(AudioIntMic1)
            If ClientCall = 4 Then Call SendToInt2(AudioIntMic2)
        End If

        ' Local microphones map the same way, with 1 and 2 on interface 1 and 3 and 4 on interface
        ' 2. Each sends a fixed command string.
        If MicCall <> -1 Then
            If MicCall = 1 Then Call SendToInt1("I0500030B000409OI0500030C00070DO")
            If MicCall = 2 Then Call SendToInt1("I0500030B000805OI0500030C000B01O")
            If MicCall = 3 Then Call SendToInt2("I0500030B000409OI0500030C00070DO")
            If MicCall = 4 Then Call SendToInt2("I0500030B000805OI0500030C000B01O")
        End If

        '*************************************************
        'Wachten totdat er op stop wordt gedrukt!!!!!!!!
        '*************************************************
        While CallCancel = False
            ' Polls every 50 ms until other code sets CallCancel; WaitCount keeps growing here but
            ' has no effect.
            WaitCount = WaitCount + 1
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While

        ' Each reset string is split on tabs, and the loop joins every field except the last. For
        ' "A", tab, "B", tab, the split gives "A", "B" and "" and the loop sends "AB".
        Dim ResetRly1 As String = Nothing
        '**********************************************
        'Alle Reset Output Relays (SHP1 en SHP2) on LT
        '**********************************************
        SplitLine = Split(ResetRelaysLTRS232_1, vbTab)
        For Rb = 0 To SplitLine.Length - 2 Step +1
            ResetRly1 = ResetRly1 & SplitLine(Rb)
        Next
        Call SendToInt1(ResetRly1)
        ' Cleared so that interface 2's reset string does not begin with interface 1's relays.
        ResetRly1 = Nothing

        SplitLine = Split(ResetRelaysLTRS232_2, vbTab)
        For Rb = 0 To SplitLine.Length - 2 Step +1
            ResetRly1 = ResetRly1 & SplitLine(Rb)
        Next
        Call SendToInt2(ResetRly1)

        Call SendToInt1(AudioIntAllOff)
        Call SendToInt2(AudioIntAllOff)

        ' A one-second pause gives the interfaces time to process the reset before the busy state
        ' is lifted.
        StartTime = Now
        EndTime = StartTime.AddMilliseconds(1000)
        While EndTime > Now
            System.Windows.Forms.Application.DoEvents()
        End While
        ' Returns the shared state to idle for the next session. CallOn stays True until
        ' SendBusy(False) has run.
        CallCancel = False
        Call SendBusy(False)
        CallOn = False
        ClientCall = -1

    End Sub

    ''' <summary>
    ''' Runs an emergency announcement with the same steps as the normal call, using
    ''' CalamiteitenBuffer, the CalVoortoon controls, SendCalPretone and CalamiteitenCancel. It
    ''' yields only to AlarmOn and StilAlarmOn, so it can start while a normal call is running.
    ''' CalAlarmOn stays set for the whole session, which blocks new normal calls and the sound-card
    ''' check.
    ''' </summary>
    Private Sub CalamiteitenBackgroundWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles CalamiteitenBackgroundWorker.DoWork
        If AlarmOn = True Or StilAlarmOn = True Then
            Exit Sub
        End If
        Dim RelayLists() As String
        RelayLists = Split(CalamiteitenBuffer, "HAGO")

        Dim WaitCount As Integer
        Dim StartTime As Date
        Dim EndTime As Date
        WaitCount = 0

        Call SendBusy(True, "Calamiteiten omroep actief")
        CalAlarmOn = True
        CalamiteitenCancel = False

        If RelayLists(0) <> "" Then Call SendToInt1(RelayLists(0))
        ' Indexing part 1 needs "HAGO" in CalamiteitenBuffer, just as the call buffer does.
        If RelayLists(1) <> "" Then Call SendToInt2(RelayLists(1))

        If CalVoorToonCheck.Checked = True Then

            Dim OldVol As Integer
            OldVol = GetVol()

            '***************************************
            'Voortoon voor gehele sessie instellen 
            For k As Integer = 0 To OtherSoundsGrid.RowCount - 1
                If CalVoortoonCombo.Text = OtherSoundsGrid.Item(0, k).Value Then


                    Try
                        If SerieleRadio.Checked = True Then
                            Call SendToInt1(AudioIntPC)
                            Call SendToInt2(AudioIntPC)
                        End If

                        'Audio als er interupts aan de HABT Labels worden geplakt
                        If NetwerkRadio.Checked = True Then
                            If Int1Active = True Then
                                Call SendToInt1(AudioIntIpam)
                                Call SendToInt1("S" & Format(OtherSoundCombo.Items.IndexOf(OtherSoundsGrid.Item("OtherSoundCombo", k).Value), "000") & Format(OtherSoundsGrid.Item("OtherSoundVolume", k).Value * 100, "000") & "0")
                            End If
                            If Int2Active = True Then
                                Call SendToInt2(AudioIntIpam)
                                Call SendToInt2("S" & Format(OtherSoundCombo.Items.IndexOf(OtherSoundsGrid.Item("OtherSoundCombo", k).Value), "000") & Format(OtherSoundsGrid.Item("OtherSoundVolume", k).Value * 100, "000") & "0")
                            End If
                        End If


                        If NetwerkRadio.Checked = True Then
                            StartTime = Now
                            EndTime = StartTime.AddMilliseconds(1500)
                            While EndTime > Now
                                System.Windows.Forms.Application.DoEvents()
                            End While
                        End If
                        If SerieleRadio.Checked = True Then
                            StartTime = Now
                            EndTime = StartTime.AddMilliseconds(1500)
                            While EndTime > Now
                                System.Windows.Forms.Application.DoEvents()
                            End While
                        End If

                    Catch ex As Exception

                    End Try

                    ' Playback has its own Try here, so a failure in the interface commands above
                    ' does not stop the tone from playing.
                    Dim OtherSoundVolume As Single
                    OtherSoundVolume = OtherSoundsGrid.Item("OtherSoundVolume", k).Value
                    Try
                        Call PlayMP3.PlayerMP3(Application.StartupPath + "\Geluiden\" + OtherSoundsGrid.Item("OtherSoundCombo", k).Value + ".mp3", SoundCardsCombo.SelectedIndex, OtherSoundVolume, False)
                        Call SendCalPretone(True)
                    Catch ex As Exception

                    End Try
                    Exit For
                End If
            Next
            '****************************************
            While CalamiteitenCancel = False And WaitCount < 1800 And PlayMP3.MP3BackgroundWorker.IsBusy = True
                WaitCount = WaitCount + 1
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(50)
            End While
            PlayMP3.PlayerMP3Stop()
            Call SetVol(OldVol)
        End If

        Call SendCalPretone(False) 'Pre-Tone uit
        If SerieleRadio.Checked = True Then
            MicLedTimer.Enabled = False
            MicLedTimer2.Enabled = False
            Call SendToInt1(AudioIntAllOff)
            Call SendToInt2(AudioIntAllOff)

            If ClientCall = 1 Then Call SendToInt1(AudioIntMic1)
            If ClientCall = 2 Then Call SendToInt1(AudioIntMic2)
            If ClientCall = 3 Then Call SendToInt2(AudioIntMic1)
            If ClientCall = 4 Then Call SendToInt2(AudioIntMic2)
        End If

        If MicCall <> -1 Then
            If MicCall = 1 Then Call SendToInt1("I0500030B000409OI0500030C00070DO")
            If MicCall = 2 Then Call SendToInt1("I0500030B000805OI0500030C000B01O")
            If MicCall = 3 Then Call SendToInt2("I0500030B000409OI0500030C00070DO")
            If MicCall = 4 Then Call SendToInt2("I0500030B000805OI0500030C000B01O")
        End If

        '*************************************************
        'Wachten totdat er op stop wordt gedrukt!!!!!!!!
        '*************************************************
        While CalamiteitenCancel = False
            ' Only another part of the program setting CalamiteitenCancel ends this loop.
            WaitCount = WaitCount + 1
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While

        ' Clearing CalAlarmOn lets normal calls start again and lets SecondTimer recount sound
        ' cards again.
        CalAlarmOn = False
        ClientCall = -1
    End Sub


    ''' <summary>
    ''' The timer is disabled on entry and re-enabled at the end, so a slow tick cannot overlap the
    ''' next one. The empty Catch still reaches the re-enable line after any error.
    ''' </summary>
    Private Sub SecondTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondTimer.Tick
        SecondTimer.Enabled = False
        Try
            ' The first tick on a new day number re-runs TestBlocked, so blocked days are
            ' re-checked once per calendar day.
            If SyncDayBlocked <> Now.Day Then SyncDayBlocked = Now.Day : YearCalender.TestBlocked()

            ' The sync runs at most once a day, on the first tick whose minute equals SyncMinute.
            ' Because SyncMinute is set to that same minute, the sync time stays the same from day
            ' to day.
            If SyncDay <> Now.Day And SyncMinute = Now.Minute And TimeserverActive.Checked = True Then
                SyncDay = Now.Day
                SyncMinute = Now.Minute
                If TimeserverActive.Checked = True Then NTPBackgroundWorker.RunWorkerAsync()
                YearCalender.TestBlocked()
            End If

            ' If the number of serial ports differs from the stored ComportCount, End stops the
            ' whole application at once.
            If Variables.ComportCount <> My.Computer.Ports.SerialPortNames.Count Then
                End
            End If

            ' Sound cards are recounted only while no call and no emergency session is active, and
            ' any change in their number also ends the application.
            If CallOn = False And CalAlarmOn = False And SoundCardCount <> CountSoundCards() Then
                End
            End If

            Dim n, m As Integer

            If LTBlockedToday = False Then
                ' MinuteChange holds the last minute processed, so the tables are checked once per
                ' minute and later ticks in that minute do nothing.
                If MinuteChange <> Format(TimeOfDay, "mm") Then
                    ' Weekday counts Sunday as 1, so this maps Monday to 1 and Sunday to 7. n - 1
                    ' then indexes LTGrp's day dimension from 0.
                    n = DateAndTime.Weekday(Now(), FirstDayOfWeek.Sunday)
                    If n = 1 Then n = 7 Else n -= 1

                    ' Entries 1 to 8 are emptied so that only groups due this minute carry a
                    ' playlist.
                    Array.Clear(LTPlayList, 1, 8)
                    For G As Integer = 1 To 8
                        ' Inactive groups jump to SkipLine, which is the end of the group loop.
                        If LTTableGrid.Item("LTTableActive", G - 1).Value = False Then
                            GoTo SkipLine
                        End If
                        ' Each group and day holds up to 100 times, and the first Nothing or empty
                        ' entry ends the list.
                        For Rw As Integer = 0 To 99
                            Dim NewStart As Boolean = False
                            If LTGrp(G, n - 1, Rw) = Nothing Then Exit For
                            If LTGrp(G, n - 1, Rw).ToString = "" Then Exit For

                            ' Times are compared as "HH:mm" text, so an entry of "08:30" matches
                            ' only during that clock minute. Group G takes its sound from
                            ' SoundsGrid row G-1.
                            If LTGrp(G, n - 1, Rw) = Format(Now, "HH:mm") Then
                                If G = 1 And LTTableGrid.Item("LTTableActive", 0).Value = True Then
                                    LTPlayList(1) = SoundsGrid.Item("SoundsCombo", 0).Value
                                    NewStart = True
                                End If
                                If G = 2 And LTTableGrid.Item("LTTableActive", 1).Value = True Then
                                    LTPlayList(2) = SoundsGrid.Item("SoundsCombo", 1).Value
                                    NewStart = True
                                End If
                                If G = 3 And LTTableGrid.Item("LTTableActive", 2).Value = True Then
                                    LTPlayList(3) = SoundsGrid.Item("SoundsCombo", 2).Value
                                    NewStart = True
                                End If
                                If G = 4 And LTTableGrid.Item("LTTableActive", 3).Value = True Then
                                    LTPlayList(4) = SoundsGrid.Item("SoundsCombo", 3).Value
                                    NewStart = True
                                End If
                                If G = 5 And LTTableGrid.Item("LTTableActive", 4).Value = True Then
                                    LTPlayList(5) = SoundsGrid.Item("SoundsCombo", 4).Value
                                    NewStart = True
                                End If
                                If G = 6 And LTTableGrid.Item("LTTableActive", 5).Value = True Then
                                    LTPlayList(6) = SoundsGrid.Item("SoundsCombo", 5).Value
                                    NewStart = True
                                End If
                                If G = 7 And LTTableGrid.Item("LTTableActive", 6).Value = True Then
                                    LTPlayList(7) = SoundsGrid.Item("SoundsCombo", 6).Value
                                    NewStart = True
                                End If
                                If G = 8 And LTTableGrid.Item("LTTableActive", 7).Value = True Then
                                    LTPlayList(8) = SoundsGrid.Item("SoundsCombo", 7).Value
                                    NewStart = True
                                End If

                                ' The entry is built as sound, Chr(255), interface 1 relays,
                                ' Chr(255) twice, interface 2 relays.
                                LTPlayList(G) += Chr(255) + SetRelaysLTRS232_1(G) + Chr(255) + Chr(255) + SetRelaysLTRS232_2(G)

                                ' The worker starts only if it is idle. Groups that match while it
                                ' is running stay in LTPlayList, but no second worker is started.
                                If LestijdenBackgroundWorker.IsBusy = False And NewStart = True Then LestijdenBackgroundWorker.RunWorkerAsync()
                            End If

                        Next

SkipLine:               Next
                    MinuteChange = Format(TimeOfDay, "mm")
                End If

            Else
                ' On blocked days the minute is still tracked, but no table is checked.
                MinuteChange = Format(TimeOfDay, "mm")
            End If

            'AllClients bezet-indicator
            Label15.Text = ClientActiveTimer(0).ToString
            ' The labels show the four client counters before they are decremented.
            Label16.Text = ClientActiveTimer(1).ToString
            Label17.Text = ClientActiveTimer(2).ToString
            Label18.Text = ClientActiveTimer(3).ToString

            ' Each nonzero counter drops by one per tick, and SendAllClientsActive runs on the
            ' tick it reaches zero. Counters that are already zero stay there.
            For m = 0 To 3
                If ClientActiveTimer(m) > 0 Then
                    ClientActiveTimer(m) -= 1
                    If ClientActiveTimer(m) = 0 Then Call SendAllClientsActive()
                End If
            Next

            'Interupt-status #1
            If StatusTimer1 = 0 Then
                ' While interface 1 has no status time left, TempStatus1 cycles through 0, -1
                ' (reset to 5), then 4, 3, 2, 1, 0. A request is sent each time it hits 0, so one
                ' request goes out every sixth tick.
                TempStatus1 -= 1
                If TempStatus1 < 0 Then TempStatus1 = 5
                If TempStatus1 = 0 Then Call SendSatReq1()
            End If
            If StatusTimer2 = 0 Then
                TempStatus2 -= 1
                If TempStatus2 < 0 Then TempStatus2 = 5
                If TempStatus2 = 0 Then Call SendSatReq2()
            End If

            ' A StatusTimer1 above zero marks interface 1 active; when it counts down to zero, a
            ' new status request is sent. Equal nonzero counters are split apart, for example both
            ' at 5 become 4 and 5 after this tick, so the two interfaces do not expire on the same
            ' tick.
            If StatusTimer1 > 0 Then
                Int1Active = True
                If StatusTimer1 = StatusTimer2 And StatusTimer2 > 0 Then StatusTimer2 += 1
                StatusTimer1 -= 1
                If StatusTimer1 = 0 Then
                    Int1Active = False
                    Call SendSatReq1()
                End If
                Label34.Text = StatusTimer1.ToString
            Else
                Int1Active = False
            End If

            If StatusTimer2 > 0 Then
                ' Works like interface 1, except that there is no tie adjustment.
                StatusTimer2 -= 1
                If StatusTimer2 = 0 Then
                    Int2Active = False
                    Call SendSatReq2()
                End If
                Label39.Text = StatusTimer2.ToString
            Else
                Int2Active = False
            End If

        Catch ex As Exception
        End Try

        SecondTimer.Enabled = True
    End Sub

#Region "setvol"

    ''' <summary>
    ''' Sets the default playback device's master volume from a percentage; 40 becomes the scalar
    ''' 0.4.
    ''' </summary>
    Public Function SetVol(ByVal Vol As Single) As Integer
        Dim enumerator As New MMDeviceEnumerator
        Dim device As MMDevice = enumerator.GetDefaultAudioEndpoint(CoreAudioApi.EDataFlow.eRender, CoreAudioApi.ERole.eMultimedia)
        device.AudioEndpointVolume.MasterVolumeLevelScalar = Vol / 100
    End Function


    ''' <summary>
    ''' Reads the default playback device's master volume as a percentage by multiplying the 0–1
    ''' scalar by 100 and rounding with CInt, so 0.456 gives 46.
    ''' </summary>
    Public Function GetVol() As Integer
        Dim Percentage As Integer = 0
        Dim enumerator As New MMDeviceEnumerator
        Dim device As MMDevice = enumerator.GetDefaultAudioEndpoint(CoreAudioApi.EDataFlow.eRender, CoreAudioApi.ERole.eMultimedia)
        Dim currentVolume As Integer = 0
        With device.AudioEndpointVolume
            currentVolume = CInt(.MasterVolumeLevelScalar * 100)
            If currentVolume < Percentage Then currentVolume = (Percentage / 100)
        End With
        Return currentVolume
    End Function

#End Region

End Class
