' Sends a demo-mode flag and the shared .Dat data files to one client over TCP, and runs the
' form's background workers: an NTP time fetch, a watchdog that ends the process when two tick
' counters stop being set, and the lesson-period (Lestijd) player. The lesson worker works through
' up to eight queued entries in Variables.LTPlayList. For each one it sends relay strings and a
' sound command to the two interfaces and plays the matching MP3 locally. It then waits for the
' end of playback or a timeout and switches the relays off. Shared Variables flags (DemoMode, the
' alarm flags, LTOn, LestijdCancel) tie these workers to the rest of the form:
' PlayAudio_DonePlayEvent ends a slot's wait early, and RunWorkerCompleted resends the stored
' music buffers after each lesson run.
Imports System.ServiceProcess
Imports System.Management
Imports System.Threading
Imports System.ComponentModel

Imports System.Data.SqlClient

Imports System.IO.Ports
Imports NAudio.Wave
Imports NAudio.CoreAudioApi

Partial Public Class Config
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Client is a row index into ClientGrid, whose CLIPAdres and CLDataPort cells give the target
    ''' for every message. Files that do not exist are skipped, and any exception is swallowed, so
    ''' the caller gets no sign of which sends failed.
    ''' </summary>
    Public Sub SendAllData(ByVal Client As Integer)
        Dim FileBytes As Byte() = Nothing
        Dim msg As String = Nothing

        Try
            ' The DemoMode flag is sent first, but it shares one Try with Clients.Dat, so an
            ' exception here also skips sending Clients.Dat.
            SendTCPClient(ClientGrid.Item("CLIPAdres", Client).Value, Convert.ToUInt32(ClientGrid.Item("CLDataPort", Client).Value), "DemoMode" & Chr(255) & Variables.DemoMode.ToString)

            If My.Computer.FileSystem.FileExists(Variables.DataDir & "Clients.Dat") = True Then
                ' Message layout: file name, this server's IP from MyIPCombo, the data server
                ' port, each followed by Chr(255), then the raw file content.
                msg = "Clients.Dat" & Chr(255) & MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255)
                FileBytes = My.Computer.FileSystem.ReadAllBytes(Variables.DataDir & "Clients.Dat")
                ' Each byte is appended as one character via Chr, one string concatenation per
                ' byte, so the cost grows quickly with file size.
                For I = 0 To FileBytes.Length - 1
                    msg = msg & Chr(FileBytes(I))
                Next
                SendTCPClient(ClientGrid.Item("CLIPAdres", Client).Value, Convert.ToUInt32(ClientGrid.Item("CLDataPort", Client).Value), msg)
            End If

        Catch ex As Exception
        End Try
        ' Each remaining file has its own Try, so a missing or unreadable file does not stop the
        ' files after it.
        Try
            If My.Computer.FileSystem.FileExists(Variables.DataDir & "Config.Dat") = True Then
                msg = "Config.Dat" & Chr(255) & MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255)
                FileBytes = My.Computer.FileSystem.ReadAllBytes(Variables.DataDir & "Config.Dat")
                For I = 0 To FileBytes.Length - 1
                    msg = msg & Chr(FileBytes(I))
                Next
                SendTCPClient(ClientGrid.Item("CLIPAdres", Client).Value, Convert.ToUInt32(ClientGrid.Item("CLDataPort", Client).Value), msg)
            End If
        Catch ex As Exception
        End Try
        Try
            If My.Computer.FileSystem.FileExists(Variables.DataDir & "ABData2.Dat") = True Then
                msg = "ABData2.Dat" & Chr(255) & MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255)
                FileBytes = My.Computer.FileSystem.ReadAllBytes(Variables.DataDir & "ABData2.Dat")
                For I = 0 To FileBytes.Length - 1
                    msg = msg & Chr(FileBytes(I))
                Next
                SendTCPClient(ClientGrid.Item("CLIPAdres", Client).Value, Convert.ToUInt32(ClientGrid.Item("CLDataPort", Client).Value), msg)
            End If
        Catch ex As Exception
        End Try
        Try
            If My.Computer.FileSystem.FileExists(Variables.DataDir & "AudioStreaming.Dat") = True Then
                msg = "AudioStreaming.Dat" & Chr(255) & MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255)
                FileBytes = My.Computer.FileSystem.ReadAllBytes(Variables.DataDir & "AudioStreaming.Dat")
                For I = 0 To FileBytes.Length - 1
                    msg = msg & Chr(FileBytes(I))
                Next
                SendTCPClient(ClientGrid.Item("CLIPAdres", Client).Value, Convert.ToUInt32(ClientGrid.Item("CLDataPort", Client).Value), msg)
            End If
        Catch ex As Exception
        End Try
        Try
            If My.Computer.FileSystem.FileExists(Variables.DataDir & "GrpData.Dat") = True Then
                msg = "GrpData.Dat" & Chr(255) & MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255)
                FileBytes = My.Computer.FileSystem.ReadAllBytes(Variables.DataDir & "GrpData.Dat")
                For I = 0 To FileBytes.Length - 1
                    msg = msg & Chr(FileBytes(I))
                Next
                SendTCPClient(ClientGrid.Item("CLIPAdres", Client).Value, Convert.ToUInt32(ClientGrid.Item("CLDataPort", Client).Value), msg)
            End If
        Catch ex As Exception
        End Try
        Try
            If My.Computer.FileSystem.FileExists(Variables.DataDir & "Users.Dat") = True Then
                msg = "Users.Dat" & Chr(255) & MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255)
                FileBytes = My.Computer.FileSystem.ReadAllBytes(Variables.DataDir & "Users.Dat")
                For I = 0 To FileBytes.Length - 1
                    msg = msg & Chr(FileBytes(I))
                Next
                SendTCPClient(ClientGrid.Item("CLIPAdres", Client).Value, Convert.ToUInt32(ClientGrid.Item("CLDataPort", Client).Value), msg)
            End If
        Catch ex As Exception
        End Try
        Try
            If My.Computer.FileSystem.FileExists(Variables.DataDir & "Lestijden.Dat") = True Then
                msg = "Lestijden.Dat" & Chr(255) & MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255)
                FileBytes = My.Computer.FileSystem.ReadAllBytes(Variables.DataDir & "Lestijden.Dat")
                For I = 0 To FileBytes.Length - 1
                    msg = msg & Chr(FileBytes(I))
                Next
                SendTCPClient(ClientGrid.Item("CLIPAdres", Client).Value, Convert.ToUInt32(ClientGrid.Item("CLDataPort", Client).Value), msg)
            End If
        Catch ex As Exception
        End Try
        Try
            If My.Computer.FileSystem.FileExists(Variables.DataDir & "Inputs.Dat") = True Then
                msg = "Inputs.Dat" & Chr(255) & MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255)
                FileBytes = My.Computer.FileSystem.ReadAllBytes(Variables.DataDir & "Inputs.Dat")
                For I = 0 To FileBytes.Length - 1
                    msg = msg & Chr(FileBytes(I))
                Next
                SendTCPClient(ClientGrid.Item("CLIPAdres", Client).Value, Convert.ToUInt32(ClientGrid.Item("CLDataPort", Client).Value), msg)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs GetNTPTime on the worker thread, so the time request does not block the form.
    ''' </summary>
    Private Sub NTPBackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles NTPBackgroundWorker.DoWork
        GetNTPTime()
    End Sub

    ''' <summary>
    ''' SerialTimer and SerialTimer2 set their counters every 10 ms on the UI thread. When neither
    ''' has ticked for two minutes that thread hangs: log it and end, as SecondTimer does on a
    ''' hardware change, so that the service starts the program again.
    ''' </summary>
    Private Sub WatchdogBackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles WatchdogBackgroundWorker.DoWork
        ' Cancellation is only checked between the two-minute sleeps, so a cancel request can take
        ' up to 120 seconds to take effect.
        Do Until WatchdogBackgroundWorker.CancellationPending
            ' Both counters are zeroed at the start of each window, so any single tick during the
            ' 120 seconds keeps the program alive.
            WatchdogCounter2 = 0
            Variables.WatchdogCounter3 = 0
            Threading.Thread.Sleep(120000)
            If WatchdogCounter2 = 0 And Variables.WatchdogCounter3 = 0 Then
                ' The line is appended to Log.txt, because the final argument True means append,
                ' and then End stops the whole process at once.
                My.Computer.FileSystem.WriteAllText(Variables.DataDir & "Log.txt", Format(Now, "dd-MM-yy  HH:mm:ss") & "      Watchdog: programma reageert niet" & vbCrLf, True)
                End
            End If
        Loop
    End Sub

    Private Sub LestijdenBackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles LestijdenBackgroundWorker.DoWork
        Dim Vol As Integer
        Dim NowTime As Date
        Dim WaitTime As Date

        Dim Remainder As String()
        Dim Relays2 As String
        Dim WaitCount As Integer

        Dim Buffer1 As String
        Dim Buffer2 As String
        Dim Parts As String()

        Dim Slot As Integer
        Dim SoundVolume As Single
        Dim SoundRow As Integer
        Dim Field As Integer

        ' Each blocking state exits before any relay or audio command is sent, and clears the
        ' eight play list slots 1 to 8.
        If Variables.DemoMode = True Then
            ' Array.Clear sets slots 1 to 8 to Nothing, so blocked entries are dropped rather than
            ' kept for a later run.
            Array.Clear(Variables.LTPlayList, 1, 8)
            Exit Sub
        End If
        If CalamiteitenBackgroundWorker.IsBusy = True Then
            Array.Clear(Variables.LTPlayList, 1, 8)
            Exit Sub
        End If
        If Variables.AlarmOn = True Then
            Array.Clear(Variables.LTPlayList, 1, 8)
            Exit Sub
        End If
        If Variables.BHVAlarmOn = True Then
            Array.Clear(Variables.LTPlayList, 1, 8)
            Exit Sub
        End If
        If Variables.StilAlarmOn = True Then
            Array.Clear(Variables.LTPlayList, 1, 8)
            Exit Sub
        End If

        ' The current volume is saved only once no blocking state applies, and SetVol restores it
        ' after all slots are done.
        Vol = GetVol()

        For Slot = 1 To 8
            ' Cleared for every slot, so a done event from the previous slot cannot cut the next
            ' slot's wait short.
            Variables.LestijdCancel = False
            ' A slot set to Nothing by Array.Clear compares equal to "" in Visual Basic, so it is
            ' skipped like an empty one.
            If Variables.LTPlayList(Slot) <> "" Then

                SendBusy(True, "Lestijd " & Slot.ToString & " actief", LTInput.ToString)
                Variables.LTOn = True

                ' Entry layout: sound name, Chr(255), interface 1 relay fields, then Chr(255) &
                ' Chr(255), then interface 2 relay fields. Relay fields are separated by Chr(9).
                Parts = Split(Variables.LTPlayList(Slot), Chr(255) & Chr(255))

                Remainder = Split(Parts(0), Chr(255))
                Relays2 = Parts(1)
                Buffer1 = Nothing
                Buffer2 = Nothing

                ' Sends the slot number, the sound name and the ManualLT flag, tab-separated.
                SendLT(Slot.ToString & Chr(9) & Remainder(0) & Chr(9) & Variables.ManualLT.ToString)

                Dim Remainder_2 As String() = Nothing
                ' Only the first SoundsGrid row whose name matches is used; if no row matches, no
                ' relays, sound command or MP3 are sent for this slot, but the wait and relay
                ' reset below still run.
                For SoundRow = 0 To SoundsGrid.RowCount - 1

                    If Remainder(0) = SoundsGrid("SoundsCombo", SoundRow).Value Then
                        SoundVolume = SoundsGrid.Item("RS232Volume", SoundRow).Value

                        Buffer1 = Nothing
                        If Variables.Int1Active = True Then
                            Remainder_2 = Split(Remainder(1), Chr(9))
                            ' The last tab field is dropped, so "R1" Tab "R2" Tab becomes "R1R2".
                            ' The suffix for the network or PC audio route is then appended.
                            For Field = 0 To Remainder_2.Length - 2
                                Buffer1 = Buffer1 & Remainder_2(Field)
                            Next
                            If NetwerkRadio.Checked = True Then
                                Buffer1 = Buffer1 + AudioIntIpam
                            Else
                                Buffer1 = Buffer1 + AudioIntPC
                            End If
                        End If

                        Buffer2 = Nothing
                        If Variables.Int2Active = True Then
                            Remainder_2 = Split(Relays2, Chr(9))
                            For Field = 0 To Remainder_2.Length - 2
                                Buffer2 = Buffer2 & Remainder_2(Field)
                            Next
                            If NetwerkRadio.Checked = True Then
                                Buffer2 = Buffer2 + AudioIntIpam
                            Else
                                Buffer2 = Buffer2 + AudioIntPC
                            End If
                        End If

                        Try
                            If Variables.Int1Active = True Then
                                SendToInt1(Buffer1)
                            End If

                            If Variables.Int2Active = True Then
                                SendToInt2(Buffer2)
                            End If

                            If Variables.Int1Active = True Then
                                ' Sound command: "S", the 1-based position in SoundsCombo as three
                                ' digits, the volume times 100 as three digits, then "0"; position
                                ' 5 at volume 0.75 gives "S0050750".
                                SendToInt1("S" & Format(SoundsCombo.Items.IndexOf(SoundsGrid.Item("SoundsCombo", SoundRow).Value) + 1, "000") & Format(SoundsGrid.Item("RS232Volume", SoundRow).Value * 100, "000") & "0")
                            End If
                            If Variables.Int2Active = True Then
                                SendToInt2("S" & Format(SoundsCombo.Items.IndexOf(SoundsGrid.Item("SoundsCombo", SoundRow).Value) + 1, "000") & Format(SoundsGrid.Item("RS232Volume", SoundRow).Value * 100, "000") & "0")
                            End If

                        Catch ex As Exception
                        End Try
                        ' Pauses 1.5 seconds while still pumping messages, giving the interfaces
                        ' time to switch relays before playback starts.
                        If NetwerkRadio.Checked = True Then
                            NowTime = Now
                            WaitTime = NowTime.AddMilliseconds(1500)
                            While WaitTime > Now
                                Application.DoEvents()
                            End While
                        End If

                        If SerieleRadio.Checked = True Then
                            NowTime = Now
                            WaitTime = NowTime.AddMilliseconds(1500)
                            While WaitTime > Now
                                Application.DoEvents()
                            End While
                        End If

                        Try
                            If NetwerkRadio.Checked = True Then
                                ' With the network option selected, the local MP3 is played at
                                ' volume 0.
                                SoundVolume = 0
                            End If
                            PlayMP3.PlayerMP3(Application.StartupPath & "\Geluiden\" + SoundsGrid.Item("SoundsCombo", SoundRow).Value + ".mp3", SoundCardsCombo.SelectedIndex, SoundVolume, False)
                        Catch ex As Exception

                        End Try
                        Exit For
                    End If
                Next

                WaitCount = 0
                ' Waits until LestijdCancel is set or 1800 steps of 50 ms have passed, so a slot
                ' lasts at most about 90 seconds.
                While Variables.LestijdCancel = False And WaitCount < 1800
                    WaitCount = WaitCount + 1
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                End While

                PlayMP3.PlayerMP3Stop()

                Buffer1 = Nothing
                ' Both interfaces get their lesson-period relays reset with the all-off suffix.
                ' FileBytes happens even when no matching sound row was found.
                Remainder_2 = Split(ResetRelaysLTRS232_1(), Chr(9))
                For Field = 0 To Remainder_2.Length - 2
                    Buffer1 = Buffer1 & Remainder_2(Field)
                Next
                Buffer1 = Buffer1 + AudioIntAllOff
                ' Both reset strings are sent even when Int1Active or Int2Active is False, unlike
                ' the relay strings above.
                SendToInt1(Buffer1)
                Buffer2 = Nothing
                Remainder_2 = Split(ResetRelaysLTRS232_2(), Chr(9))
                For Field = 0 To Remainder_2.Length - 2
                    Buffer2 = Buffer2 & Remainder_2(Field)
                Next
                Buffer2 = Buffer2 + AudioIntAllOff
                SendToInt2(Buffer2)

                ' One-second pause after the relay reset, before the next slot starts.
                NowTime = Now
                WaitTime = NowTime.AddMilliseconds(1000)
                While WaitTime > Now
                    Application.DoEvents()
                End While
            End If
            ' The slot is emptied whether or not it played, so each queued entry runs at most once
            ' per run.
            Variables.LTPlayList(Slot) = ""
        Next
        SendBusy(False, "", "")
        Variables.LTOn = False
        SetVol(Vol)
    End Sub

    Private Sub LestijdenBackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles LestijdenBackgroundWorker.RunWorkerCompleted
        ' Raised after DoWork returns, including the early exits, and resends any stored music
        ' routing to the interfaces.
        If Variables.MusicOnBuf1 <> "" Then
            SendToInt1(Variables.MusicOnBuf1)
        End If
        If Variables.MusicOnBuf2 <> "" Then
            SendToInt2(Variables.MusicOnBuf2)
        End If
    End Sub

    Private Sub PlayAudio_DonePlayEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Setting LestijdCancel ends the current slot's wait loop in
        ' LestijdenBackgroundWorker_DoWork before the 90-second limit.
        Variables.LestijdCancel = True
    End Sub

End Class
