' Runs the second interface's side of the link inside the Config form. A timer takes one frame at
' a time from Variables.Ser2Queue and branches on its ninth character: "E" frames sync the clock,
' "D" frames mark which slave modules answer, and "1" frames carry input and microphone bits.
' Changed inputs trigger the configured function, and microphone presses start or cancel
' announcement background workers through the shared MicCall, CallOn and cancel flags. The reset
' routines stop music, wait one second and send a fixed command. SendGetDCF builds an
' XOR-checksummed request to interface 1.
Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Forms
Imports System.IO.Ports

Partial Public Class Config
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets interface 1. It stops music and radio, clears both music buffers, waits one second,
    ''' sends a fixed command to interface 1 and appends a line to Log.txt in DataDir. Any exception
    ''' is swallowed, including a failed log write.
    ''' </summary>
    Sub SendReset1()
        If DemoMode = True Then Exit Sub
        ' The open-port check applies only in serial mode, so in network mode the command is sent
        ' even when SerialPort1 is closed.
        If SerialPort1.IsOpen = False And SerieleRadio.Checked = True Then Exit Sub
        Try
            MusicOn = False
            SendSetRadio(False)
            MusicOnBuf1 = ""
            MusicOnBuf2 = ""
            Dim deadline As DateTime
            deadline = Now.AddMilliseconds(1000)
            ' Busy-waits for one second while pumping messages, so the form stays responsive and
            ' the radio-off command is sent before the reset command.
            Do While deadline > Now
                Application.DoEvents()
            Loop
            SendToInt1("I0200FEFCO")
            My.Computer.FileSystem.WriteAllText(DataDir & "Log.txt", Format(Now, "dd-MM-yy  HH:mm:ss") & "      Config fout reset int. 1" & vbNewLine, True)
        Catch ex As Exception
        End Try
    End Sub

#Region "Slave 2*"

    ''' <summary>
    ''' Same sequence as SendReset1, but for interface 2. It checks SerialPort2, sends through
    ''' SendToInt2 and logs a different text.
    ''' </summary>
    Sub SendReset2()
        If DemoMode = True Then Exit Sub
        If SerialPort2.IsOpen = False And SerieleRadio.Checked = True Then Exit Sub
        Try
            MusicOn = False
            SendSetRadio(False)
            MusicOnBuf1 = ""
            MusicOnBuf2 = ""
            Dim deadline As DateTime
            deadline = Now.AddMilliseconds(1000)
            Do While deadline > Now
                Application.DoEvents()
            Loop
            SendToInt2("I0200FEFCO")
            My.Computer.FileSystem.WriteAllText(DataDir & "Log.txt", Format(Now, "dd-MM-yy  HH:mm:ss") & "      Config fout reset int. 2" & vbNewLine, True)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles at most one queued frame from interface 2 per tick. Every exit path, including
    ''' caught exceptions, reaches EindeTick, where the timer is re-enabled.
    ''' </summary>
    Private Sub SerialTimer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerialTimer2.Tick
        Dim DataString2 As String
        Dim InputActive(9) As Boolean

        ' Set on every tick before any other check, so demo ticks and empty-queue ticks also
        ' refresh it.
        Variables.WatchdogCounter3 = 1

        ' In demo mode, incoming frames are thrown away, so the tick always ends at the
        ' empty-queue check.
        If DemoMode = True Then Variables.Ser2Queue.Clear()

        ' Disabled because Application.DoEvents below can dispatch further Tick events, and this
        ' handler must not run re-entrantly.
        SerialTimer2.Enabled = False
        If Variables.Ser2Queue.Count = 0 Then GoTo EindeTick

        DataString2 = ""

        Try 'buffer opschonen
            ' Queue.Dequeue removes the oldest entries, so a backlog is cut to the six newest
            ' frames. Example: with 9 queued, 3 are dropped and the 4th-oldest is handled now.
            While Variables.Ser2Queue.Count > 6
                Variables.Ser2Queue.Dequeue()
            End While

            DataString2 = Variables.Ser2Queue.Dequeue()

            ' Only frames starting with "I" are handled, and character 9 selects the frame type.
            If Strings.Left(DataString2, 1) = "I" Then

                If Mid(DataString2, 9, 1) = "E" Then
                    Try
                        ' A parse failure jumps to the empty Catch and skips syncing, but the
                        ' frame is still consumed.
                        Variables.DCFTimeDate = DCFTimeConversion(DataString2)

                        ' And binds tighter than Or, so syncing runs when the day differs from
                        ' SyncDay while the current minute equals SyncMinute, or when LastDCFSynch
                        ' still shows "N/A".
                        If SyncDay <> Now.Day And SyncMinute = Now.Minute Or Me.LastDCFSynch.Text = "N/A" Then
                            If Me.DCFActive.Checked = True Then

                                ' Assigning TimeOfDay sets the system clock. SyncDay is updated
                                ' here only, so with DCFActive unchecked the condition stays true
                                ' for that minute.
                                TimeOfDay = Variables.DCFTimeDate
                                SyncDay = Variables.DCFTimeDate.Day
                                Me.LastDCFSynch.Text = Format(Variables.DCFTimeDate, "dd-MM-yy  HH:mm:ss")

                            End If
                            ' Runs whenever the sync condition holds, even with DCFActive
                            ' unchecked.
                            SendTimeToAll()
                        End If
                    Catch ex As Exception

                    End Try
                    GoTo EindeTick
                End If
                If Mid(DataString2, 9, 1) = "D" Then
                    Dim Byte4 As String
                    Dim Byte3 As String
                    Dim Byte2 As String
                    Dim Byte1 As String
                    Dim DecTemp As Integer
                    Dim StatusBin As String
                    Try
                        ' Takes four hex pairs from characters 12–19 and rejoins them last pair
                        ' first. Example: "01020304" gives Byte4="01" … Byte1="04", so "04030201"
                        ' becomes 67305985.
                        Byte4 = Mid(DataString2, 12, 2)
                        Byte3 = Mid(DataString2, 14, 2)
                        Byte2 = Mid(DataString2, 16, 2)
                        Byte1 = Mid(DataString2, 18, 2)
                        DecTemp = Convert.ToInt32(Byte1 & Byte2 & Byte3 & Byte4, 16)
                        StatusBin = IntToBin(DecTemp)
                        ' After padding to 32 characters, Left 30 then Right 15 keep characters
                        ' 16–30. StrReverse then puts character 30 at position 1.
                        StatusBin = StatusBin.PadLeft(32, "0")
                        StatusBin = Strings.Left(StatusBin, 30)
                        StatusBin = Strings.Right(StatusBin, 15)
                        StatusBin = StrReverse(StatusBin)
                        CardStatus2 = StatusBin

                        ' Marks every slave checkbox red first, so any module missing from the
                        ' status becomes red.
                        For Each ctrl As Object In SlavesInt2GroupBox.Controls
                            If Strings.Left(ctrl.Name, 11) = "CheckBoxInt" Then
                                Dim chkbx As CheckBox = TryCast(ctrl, CheckBox)
                                chkbx.ForeColor = Color.Red
                            End If
                        Next

                        For Each ctrl As Object In SlavesInt2GroupBox.Controls
                            If Strings.Left(ctrl.Name, 11) = "CheckBoxInt" Then
                                Dim chkbx As CheckBox = TryCast(ctrl, CheckBox)
                                For relay As Integer = 0 To 13
                                    ' The checkbox name's last two characters index into
                                    ' CardStatus2. Example: "CheckBoxInt07" gives Val("07") = 7,
                                    ' so a "1" at position 7 turns it green.
                                    If Mid(StatusBin, Val(Strings.Right(chkbx.Name, 2)), 1) = "1" Then
                                        chkbx.ForeColor = Color.Green
                                    End If
                                Next
                            End If
                        Next

                        ' Only checked boxes count: a checked box left red means an expected
                        ' module did not answer.
                        Dim moduleAfwezig As Boolean = False
                        For Each ctrl As Object In SlavesInt2GroupBox.Controls
                            If Strings.Left(ctrl.Name, 11) = "CheckBoxInt" Then
                                Dim chkbx As CheckBox = TryCast(ctrl, CheckBox)
                                If chkbx.ForeColor = Color.Red And chkbx.Checked = True Then
                                    moduleAfwezig = True
                                End If
                            End If
                        Next

                        ' The error timer runs while any expected module is missing. Once all
                        ' answer, the timer stops and Reset2Done returns to 0.
                        If moduleAfwezig = True Then
                            ConfigFoutTimer2.Enabled = True
                        Else
                            ConfigFoutTimer2.Enabled = False
                            Reset2Done = 0

                        End If
                        ' Status is forwarded only when row 1 of the audio grid marks the
                        ' interface active, or in serial mode.
                        If (Me.AudioStreamingGrid.Item("AudioIntActive", 1).Value = True) Or Me.SerieleRadio.Checked = True Then
                            Int2Active = True
                            StatusTimer2 = 21
                            SendStatus2(CardStatus2)
                            ' FirstGetStatus2 makes the input request go out only on the first
                            ' forwarded status.
                            If FirstGetStatus2 = True Then
                                FirstGetStatus2 = False
                                SendGetInputs2()
                            End If
                        End If
                        ' Leaves the tick here, but an exception above falls through the empty
                        ' Catch, and the "1" test below then fails for a "D" frame.
                        GoTo EindeTick

                    Catch ex As Exception

                    End Try
                End If

                If Mid(DataString2, 9, 1) = "1" Then
                    Dim Byte2 As String
                    Dim Byte1 As String
                    Dim DecTemp As Integer
                    Dim StatusBin As String

                    ' Two hex pairs from characters 12–15 are joined second pair first. Example:
                    ' "0102" gives "0201", which is 513.
                    Byte2 = Mid(DataString2, 12, 2)
                    Byte1 = Mid(DataString2, 14, 2)
                    DecTemp = Convert.ToInt32(Byte1 & Byte2, 16)
                    StatusBin = IntToBin(DecTemp)
                    ' Pads to 16 bits and reverses, so position 1 holds the last binary digit.
                    ' Positions 1–9 are inputs, 10 and 11 are the microphones.
                    StatusBin = StatusBin.PadLeft(16, "0")
                    StatusBin = Strings.Left(StatusBin, 16)
                    StatusBin = StrReverse(StatusBin)

                    ' The frame is dropped unless positions 12–16 are all zero.
                    If Strings.Right(StatusBin, 5) <> "00000" Then
                        GoTo EindeTick
                    End If

                    ' Only differing positions get their InputChanged2 flag set. The flags stay
                    ' set until a later step handles them.
                    If InputMask2 <> StatusBin Then
                        For y As Integer = 0 To Len(StatusBin) - 1
                            If Mid(InputMask2, y + 1, 1) <> Mid(StatusBin, y + 1, 1) Then 'check which input has to be changed
                                InputChanged2(y + 1) = True
                            End If
                        Next y
                        InputMask2 = StatusBin
                    End If


                    ' Keeps StatusTimer2 at 21 while it is running. A value of 0 or less is not
                    ' raised again here.
                    If StatusTimer2 > 0 Then StatusTimer2 = 21
                    For x As Integer = 1 To 9
                        ' An input is active when its bit differs from its NO/NC mask character.
                        ' Example: bit "0" with mask "1" is active, and bit "1" with mask "1" is
                        ' inactive.
                        If Mid(StatusBin, x, 1) = "1" And Mid(InputsInt2_NO_NC_Mask, x, 1) = "0" Then
                            InputActive(x) = True
                        End If
                        If Mid(StatusBin, x, 1) = "1" And Mid(InputsInt2_NO_NC_Mask, x, 1) = "1" Then
                            InputActive(x) = False
                        End If
                        If Mid(StatusBin, x, 1) = "0" And Mid(InputsInt2_NO_NC_Mask, x, 1) = "0" Then
                            InputActive(x) = False
                        End If
                        If Mid(StatusBin, x, 1) = "0" And Mid(InputsInt2_NO_NC_Mask, x, 1) = "1" Then
                            InputActive(x) = True
                        End If

                        ' Input 9 gets an active state but no grid row or function. Only inputs
                        ' 1–8 map to grid rows x-1.
                        If x < 9 Then
                            ' The changed flag is cleared only when the grid row is enabled, so a
                            ' change on a disabled row waits until it is enabled.
                            If InputChanged2(x) = True And Me.Int2InputsGrid.Item("Int2InputActive", x - 1).Value = True Then
                                InputChanged2(x) = False

                                If x < 9 Then
                                    If InputActive(x) = True Then
                                        Me.Int2InputsGrid.Item("Int2InputStatus", x - 1).Value = My.Resources.Indicator_Red
                                    Else
                                        Me.Int2InputsGrid.Item("Int2InputStatus", x - 1).Value = My.Resources.Indicator_Green
                                    End If
                                End If
                                ' Called once for each changed, enabled input, not once per frame.
                                SendInputs2()
                                If InputActive(x) = True Then
                                    If Me.Int2InputsGrid.Item("Int2InputFunction", x - 1).Value = "Muziek" Then
                                        ' Interface 2 inputs are numbered x+8 for the function
                                        ' calls. Example: input 3 is reported as 11.
                                        SetMuziek(True, x + 8)
                                    End If
                                    If Me.Int2InputsGrid.Item("Int2InputFunction", x - 1).Value = "Ontruiming" Then
                                        SetOntruiming(True, x + 8)
                                    End If
                                    If Me.Int2InputsGrid.Item("Int2InputFunction", x - 1).Value = "Stil alarm" Then
                                        SetStilAlarm(True, x + 8)
                                    End If
                                    If Me.Int2InputsGrid.Item("Int2InputFunction", x - 1).Value = "BHV 1" Then
                                        SetBHV(True, x + 8)
                                    End If
                                    If Me.Int2InputsGrid.Item("Int2InputFunction", x - 1).Value = "BHV 2" Then
                                        SetBHV(True, x + 8)
                                    End If
                                    If Me.Int2InputsGrid.Item("Int2InputFunction", x - 1).Value = "BHV 3" Then
                                        SetBHV(True, x + 8)
                                    End If
                                    If Me.Int2InputsGrid.Item("Int2InputFunction", x - 1).Value = "Omroep" Then
                                        SetOmroep(True, x + 8)
                                    End If
                                    If Me.Int2InputsGrid.Item("Int2InputFunction", x - 1).Value = "Calamiteiten omroep" Then
                                        SetOmroep(True, x + 8)
                                    End If
                                    ' Lestijd functions react only to activation, through a prefix
                                    ' match. The inactive branch has no Lestijd call.
                                    If Strings.Left(Me.Int2InputsGrid.Item("Int2InputFunction", x - 1).Value, 7) = "Lestijd" Then
                                        SetInpLT(x + 8)
                                    End If
                                Else
                                    If Me.Int2InputsGrid.Item("Int2InputFunction", x - 1).Value = "Muziek" Then
                                        SetMuziek(False, x + 8)
                                    End If
                                    If Me.Int2InputsGrid.Item("Int2InputFunction", x - 1).Value = "Ontruiming" Then
                                        SetOntruiming(False, x + 8)
                                    End If
                                    If Me.Int2InputsGrid.Item("Int2InputFunction", x - 1).Value = "Stil alarm" Then
                                        SetStilAlarm(False, x + 8)
                                    End If
                                    If Me.Int2InputsGrid.Item("Int2InputFunction", x - 1).Value = "BHV 1" Then
                                        SetBHV(False, x + 8)
                                    End If
                                    If Me.Int2InputsGrid.Item("Int2InputFunction", x - 1).Value = "BHV 2" Then
                                        SetBHV(False, x + 8)
                                    End If
                                    If Me.Int2InputsGrid.Item("Int2InputFunction", x - 1).Value = "BHV 3" Then
                                        SetBHV(False, x + 8)
                                    End If
                                    If Me.Int2InputsGrid.Item("Int2InputFunction", x - 1).Value = "Omroep" Then
                                        SetOmroep(False, x + 8)
                                    End If
                                    If Me.Int2InputsGrid.Item("Int2InputFunction", x - 1).Value = "Calamiteiten omroep" Then
                                        SetOmroep(False, x + 8)
                                    End If

                                End If
                            End If
                        End If
                    Next x

                    ' Microphone 3 is position 10. Its rooms are taken per LokalenGrid row from
                    ' the Mic3 column.
                    If InputChanged2(10) Then
                        InputChanged2(10) = False

                        For Y As Integer = 0 To Me.LokalenGrid.RowCount - 1
                            If Me.LokalenGrid.Item("Mic3", Y).Value = True Then
                                InpOmroepCheckMic2(Y) = True
                            Else
                                InpOmroepCheckMic2(Y) = False
                            End If
                        Next

                        ' Array.IndexOf returns -1 when no element is True, so -1 means no room is
                        ' selected in that array.
                        Dim InpOmroepCheckNieuw As Integer = Array.IndexOf(InpOmroepCheck, True)
                        Dim InpOmroepCheckMic2Nieuw As Integer = Array.IndexOf(InpOmroepCheckMic2, True)

                        SendStatus2(CardStatus2)

                        ' A press starts a call only when no client call is active and no other
                        ' microphone call (1, 2 or 4) holds MicCall.
                        If ClientCall = -1 And MicCall <> 1 And MicCall <> 2 And MicCall <> 4 Then
                            If Mid(InputMask2, 10, 1) = "1" Then
                                If SystemBusy = False Then
                                    If AlarmOn = False And BHVAlarmOn = False And LTOn = False And StilAlarmOn = False Then

                                        ' With no rooms selected in either array, the press is
                                        ' ignored and microphone 4 is checked next.
                                        If InpOmroepCheckMic2Nieuw = -1 And InpOmroepCheckNieuw = -1 Then
                                            GoTo CheckMic4

                                        End If

                                        CallOn = True
                                        MicCall = 3
                                        ' The pre-tone indication is a network command in network
                                        ' mode and a local LED timer in serial mode.
                                        If Me.VoorToonActive.Checked = True Then
                                            If Me.NetwerkRadio.Checked = True Then SendToInt2("BLINKLED1")
                                            If Me.SerieleRadio.Checked = True Then Me.MicLedTimer.Enabled = True
                                        End If
                                        ' Input announcement rooms take priority over the
                                        ' microphone's own rooms. The length test picks the
                                        ' calamity buffer and worker over the normal call ones.
                                        If InpOmroepCheckNieuw <> -1 Then
                                            If InpOmroepCheck.Length > 245 Then
                                                CalamiteitenBuffer = SetRelaysInputOmroepRS232_1(0) + "HAGO" + SetRelaysInputOmroepRS232_2(0)
                                            Else
                                                CallBuffer = SetRelaysInputOmroepRS232_1(0) + "HAGO" + SetRelaysInputOmroepRS232_2(0)
                                            End If
                                        Else
                                            CallBuffer = SetRelaysOmroepRS232_MicInt1(3) + "HAGO" + SetRelaysOmroepRS232_MicInt2(3)
                                        End If
                                        If InpOmroepCheck.Length > 245 Then
                                            If CalamiteitenBackgroundWorker.IsBusy <> True Then CalamiteitenBackgroundWorker.RunWorkerAsync()
                                        Else
                                            If CallBackgroundWorker.IsBusy <> True Then CallBackgroundWorker.RunWorkerAsync()
                                        End If

                                    End If
                                End If
                            Else
                                ' Releasing microphone 3 cancels the call only if this microphone
                                ' owns it.
                                If MicCall = 3 Then
                                    CallOn = False
                                    CallCancel = True
                                    MicCall = -1
                                    Dim WaitCount As Integer = 0
                                    ' Polls every 50 ms while pumping messages. Both cancel flags
                                    ' are set again on each pass so the workers see them.
                                    While CallBackgroundWorker.IsBusy = True Or CalamiteitenBackgroundWorker.IsBusy = True And WaitCount < 200
                                        WaitCount = WaitCount + 1
                                        Application.DoEvents()
                                        Thread.Sleep(50)
                                        CallCancel = True
                                        CalamiteitenCancel = True
                                    End While
                                    ' The cancel flags are cleared afterwards so the next call
                                    ' does not start already cancelled.
                                    CallCancel = False
                                    CalamiteitenCancel = False
                                End If

                            End If
                        End If
                    End If

CheckMic4:
                    ' Microphone 4 is position 11 and uses the same flow as microphone 3, with the
                    ' Mic4 column, MicCall 4 and BLINKLED2.
                    If InputChanged2(11) Then
                        For Y As Integer = 0 To Me.LokalenGrid.RowCount - 1
                            If Me.LokalenGrid.Item("Mic4", Y).Value = True Then
                                InpOmroepCheckMic2(Y) = True
                            Else
                                InpOmroepCheckMic2(Y) = False
                            End If
                        Next

                        Dim InpOmroepCheckNieuw As Integer = Array.IndexOf(InpOmroepCheck, True)
                        Dim InpOmroepCheckMic2Nieuw As Integer = Array.IndexOf(InpOmroepCheckMic2, True)

                        InputChanged2(11) = False

                        ' Here the room check comes before the SystemBusy test, the reverse of
                        ' microphone 3.
                        If ClientCall = -1 And MicCall <> 1 And MicCall <> 2 And MicCall <> 3 Then
                            If Mid(InputMask2, 11, 1) = "1" Then
                                If AlarmOn = False And BHVAlarmOn = False And LTOn = False And StilAlarmOn = False Then
                                    If InpOmroepCheckMic2Nieuw = -1 And InpOmroepCheckNieuw = -1 Then
                                        GoTo EindeMic4
                                    End If
                                    If SystemBusy = False Then
                                        CallOn = True
                                        MicCall = 4
                                        If Me.VoorToonActive.Checked = True Then
                                            If Me.NetwerkRadio.Checked = True Then SendToInt2("BLINKLED2")
                                            If Me.SerieleRadio.Checked = True Then Me.MicLedTimer.Enabled = True
                                        End If
                                        If InpOmroepCheckNieuw <> -1 Then
                                            If InpOmroepCheck.Length > 245 Then
                                                CalamiteitenBuffer = SetRelaysInputOmroepRS232_1(0) + "HAGO" + SetRelaysInputOmroepRS232_2(0)
                                            Else
                                                CallBuffer = SetRelaysInputOmroepRS232_1(0) + "HAGO" + SetRelaysInputOmroepRS232_2(0)
                                            End If
                                        Else
                                            CallBuffer = SetRelaysOmroepRS232_MicInt1(4) + "HAGO" + SetRelaysOmroepRS232_MicInt2(4)
                                        End If
                                        If InpOmroepCheck.Length > 245 Then
                                            If CalamiteitenBackgroundWorker.IsBusy <> True Then CalamiteitenBackgroundWorker.RunWorkerAsync()
                                        Else
                                            If CallBackgroundWorker.IsBusy <> True Then CallBackgroundWorker.RunWorkerAsync()
                                        End If

                                    End If
                                End If
                            Else
                                ' Releasing microphone 4 cancels only a call that microphone 4
                                ' owns.
                                If MicCall = 4 Then
                                    CallOn = False
                                    CallCancel = True
                                    MicCall = -1
                                    Dim WaitCount As Integer = 0
                                    While CallBackgroundWorker.IsBusy = True Or CalamiteitenBackgroundWorker.IsBusy = True And WaitCount < 200
                                        WaitCount = WaitCount + 1
                                        Application.DoEvents()
                                        Thread.Sleep(50)
                                        CallCancel = True
                                        CalamiteitenCancel = True
                                    End While
                                    CallCancel = False
                                    CalamiteitenCancel = False
                                End If
                            End If
                        End If
EindeMic4:
                    End If


                End If
            End If
            ' Pumps pending UI messages after a handled frame and before EindeTick runs.
            Application.DoEvents()

        Catch ex As Exception
        End Try

EindeTick:
        Application.DoEvents()
        ' Re-enabled last, so the next tick starts only after this frame is fully handled.
        SerialTimer2.Enabled = True

    End Sub


    ''' <summary>
    ''' Requests the DCF time from interface 1. The command gets an XOR checksum of its hex pairs
    ''' plus a closing "O".
    ''' </summary>
    Sub SendGetDCF()
        If DemoMode = True Then Exit Sub
        If SerialPort1.IsOpen = False And SerieleRadio.Checked = True Then Exit Sub
        Dim ChkSum As Byte
        ChkSum = 0
        Dim i As Integer
        ComBuffer = "I0400010E00"
        ' Walks pairs starting at character 2: 04, 00, 01, 0E, 00. XOR gives 04, 04, 05, 0B, 0B,
        ' so ChkSum = 11.
        For i = 2 To ComBuffer.Length Step 2
            ChkSum = ChkSum Xor (Val("&H" & Mid(ComBuffer, i, 2)))
        Next i
        ' Hex() drops leading zeros, so a single "0" is added. Example: 11 becomes "0B", giving
        ' "I0400010E000BO".
        If ChkSum < 16 Then ComBuffer = ComBuffer & "0"
        ComBuffer = ComBuffer & Hex(ChkSum) & "O"
        SendToInt1(ComBuffer)

    End Sub

#End Region

End Class
