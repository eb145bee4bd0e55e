' Handles the serial traffic for two interface cards as part of the Config form. A timer-driven
' handler takes one queued message from Ser1Queue on each tick and acts on it, and three builders
' frame outgoing messages for interfaces 1 and 2. Incoming messages that start with "I" are routed
' by their ninth character: "E" carries a DCF time that may set the clock and is broadcast, "D"
' carries slave status that recolours the CheckBoxInt controls, and "1" carries the master's input
' word, which drives input functions and two microphone calls. Input changes are found by
' comparing each word with InputMask and are kept as pending flags in InputChanged1. Microphone
' calls pass their relay text to two BackgroundWorkers through CallBuffer or CalamiteitenBuffer
' and stop them through the CallCancel and CalamiteitenCancel flags.
Imports System.Threading.Thread
Imports System.IO.Ports
Imports System.ComponentModel

Partial Public Class Config
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The timer stays disabled while a message is handled, so the DoEvents calls inside cannot
    ''' start a second tick over the same queue. Each path that reaches OpnieuwEvent turns the timer
    ''' back on. Each tick handles at most one message, and exceptions raised while handling it are
    ''' swallowed before control reaches OpnieuwEvent.
    ''' </summary>
    Private Sub SerialTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles SerialTimer.Tick
        ' This is set on every tick before any early exit, even when nothing is queued.
        WatchdogCounter2 = 1
        ' In demo mode all received input is discarded, so the empty-queue test below always skips
        ' to OpnieuwEvent.
        If DemoMode Then Ser1Queue.Clear()
        SerialTimer.Enabled = False
        If Ser1Queue.Count = 0 Then GoTo OpnieuwEvent
        Dim ReceiveBuffer As String = ""
        Dim InputActive(9) As Boolean

        Try
            'haal oude berichthen weg
            While Ser1Queue.Count > 8
                ' Only the newest eight messages are kept before one is taken. A backlog of 12
                ' drops the first four, handles the fifth and leaves seven.
                Ser1Queue.Dequeue()
            End While
            'haal bericht uit queue
            ReceiveBuffer = Ser1Queue.Dequeue
            ' Messages not starting with "I" fall through and are dropped. For "I" messages the
            ' ninth character selects the handling.
            If Microsoft.VisualBasic.Left(ReceiveBuffer, 1) = "I" Then
                If Mid(ReceiveBuffer, 9, 1) = "E" Then
                    'Input is een slave
                    'DCF is aanwezig
                    Try
                        DCFTimeDate = DCFTimeConversion(ReceiveBuffer)
                        ' And binds tighter than Or, so this reads (day changed And SyncMinute is
                        ' the current minute) Or no sync has happened yet ("N/A"). Both sides are
                        ' always evaluated.
                        If SyncDay <> Now.Day And SyncMinute = Now.Minute Or LastDCFSynch.Text = "N/A" Then
                            If DCFActive.Checked Then
                                ' Assigning TimeOfDay sets the system clock's time of day, but not
                                ' its date. SyncDay then stops further syncs for the rest of the
                                ' day.
                                TimeOfDay = DCFTimeDate
                                SyncDay = DCFTimeDate.Day
                                LastDCFSynch.Text = Format(DCFTimeDate, "dd-MM-yy  HH:mm:ss")
                            End If
                            ' The time is broadcast whenever the condition holds, even when
                            ' DCFActive is unchecked and the clock was not set.
                            SendTimeToAll()
                        End If
                    Catch ex As Exception
                    End Try
                    ' If DCFTimeConversion throws, the message is dropped silently and nothing is
                    ' broadcast.
                    GoTo OpnieuwEvent

                ElseIf Mid(ReceiveBuffer, 9, 1) = "D" Then
                    'status ingangen slave

                    Try

                        'Get input status
                        ' Four hex bytes at 12, 14, 16 and 18 are joined last byte first. Example:
                        ' "11", "22", "33", "44" give &H44332211. Eight hex digits above 7FFFFFFF
                        ' come out negative.
                        Dim StatusWord4 As String = Mid(ReceiveBuffer, 12, 2)
                        Dim StatusWord3 As String = Mid(ReceiveBuffer, 14, 2)
                        Dim StatusWord2 As String = Mid(ReceiveBuffer, 16, 2)
                        Dim StatusWord1 As String = Mid(ReceiveBuffer, 18, 2)
                        Dim StatusWord As Integer = Convert.ToInt32(StatusWord1 & StatusWord2 & StatusWord3 & StatusWord4, 16)
                        ' The 32-character string covers bits 31 down to 0. Left 30 and then Right
                        ' 15 keep positions 16 to 30, which are bits 16 down to 2. After
                        ' reversing, character 1 is bit 2 and character 15 is bit 16.
                        Dim StatusWordBin As String = IntToBin(StatusWord)
                        StatusWordBin = StatusWordBin.PadLeft(32, "0")
                        StatusWordBin = Microsoft.VisualBasic.Left(StatusWordBin, 30)
                        StatusWordBin = Microsoft.VisualBasic.Right(StatusWordBin, 15)
                        StatusWordBin = (StrReverse(StatusWordBin))
                        ' CardStatus1 is kept for the SendStatus1 calls here and in the microphone
                        ' handling of the "1" branch.
                        CardStatus1 = StatusWordBin

                        'Reset kleur dertrekselschakelcontacten
                        For Each ctrl In SlavesInt1GroupBox.Controls
                            ' Every CheckBoxInt box is first marked red, then only those with a
                            ' set status bit are turned green below.
                            If Microsoft.VisualBasic.Left(ctrl.Name, 11) = "CheckBoxInt" Then
                                Dim Check As CheckBox = TryCast(ctrl, CheckBox)
                                Check.ForeColor = Color.Red
                            End If
                        Next
                        For Each ctrl In SlavesInt1GroupBox.Controls
                            If Microsoft.VisualBasic.Left(ctrl.Name, 11) = "CheckBoxInt" Then
                                Dim Check As CheckBox = TryCast(ctrl, CheckBox)
                                For I As Integer = 0 To 13
                                    ' The box's position in StatusWordBin comes from the last two
                                    ' characters of its name. For example, "CheckBoxInt07" tests
                                    ' character 7.
                                    If Mid(StatusWordBin, Val(Microsoft.VisualBasic.Right(Check.Name, 2)), 1) = "1" Then Check.ForeColor = Color.Green
                                Next
                            End If
                        Next

                        'Bekijk of er een module weggevallen is
                        Dim moduleAfwezig As Boolean = False
                        For Each ctrl In SlavesInt1GroupBox.Controls
                            If Microsoft.VisualBasic.Left(ctrl.Name, 11) = "CheckBoxInt" Then
                                Dim Check As CheckBox = TryCast(ctrl, CheckBox)
                                ' A box that is checked but still red is a configured module whose
                                ' status bit is clear.
                                If Check.ForeColor = Color.Red And Check.Checked Then
                                    moduleAfwezig = True
                                End If
                            End If
                        Next


                        If moduleAfwezig Then
                            ' ConfigFoutTimer1 keeps running as long as any configured module is
                            ' absent. The next message with all such modules present stops it and
                            ' clears Reset1Done.
                            ConfigFoutTimer1.Enabled = True
                        Else
                            ConfigFoutTimer1.Enabled = False
                            Reset1Done = 0
                        End If

                        ' Status is forwarded only when the first AudioStreamingGrid row has
                        ' AudioIntActive set or the serial link is selected.
                        If AudioStreamingGrid.Item("AudioIntActive", 0).Value = True Or SerieleRadio.Checked Then
                            Int1Active = True
                            ' StatusTimer1 is reloaded to 20 here. The "1" branch reloads it only
                            ' after this has made it positive.
                            StatusTimer1 = 20
                            SendStatus1(CardStatus1)
                            ' SendGetInputs1 is sent once, on the first forwarded status after
                            ' FirstGetStatus1 was set.
                            If FirstGetStatus1 Then
                                FirstGetStatus1 = False
                                SendGetInputs1()
                            End If
                        End If

                    Catch ex As Exception

                    End Try
                    GoTo OpnieuwEvent

                ElseIf Mid(ReceiveBuffer, 9, 1) = "1" Then
                    'Dit is de master op lijn 1
                    Dim InputWord As String

                    Dim InputStatusNewLow As Integer

                    'Get input status
                    ' Two hex bytes at 12 and 14 are joined second byte first, then reversed so
                    ' position 1 is the lowest bit. Example: "03", "00" give 3, then
                    ' "0000000000000011", then "1100000000000000", so inputs 1 and 2 are set.
                    Dim StatusWord2 As String = Mid(ReceiveBuffer, 12, 2)
                    Dim StatusWord1 As String = Mid(ReceiveBuffer, 14, 2)
                    InputStatusNewLow = Convert.ToInt32(StatusWord1 & StatusWord2, 16)
                    InputWord = IntToBin(InputStatusNewLow)
                    InputWord = InputWord.PadLeft(16, "0")
                    InputWord = Microsoft.VisualBasic.Left(InputWord, 16)
                    InputWord = (StrReverse(InputWord))
                    ' After the reversal, position k holds bit k-1. Bits 11 to 15 must be clear,
                    ' otherwise the word is treated as corrupt and the message is dropped without
                    ' updating InputMask.
                    If Microsoft.VisualBasic.Right(InputWord, 5) <> "00000" Then
                        'corrupt input word
                        GoTo OpnieuwEvent
                    End If
                    If InputMask <> InputWord Then
                        For I As Integer = 0 To Len(InputWord) - 1
                            ' Each differing position marks InputChanged1 at that position. If
                            ' InputMask is shorter, Mid returns "" for the missing positions, so
                            ' those count as changed too.
                            If Mid(InputMask, I + 1, 1) <> Mid(InputWord, I + 1, 1) Then
                                InputChanged1(I + 1) = True
                            End If
                        Next
                        InputMask = InputWord
                    End If

                    'reset status timer
                    If StatusTimer1 > 0 Then StatusTimer1 = 20

                    ' Label39 shows the raw reversed word. InputChanged1 flags stay set until a
                    ' handler below clears them.
                    Label39.Text = InputWord
                    ' InputActive is worked out for inputs 1 to 9, but only inputs 1 to 8 map to
                    ' Int1InputsGrid rows (row I-1) and are acted on.
                    For I As Integer = 1 To 9
                        ' A "1" in InputsInt1_NO_NC_Mask inverts the input, so InputActive(I)
                        ' is the input bit Xor the mask bit. True means active.
                        If Mid(InputWord, I, 1) = "1" And Mid(InputsInt1_NO_NC_Mask, I, 1) = "0" Then
                            InputActive(I) = True
                        End If
                        If Mid(InputWord, I, 1) = "1" And Mid(InputsInt1_NO_NC_Mask, I, 1) = "1" Then
                            InputActive(I) = False
                        End If
                        If Mid(InputWord, I, 1) = "0" And Mid(InputsInt1_NO_NC_Mask, I, 1) = "0" Then
                            InputActive(I) = False
                        End If
                        If Mid(InputWord, I, 1) = "0" And Mid(InputsInt1_NO_NC_Mask, I, 1) = "1" Then
                            InputActive(I) = True
                        End If
                        If I < 9 Then
                            ' If the grid row is not active, the flag is left set, so the change
                            ' is handled on a later message once the row is activated.
                            If InputChanged1(I) = True And Int1InputsGrid.Item("Int1InputActive", I - 1).Value = True Then
                                InputChanged1(I) = False
                                If I < 9 Then
                                    If InputActive(I) Then
                                        ' A red indicator means active after the NO/NC inversion,
                                        ' not a raw "1" bit.
                                        Int1InputsGrid.Item("Int1InputStatus", I - 1).Value = My.Resources.Indicator_Red
                                    Else
                                        Int1InputsGrid.Item("Int1InputStatus", I - 1).Value = My.Resources.Indicator_Green
                                    End If
                                End If
                                ' SendInputs runs once for each changed, active input in this
                                ' message.
                                SendInputs()

                                If InputActive(I) Then
                                    ' The function text selects the action. "BHV 1" to "BHV 3" all
                                    ' call SetBHV, and "Omroep" and "Calamiteiten omroep" both
                                    ' call SetOmroep, each with the input number.
                                    If Int1InputsGrid.Item("Int1InputFunction", I - 1).Value = "Muziek" Then
                                        SetMuziek(True, I)
                                    End If
                                    If Int1InputsGrid.Item("Int1InputFunction", I - 1).Value = "Ontruiming" Then
                                        SetOntruiming(True, I)
                                    End If
                                    If Int1InputsGrid.Item("Int1InputFunction", I - 1).Value = "Stil alarm" Then
                                        SetStilAlarm(True, I)
                                    End If
                                    If Int1InputsGrid.Item("Int1InputFunction", I - 1).Value = "BHV 1" Then
                                        SetBHV(True, I)
                                    End If
                                    If Int1InputsGrid.Item("Int1InputFunction", I - 1).Value = "BHV 2" Then
                                        SetBHV(True, I)
                                    End If
                                    If Int1InputsGrid.Item("Int1InputFunction", I - 1).Value = "BHV 3" Then
                                        SetBHV(True, I)
                                    End If
                                    If Int1InputsGrid.Item("Int1InputFunction", I - 1).Value = "Omroep" Then
                                        SetOmroep(True, I)
                                    End If
                                    If Int1InputsGrid.Item("Int1InputFunction", I - 1).Value = "Calamiteiten omroep" Then
                                        SetOmroep(True, I)
                                    End If

                                    ' Any function starting with "Lestijd" calls SetInpLT, and
                                    ' only on activation. There is no matching call on
                                    ' deactivation.
                                    If Microsoft.VisualBasic.Left(Int1InputsGrid.Item("Int1InputFunction", I - 1).Value, 7) = "Lestijd" Then
                                        SetInpLT(I)
                                    End If
                                Else
                                    ' Deactivation calls the same setters with False. "Lestijd"
                                    ' inputs have no action here.
                                    If Int1InputsGrid.Item("Int1InputFunction", I - 1).Value = "Muziek" Then
                                        SetMuziek(False, I)
                                    End If
                                    If Int1InputsGrid.Item("Int1InputFunction", I - 1).Value = "Ontruiming" Then
                                        SetOntruiming(False, I)
                                    End If
                                    If Int1InputsGrid.Item("Int1InputFunction", I - 1).Value = "Stil alarm" Then
                                        SetStilAlarm(False, I)
                                    End If
                                    If Int1InputsGrid.Item("Int1InputFunction", I - 1).Value = "BHV 1" Then
                                        SetBHV(False, I)
                                    End If
                                    If Int1InputsGrid.Item("Int1InputFunction", I - 1).Value = "BHV 2" Then
                                        SetBHV(False, I)
                                    End If
                                    If Int1InputsGrid.Item("Int1InputFunction", I - 1).Value = "BHV 3" Then
                                        SetBHV(False, I)
                                    End If
                                    If Int1InputsGrid.Item("Int1InputFunction", I - 1).Value = "Omroep" Then
                                        SetOmroep(False, I)
                                    End If
                                    If Int1InputsGrid.Item("Int1InputFunction", I - 1).Value = "Calamiteiten omroep" Then
                                        SetOmroep(False, I)
                                    End If
                                End If
                            End If
                        End If
                    Next

                    ' Position 10 (bit 9) is microphone 1. The flag is cleared before the checks,
                    ' so a press ignored because the system is busy or an alarm is on is not
                    ' retried.
                    If InputChanged1(10) Then
                        InputChanged1(10) = False
                        'MODULE 10 00000001 MICROFOON 1

                        'Bepaal welke omroepzone op mic1
                        For I As Integer = 0 To LokalenGrid.RowCount - 1
                            ' This marks each LokalenGrid row as a mic 1 zone when its "Mic1" cell
                            ' is True.
                            If LokalenGrid.Item("Mic1", I).Value = True Then
                                InpOmroepCheckMic1(I) = True
                            Else
                                InpOmroepCheckMic1(I) = False
                            End If
                        Next
                        ' Array.IndexOf returns -1 when no element is True, so -1 means no zone is
                        ' selected.
                        Dim OverallOmroepCheck As Integer = Array.IndexOf(InpOmroepCheck, True)
                        Dim OverallOmroepCheckMic1 As Integer = Array.IndexOf(InpOmroepCheckMic1, True)

                        SendStatus1(CardStatus1)

                        ' The mic is handled only when no client call is active and microphones 2,
                        ' 3 and 4 do not own the call. A release is handled only by the mic that
                        ' set MicCall.
                        If ClientCall = -1 And MicCall <> 2 And MicCall <> 3 And MicCall <> 4 Then
                            ' A "1" at position 10 means pressed. A "0" means released and takes
                            ' the Else path.
                            If Mid(InputMask, 10, 1) = "1" Then
                                If Not SystemBusy Then
                                    If Not AlarmOn And Not BHVAlarmOn And Not LTOn And Not StilAlarmOn Then
                                        ' With no input zones and no mic 1 zones there is nothing
                                        ' to call, so control jumps straight to the mic 2
                                        ' handling.
                                        If OverallOmroepCheckMic1 = -1 And OverallOmroepCheck = -1 Then
                                            GoTo Mic2
                                        End If
                                        'microfoon uitslag
                                        CallOn = True
                                        ' MicCall = 1 claims the call for mic 1 and blocks mic 2
                                        ' until mic 1 is released.
                                        MicCall = 1
                                        If VoorToonActive.Checked Then
                                            If NetwerkRadio.Checked Then
                                                'CallLed aan
                                                SendToInt1("BLINKLED1")
                                            End If
                                            If SerieleRadio.Checked Then
                                                'laat de led blinken
                                                MicLedTimer.Enabled = True
                                            End If
                                        End If
                                        'indien er geen omroepzones geselecteerd zijn wordt alles in 1 bericht verzonden
                                        If OverallOmroepCheck <> -1 Then
                                            ' When any input zone is selected, the input-zone
                                            ' relay text is used. Whether it goes to
                                            ' CalamiteitenBuffer or CallBuffer depends on
                                            ' InpOmroepCheck having more than 245 elements.
                                            If InpOmroepCheck.Length > 245 Then
                                                CalamiteitenBuffer = SetRelaysInputOmroepRS232_1(0) + "HAGO" + SetRelaysInputOmroepRS232_2(0)
                                            Else
                                                CallBuffer = SetRelaysInputOmroepRS232_1(0) + "HAGO" + SetRelaysInputOmroepRS232_2(0)
                                            End If
                                        Else
                                            ' With no input zones, the mic-specific relay text is
                                            ' built. The argument 1 is this microphone's number.
                                            CallBuffer = SetRelaysOmroepRS232_MicInt1(1) + "HAGO" + SetRelaysOmroepRS232_MicInt2(1)
                                        End If
                                        ' The worker is picked by the same length test alone, and
                                        ' it is started only if it is not already running.
                                        If InpOmroepCheck.Length > 245 Then
                                            If Not CalamiteitenBackgroundWorker.IsBusy Then
                                                CalamiteitenBackgroundWorker.RunWorkerAsync()
                                            End If
                                        Else
                                            If Not CallBackgroundWorker.IsBusy Then
                                                CallBackgroundWorker.RunWorkerAsync()
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                ' On release, CallCancel is raised and the loop below waits for
                                ' the workers to stop.
                                If MicCall = 1 Then
                                    CallOn = False
                                    CallCancel = True
                                    MicCall = -1
                                    Dim WaitCount As Integer = 0
                                    ' The wait for CallBackgroundWorker has no limit.
                                    ' CalamiteitenBackgroundWorker is waited for at most 200
                                    ' rounds of 50 ms, about 10 seconds. DoEvents lets completion
                                    ' messages posted back to this thread run, so IsBusy can turn
                                    ' False.
                                    While CallBackgroundWorker.IsBusy Or (CalamiteitenBackgroundWorker.IsBusy And WaitCount < 200)
                                        WaitCount += 1
                                        Application.DoEvents()
                                        Sleep(50)
                                        CallCancel = True
                                        CalamiteitenCancel = True
                                    End While
                                    ' The cancel flags are lowered only after the wait, so a new
                                    ' call can start cleanly.
                                    CallCancel = False
                                    CalamiteitenCancel = False
                                End If
                            End If
                        End If
                    End If
