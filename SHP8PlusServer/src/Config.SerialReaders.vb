' Handles the serial traffic for the configuration form. Two background workers poll their serial
' ports and build up the received text. They split it into frames that start with "I" and end with
' "O", then put the complete frames on Variables.Ser1Queue and Variables.Ser2Queue.
' CalcReceiveChecksum checks a frame's XOR checksum, and on port 2 a bad checksum or unbalanced
' frame markers calls SendGetInputs2. A timer blinks the microphone LED chosen by MicCall through
' SendToInt1 or SendToInt2, and other timers send resets while marked slave checkboxes stay red.
Imports System.Text, System.Threading, System.IO, System.Management, System.IO.Ports
Partial Public Class Config
    Inherits System.Windows.Forms.Form

    'Coboboxes in datagridview
    Private Sub SoundsComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Acts only when the current cell is in the "SoundsCombo" column. The description cell in
        ' the same row gets the ToonDescription entry at the combo's selected index.
        If SoundsGrid.Columns(SoundsGrid.CurrentCell.ColumnIndex).Name = "SoundsCombo" Then
            Dim comboBox1 As ComboBox = CType(sender, ComboBox)
            SoundsGrid.Item("SoundDescryption", SoundsGrid.CurrentCell.RowIndex).Value = ToonDescription(comboBox1.SelectedIndex)
        End If
    End Sub


    Private Sub Button9_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Try
            ' Any exception from the send is swallowed, so a failed send leaves the form as it
            ' was.
            SendToInt1("I0500030C00070DO")
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Button7_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Try
            SendToInt1("I0500030C000B01O")
        Catch ex As Exception

        End Try

    End Sub


    Private Sub MicLedTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MicLedTimer.Tick
        ' MicCall picks the LED. Values 1 and 2 go through SendToInt1, values 3 and 4 through
        ' SendToInt2, and any other value sends nothing. Each tick flips the matching MicLedNOn
        ' flag and sends the "on" command when it was off, or the shared command ending in 0309O
        ' when it was on, so the LED toggles once per tick.
        If MicCall = 1 Then
            If MicLed1On = False Then
                MicLed1On = True
                SendToInt1("I0500030C00070DO")
            Else
                MicLed1On = False
                SendToInt1("I0500030C000309O")
            End If
        End If
        If MicCall = 2 Then
            If MicLed2On = False Then
                MicLed2On = True
                SendToInt1("I0500030C000B01O")
            Else
                MicLed2On = False
                SendToInt1("I0500030C000309O")
            End If
        End If
        If MicCall = 3 Then
            If MicLed3On = False Then
                MicLed3On = True
                SendToInt2("I0500030C00070DO")
            Else
                MicLed3On = False
                SendToInt2("I0500030C000309O")
            End If
        End If
        If MicCall = 4 Then
            If MicLed4On = False Then
                MicLed4On = True
                SendToInt2("I0500030C000B01O")
            Else
                MicLed4On = False
                SendToInt2("I0500030C000309O")
            End If
        End If
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

    End Sub
    ''' <summary>
    ''' Trimming keeps the first MaxLength \ 2 characters. With a MaxLength of 1000, a
    ''' 1001-character log drops to 500 characters, so trimming happens in large steps rather than
    ''' on every new line.
    ''' </summary>
    Private Sub DataRecieveTxt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataRecieveTxt.TextChanged
        ' New lines go on top, so the oldest are cut from the end once the log passes MaxLength.
        If DataRecieveTxt.TextLength > DataRecieveTxt.MaxLength Then DataRecieveTxt.Text = Microsoft.VisualBasic.Left(DataRecieveTxt.Text, DataRecieveTxt.MaxLength \ 2)
    End Sub
    ''' <summary>
    ''' Returns True when the XOR of the frame's hex pairs matches its last two digits before "O".
    ''' Example: "I010203O" XORs 01 and 02 to give 3, which formats as "03O" and so matches.
    ''' </summary>
    Function CalcReceiveChecksum(ByVal Command As String) As Boolean
        Dim i As Integer
        Dim decchksum As Integer

        decchksum = 0
        ' Mid is 1-based, so position 1 (the "I") is skipped. For frames of even total length, the
        ' pairs read are exactly those between the "I" and the two checksum digits.
        For i = 2 To (Command.Length() - 3) Step 2
            decchksum = decchksum Xor Val("&H" & Mid(Command, i, 2))
        Next
        ' Hex drops the leading zero and gives uppercase, so the result is padded to two digits. A
        ' frame with lowercase checksum digits therefore fails the comparison.
        If Microsoft.VisualBasic.Right(Command, 3) = Hex(decchksum).PadLeft(2, "0") & "O" Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Sub Serial1InBackground_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Serial1InBackground.DoWork
        Dim incomingdata As String = ""
        Dim PartialFrame As String
        Dim lineArray() As String
        Dim Index1 As Integer
        If SerialPort1.IsOpen = False Then GoTo here
        ' The loop never exits. Each pass ends with a 20 ms sleep, and a closed port at start
        ' jumps straight to that sleep.
        Do
            Try
                Label37.Text = SerialPort1.BytesToRead
                If (SerialPort1.BytesToRead > 0) Then

                    ' Once bytes are waiting, it pauses about 30 ms while pumping messages, so
                    ' more of a frame can arrive before ReadExisting collects it.
                    Dim timestop As Date = Now.AddMilliseconds(30)
                    While timestop > Now
                        Application.DoEvents()

                    End While
                    incomingdata = incomingdata + SerialPort1.ReadExisting
                    ' Frames are cut only when the buffer holds both an "I" and an "O". Text after
                    ' the last "O" is saved as PartialFrame before the buffer is trimmed.
                    If InStr(incomingdata, "I") <> 0 And InStr(incomingdata, "O") <> 0 Then
                        If Microsoft.VisualBasic.Right(incomingdata, 1) <> "O" Then
                            PartialFrame = Mid(incomingdata, InStrRev(incomingdata, "O") + 1)
                        End If
                        ' Bytes before the first frame start are dropped.
                        incomingdata = Mid(incomingdata, InStr(incomingdata, "I"))
                        If Microsoft.VisualBasic.Left(incomingdata, 1) = "I" Then
                            ' Split on "O" leaves the text after the last "O" in the final
                            ' element, so the loop stops at Length - 2 and re-adds the "O" that
                            ' Split removed. Example: "I0102OI03" queues "I0102O" and keeps "I03".
                            ' Frames are queued whatever the checksum result.
                            lineArray = Split(incomingdata, "O")
                            For Index1 = 0 To lineArray.Length - 2
                                Variables.Ser1Queue.Enqueue((lineArray(Index1) & "O"))
                                If CalcReceiveChecksum(lineArray(Index1) & "O") = False Then

                                End If

                            Next
                            ' Only the partial frame is kept; without complete frames the
                            ' buffer waits for the next read as it is.
                            incomingdata = PartialFrame
                        Else
                            GoTo here
                        End If
                    Else

                    End If
                End If
                Label33.Text = incomingdata
                ' Clearing PartialFrame each pass means a buffer that ends exactly in "O" is left
                ' empty once its frames are queued.
                PartialFrame = ""
            Catch ex As Exception

            End Try
here:
            Threading.Thread.Sleep(20)
        Loop


    End Sub


    ''' <summary>
    ''' Works like the port 1 reader, with a 20 ms settle wait and added recovery requests. Frames
    ''' starting with "I0204" are dropped.
    ''' </summary>
    Private Sub Serial2InBackground_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Serial2InBackground.DoWork
        Dim incomingdata As String = ""
        Dim CountI As Integer
        Dim CountO As Integer
        Dim PartialFrame As String
        Dim lineArray() As String
        Dim Index1 As Integer
        If SerialPort2.IsOpen = False Then GoTo here
        Do
            Try

                Label37.Text = SerialPort2.BytesToRead
                If (SerialPort2.BytesToRead > 0) Then

                    Dim timestop As Date = Now.AddMilliseconds(20)
                    While timestop > Now
                        Application.DoEvents()

                    End While
                    incomingdata = incomingdata + SerialPort2.ReadExisting
                    ' The number of Split pieces minus one is the count of each marker. Example:
                    ' "I01OI02" has two "I" and one "O", so SendGetInputs2 is called while
                    ' processing still goes on.
                    CountI = incomingdata.Split("I"c).Length - 1
                    CountO = incomingdata.Split("O"c).Length - 1

                    If CountI <> CountO Then
                        SendGetInputs2()
                    End If
                    If InStr(incomingdata, "I") <> 0 And InStr(incomingdata, "O") <> 0 Then
                        If Microsoft.VisualBasic.Right(incomingdata, 1) <> "O" Then
                            PartialFrame = Mid(incomingdata, InStrRev(incomingdata, "O") + 1)
                        End If
                        incomingdata = Mid(incomingdata, InStr(incomingdata, "I"))
                        If Microsoft.VisualBasic.Left(incomingdata, 1) = "I" Then
                            lineArray = Split(incomingdata, "O")
                            For Index1 = 0 To lineArray.Length - 2
                                ' Frames that start with "I0204" are not queued.
                                If Not Microsoft.VisualBasic.Left(lineArray(Index1), 5) = "I0204" Then
                                    Variables.Ser2Queue.Enqueue((lineArray(Index1) & "O"))
                                    ' A frame with a bad checksum is already queued by this point;
                                    ' SendGetInputs2 only asks for the inputs again.
                                    If CalcReceiveChecksum(lineArray(Index1) & "O") = False Then
                                        SendGetInputs2()
                                    End If
                                End If

                            Next
                            incomingdata = PartialFrame
                        Else
                            GoTo here
                        End If
                    Else
                    End If
                End If
                PartialFrame = ""
            Catch ex As Exception

            End Try
here:
            Threading.Thread.Sleep(20)
        Loop

    End Sub

    ''' <summary>
    ''' Deleting the watched file stops the service if it is running, then removes its registration.
    ''' Shell starts both commands hidden and does not wait for them to finish.
    ''' </summary>
    Private Sub FileSystemWatcher1_Deleted(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Deleted
        If CheckIfServiceIsRunning("SHP8Plusserver") = True Then
            Shell("Net stop SHP8Plusserver", AppWinStyle.Hide)
        End If
        Shell("sc delete SHP8PlusServer", AppWinStyle.Hide)
    End Sub

    ''' <summary>
    ''' The timer is one-shot, disabled on entry. Work happens only while Reset1Done is below 2: the
    ''' values 0 and 1 are bumped and processed, and 2 or more returns at once.
    ''' </summary>
    Private Sub ConfigFoutTimer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigFoutTimer1.Tick
        ConfigFoutTimer1.Enabled = False
        If Not Reset1Done >= 2 Then
            Reset1Done += 1
        Else
            Return
        End If

        ' Each control whose name starts with "CheckBoxInt" and that is both red and checked
        ' triggers its own SendReset1, so several such boxes send several resets in one tick.
        For Each ctr As Object In SlavesInt1GroupBox.Controls
            If Microsoft.VisualBasic.Left(ctr.Name, 11) = "CheckBoxInt" Then
                Dim Check1 As CheckBox = TryCast(ctr, CheckBox)
                If Check1.ForeColor = Color.Red And Check1.Checked = True Then
                    SendReset1()
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Mirrors ConfigFoutTimer1_Tick for the second group box, using Reset2Done and SendReset2.
    ''' </summary>
    Private Sub ConfigFoutTimer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigFoutTimer2.Tick
        ConfigFoutTimer2.Enabled = False
        If Not Reset2Done >= 2 Then
            Reset2Done += 1
        Else
            Return
        End If

        For Each ctr As Object In SlavesInt2GroupBox.Controls
            If Microsoft.VisualBasic.Left(ctr.Name, 11) = "CheckBoxInt" Then
                Dim Check2 As CheckBox = TryCast(ctr, CheckBox)
                If Check2.ForeColor = Color.Red And Check2.Checked = True Then
                    SendReset2()
                End If
            End If
        Next
    End Sub

    Private Sub YearcalenderButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YearcalenderButton.Click
        YearCalender.ShowDialog()
    End Sub
    ''' <summary>
    ''' Waits up to one second for SendToAllBusy to become False, pumping messages so other handlers
    ''' can clear it. The method returns the same way on timeout, so callers cannot tell the flag
    ''' was still set.
    ''' </summary>
    Private Sub TestIfSendToAllBusy()
        Dim Deadline As Date = Now.AddMilliseconds(1000)
        While Deadline > Now

            Application.DoEvents()
            If SendToAllBusy = False Then Exit Sub
        End While
    End Sub
End Class