Mic2:
                    ' Position 11 (bit 10) is microphone 2. It mirrors microphone 1, using MicCall
                    ' = 2, "BLINKLED2", the "Mic2" column and argument 2.
                    If InputChanged1(11) Then
                        'MODULE 10 00000010 MICROFOON 2
                        InputChanged1(11) = False

                        'Bepaal welke omroepzone op mic2
                        For I As Integer = 0 To LokalenGrid.RowCount - 1
                            If LokalenGrid.Item("Mic2", I).Value = True Then
                                InpOmroepCheckMic2(I) = True
                            Else
                                InpOmroepCheckMic2(I) = False
                            End If
                        Next
                        Dim OverallOmroepCheck As Integer = Array.IndexOf(InpOmroepCheck, True)
                        Dim OverallOmroepCheckMic2 As Integer = Array.IndexOf(InpOmroepCheckMic2, True)

                        SendStatus1(CardStatus1)

                        If ClientCall = -1 And MicCall <> 1 And MicCall <> 3 And MicCall <> 4 Then
                            If Mid(InputMask, 11, 1) = "1" Then
                                If Not SystemBusy Then
                                    If Not AlarmOn And Not BHVAlarmOn And Not LTOn And Not StilAlarmOn Then
                                        If OverallOmroepCheckMic2 = -1 And OverallOmroepCheck = -1 Then
                                            ' Skipping to InputAlarm3 ends the "1" handling for
                                            ' this message.
                                            GoTo InputAlarm3
                                        End If
                                        'microfoon uitslag
                                        CallOn = True
                                        MicCall = 2
                                        If VoorToonActive.Checked Then
                                            If NetwerkRadio.Checked Then
                                                'CallLed aan
                                                SendToInt1("BLINKLED2")
                                            End If
                                            If SerieleRadio.Checked Then
                                                'laat de led blinken
                                                MicLedTimer.Enabled = True
                                            End If
                                        End If
                                        'indien er geen omroepzones geselecteerd zijn wordt alles in 1 bericht verzonden
                                        If OverallOmroepCheck <> -1 Then
                                            If InpOmroepCheck.Length > 245 Then
                                                CalamiteitenBuffer = SetRelaysInputOmroepRS232_1(0) + "HAGO" + SetRelaysInputOmroepRS232_2(0)
                                            Else
                                                CallBuffer = SetRelaysInputOmroepRS232_1(0) + "HAGO" + SetRelaysInputOmroepRS232_2(0)
                                            End If
                                        Else
                                            CallBuffer = SetRelaysOmroepRS232_MicInt1(2) + "HAGO" + SetRelaysOmroepRS232_MicInt2(2)
                                        End If
                                        If InpOmroepCheck.Length > 245 Then
                                            If Not CalamiteitenBackgroundWorker.IsBusy Then
                                                CalamiteitenBackgroundWorker.RunWorkerAsync()
                                            End If
                                        Else
                                            If Not CallBackgroundWorker.IsBusy Then
                                                CallBackgroundWorker.RunWorkerAsync()
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If MicCall = 2 Then
                                    CallOn = False
                                    CallCancel = True
                                    MicCall = -1
                                    Dim WaitCount As Integer = 0
                                    While CallBackgroundWorker.IsBusy Or (CalamiteitenBackgroundWorker.IsBusy And WaitCount < 200)
                                        WaitCount += 1
                                        Application.DoEvents()
                                        Sleep(50)
                                        CallCancel = True
                                        CalamiteitenCancel = True
                                    End While
                                    CallCancel = False
                                    CalamiteitenCancel = False
                                End If
                            End If
                        End If
                    End If
InputAlarm3:
                End If
            End If
            Application.DoEvents()

        Catch ex As Exception
        End Try
OpnieuwEvent:
        Application.DoEvents()
        ' The timer is turned back on only here, after the message is finished.
        SerialTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Sends the two relay bytes RelaisBits1 and RelaisBits2 to interface 2. For example, 1 and 0
    ''' give "I05030A000100". The XOR of 05, 03, 0A, 00, 01 and 00 is 0D, so the frame sent is
    ''' "I05030A0001000DO".
    ''' </summary>
    Private Sub RS232RelaySend2()
        If DemoMode Then Exit Sub
        ' Unlike SendSatReq2, this exits whenever SerialPort2 is closed, whichever link is
        ' selected.
        If Not SerialPort2.IsOpen Then
            Exit Sub
        End If
        Dim BCC1 As Byte = 0
        Dim RelaisStatus As String = Nothing

        Dim RelaisStatus1 As String = Hex(RelaisBits1)
        ' Values below 16 are padded to two hex digits. Values above 255 give more digits and
        ' shift the pairs that the BCC loop reads.
        If RelaisBits1 < 16 Then
            RelaisStatus = "0" & RelaisStatus1
        Else
            RelaisStatus = RelaisStatus1
        End If
        Dim RelaisStatus2 As String = Hex(RelaisBits2)
        If RelaisBits2 < 16 Then
            RelaisStatus = RelaisStatus & "0" & RelaisStatus2
        Else
            RelaisStatus = RelaisStatus & RelaisStatus2
        End If

        ComBuffer = "I05030A00" & RelaisStatus
        ' The BCC is the XOR of the six hex pairs at positions 2 to 12. The leading "I" is
        ' skipped.
        For I As Integer = 2 To 12 Step 2
            BCC1 = BCC1 Xor Val("&H" & Mid(ComBuffer, I, 2))
        Next I
        If BCC1 < 16 Then
            ComBuffer += "0"
        End If
        ' The BCC is written as two hex digits followed by "O". The frame is left in the shared
        ' ComBuffer, which is overwritten by each builder.
        ComBuffer = ComBuffer & Hex(BCC1) & "O"
        SendToInt2(ComBuffer)
    End Sub

    ''' <summary>
    ''' Sends the status request "I0400010D00" with its BCC to interface 1.
    ''' </summary>
    Public Sub SendSatReq1()
        If DemoMode Then Exit Sub
        ' The request is still sent over the network link when SerialPort1 is closed. It is
        ' skipped only if the serial link is selected.
        If SerialPort1.IsOpen = False And SerieleRadio.Checked = True Then Exit Sub
        Try
            Dim BCC1 As Byte = 0
            ComBuffer = "I0400010D00"
            ' The pairs at positions 2 to 10 are 04, 00, 01, 0D and 00, and their XOR is 08. This
            ' is padded to "08", giving "I0400010D0008O".
            For I As Integer = 2 To ComBuffer.Length Step 2
                BCC1 = BCC1 Xor Val("&H" & Mid(ComBuffer, I, 2))
            Next I
            If BCC1 < 16 Then
                ComBuffer += "0"
            End If
            ComBuffer = ComBuffer & Hex(BCC1) & "O"
            SendToInt1(ComBuffer)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same "I0400010D0008O" frame as SendSatReq1, but sends it through SendToInt2.
    ''' Errors are swallowed.
    ''' </summary>
    Public Sub SendSatReq2()
        If DemoMode Then Exit Sub
        ' Stops only when the serial link is selected and its port is closed.
        If SerialPort2.IsOpen = False And SerieleRadio.Checked = True Then
            Exit Sub
        End If
        Try
            Dim BCC1 As Byte = 0
            ComBuffer = "I0400010D00"
            For I As Integer = 2 To ComBuffer.Length Step 2
                BCC1 = BCC1 Xor Val("&H" & Mid(ComBuffer, I, 2))
            Next I
            If BCC1 < 16 Then
                ComBuffer += "0"
            End If
            ComBuffer = ComBuffer & Hex(BCC1) & "O"
            SendToInt2(ComBuffer)
        Catch ex As Exception
        End Try
    End Sub

End Class
