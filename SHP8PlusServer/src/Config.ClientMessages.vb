' Builds text messages for the client PCs listed in the four rows of ClientGrid and pushes them
' over TCP. Each message starts with a command word, then this server's IP from MyIPCombo and its
' data port, each followed by Chr(255), then a payload. Most senders pass the string to
' SendTCPToAll, which sends only to rows ticked active whose ClientActiveTimer entry is above
' zero. SendBlockSelect instead uses SendTCPToAllExcept to skip the requesting client. Every send
' goes through SendTCP, which opens one connection per message on a shared Dart Tcp component
' under a lock.
Partial Public Class Config
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each byte of BinValue in the system default encoding becomes one character through Chr, so
    ''' the payload keeps one character per byte; SendTCP encodes it again with the same default
    ''' encoding.
    ''' </summary>
    Public Sub SendStatus1(ByVal BinValue As String)
        Dim Tempstring As String = "CardStatus1" & Chr(255) & Me.MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255)
        Dim array() As Byte = System.Text.Encoding.Default.GetBytes(BinValue)
        For i As Integer = 0 To array.Length - 1
            Tempstring &= Chr(array(i))
        Next
        SendTCPToAll(Tempstring)
    End Sub

    ''' <summary>
    ''' Same as SendStatus1, but with the CardStatus2 command word.
    ''' </summary>
    Public Sub SendStatus2(ByVal BinValue As String)
        Dim Tempstring As String = "CardStatus2" & Chr(255) & Me.MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255)
        Dim array() As Byte = System.Text.Encoding.Default.GetBytes(BinValue)
        For i As Integer = 0 To array.Length - 1
            Tempstring &= Chr(array(i))
        Next
        SendTCPToAll(Tempstring)
    End Sub

    Public Sub SendAllClientsActive()
        ' The payload has one character per client slot: "1" while the slot is ticked and its
        ' keep-alive runs, else "0". A client's ClientActive echoes these flags; a "0" for its
        ' own slot makes ReceiveTimer_Tick send it all data.
        Dim Tempstring As String = "AllClientsActive" & Chr(255) & Me.MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255)
        ' The loop is fixed at four slots, ClientGrid rows 0 to 3, so the payload is always four
        ' characters, for example "1001" when only slots 0 and 3 qualify.
        For i As Integer = 0 To 3
            If ClientGrid.Item("CLActive", i).Value = True And ClientActiveTimer(i) > 0 Then
                Tempstring &= "1"
            Else
                Tempstring &= "0"
            End If
        Next
        SendTCPToAll(Tempstring)
    End Sub

    ''' <summary>
    ''' The payload is coms copied byte by byte, then the port values of the first two RS232Grid
    ''' rows, each followed by a tab. Any exception is swallowed, so nothing is sent and the caller
    ''' is not told.
    ''' </summary>
    Public Sub SendComs(ByVal coms As String)
        Try
            Dim Tempstring As String = "ComPorts" & Chr(255) & Me.MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255)
            Dim array() As Byte = System.Text.Encoding.Default.GetBytes(coms)
            For i As Integer = 0 To array.Length - 1
                Tempstring &= Chr(array(i))
            Next
            Tempstring += RS232Grid.Item("RSPort", 0).Value + vbTab
            Tempstring += RS232Grid.Item("RSPort", 1).Value + vbTab
            SendTCPToAll(Tempstring)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds a nine-character "0"/"1" string for the interface 1 inputs, updates their red or
    ''' green indicators and broadcasts it as InputsStat.
    ''' </summary>
    Public Sub SendInputs()
        ' Nothing is sent or shown while StartupFlag is set.
        If StartupFlag Then Exit Sub
        Dim InputsStatus(9) As Boolean

        Dim Bitstr As String = ""
        Try
            For j As Integer = 1 To 9
                If j < 9 Then
                    ' The four branches make InputsStatus true exactly when the two mask bits
                    ' differ: "1"/"0" and "0"/"1" give True, while "1"/"1" and "0"/"0" give False.
                    ' If either string is shorter than j, Mid returns "", no branch matches and
                    ' the entry stays False.
                    If Mid(InputMask, j, 1) = "1" And Mid(InputsInt1_NO_NC_Mask, j, 1) = "0" Then    'ingang normaal
                        InputsStatus(j) = True
                    ElseIf Mid(InputMask, j, 1) = "1" And Mid(InputsInt1_NO_NC_Mask, j, 1) = "1" Then
                        InputsStatus(j) = False
                    ElseIf Mid(InputMask, j, 1) = "0" And Mid(InputsInt1_NO_NC_Mask, j, 1) = "0" Then
                        InputsStatus(j) = False
                    ElseIf Mid(InputMask, j, 1) = "0" And Mid(InputsInt1_NO_NC_Mask, j, 1) = "1" Then
                        InputsStatus(j) = True
                    End If
                    If InputsStatus(j) Then
                        ' A True input shows the red indicator in grid row j-1 and adds "1"; a
                        ' False input shows green and adds "0".
                        Int1InputsGrid.Item("Int1InputStatus", j - 1).Value = My.Resources.Indicator_Red
                        Bitstr &= "1"
                    Else
                        Int1InputsGrid.Item("Int1InputStatus", j - 1).Value = My.Resources.Indicator_Green
                        Bitstr &= "0"
                    End If
                End If

                ' The ninth character comes from InputsStatus(9), which the loop above leaves at
                ' its default False.
                If j = 9 Then
                    If InputsStatus(j) Then
                        Bitstr &= "1"
                    Else
                        Bitstr &= "0"
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

        ' An exception in the loop is swallowed and the bits built so far are still sent, so the
        ' payload can be shorter than nine characters.
        Dim Tempstring As String = "InputsStat" & Chr(255) & Me.MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255)
        Dim array() As Byte = System.Text.Encoding.Default.GetBytes(Bitstr)
        For i As Integer = 0 To array.Length - 1
            Tempstring &= Chr(array(i))
        Next
        SendTCPToAll(Tempstring)
    End Sub

    ''' <summary>
    ''' Same logic as SendInputs for interface 2, using InputMask2, InputsInt2_NO_NC_Mask and
    ''' Int2InputsGrid, sent as InputsStat2.
    ''' </summary>
    Public Sub SendInputs2()
        If StartupFlag Then Exit Sub
        Dim InputsStatus(9) As Boolean

        Dim Bitstr As String = ""
        Try
            For j As Integer = 1 To 9
                If j < 9 Then
                    If Mid(InputMask2, j, 1) = "1" And Mid(InputsInt2_NO_NC_Mask, j, 1) = "0" Then    'ingang normaal
                        InputsStatus(j) = True
                    ElseIf Mid(InputMask2, j, 1) = "1" And Mid(InputsInt2_NO_NC_Mask, j, 1) = "1" Then
                        InputsStatus(j) = False
                    ElseIf Mid(InputMask2, j, 1) = "0" And Mid(InputsInt2_NO_NC_Mask, j, 1) = "0" Then
                        InputsStatus(j) = False
                    ElseIf Mid(InputMask2, j, 1) = "0" And Mid(InputsInt2_NO_NC_Mask, j, 1) = "1" Then
                        InputsStatus(j) = True
                    End If
                    If InputsStatus(j) Then
                        Int2InputsGrid.Item("Int2InputStatus", j - 1).Value = My.Resources.Indicator_Red
                        Bitstr &= "1"
                    Else
                        Int2InputsGrid.Item("Int2InputStatus", j - 1).Value = My.Resources.Indicator_Green
                        Bitstr &= "0"
                    End If
                End If

                If j = 9 Then
                    If InputsStatus(j) Then
                        Bitstr &= "1"
                    Else
                        Bitstr &= "0"
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
        Dim Tempstring As String = "InputsStat2" & Chr(255) & Me.MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255)
        Dim array() As Byte = System.Text.Encoding.Default.GetBytes(Bitstr)
        For i As Integer = 0 To array.Length - 1
            Tempstring &= Chr(array(i))
        Next
        SendTCPToAll(Tempstring)
    End Sub

    Public Function SendTCPToAll(ByVal Tempstring As String)
        ' While another broadcast is running, for example one reached through Application.DoEvents
        ' in SendBusy, the new message is dropped, not queued.
        If SendToAllBusy Then Exit Function
        SendToAllBusy = True
        Dim result As Boolean
        Dim Ecounter As Integer = 0
        Try
            For i As Integer = 0 To 3
                ' Each qualifying client gets one send attempt. A failure does not stop the loop,
                ' so the remaining clients still receive the message.
                Ecounter = 0
                If (ClientGrid.Item("CLActive", i).Value = True) And (ClientActiveTimer(i) > 0) Then
                    result = SendTCPClient(ClientGrid.Item("CLIPAdres", i).Value, Convert.ToUInt32(ClientGrid.Item("CLDataPort", i).Value), Tempstring)
                    If result = False Then
                        Ecounter += 1
                    Else
                        Continue For
                    End If
                    If Ecounter >= 5 Then Continue For
                End If
            Next
        Catch ex As Exception

        End Try
        ' An exception in one row, such as a port that Convert.ToUInt32 rejects, ends the loop for
        ' the remaining rows, but the busy flag is still cleared here.
        SendToAllBusy = False
    End Function

    ''' <summary>
    ''' Uses the same client filter as SendTCPToAll, but without the busy guard and on Tcp2, so it
    ''' does not wait on Tcp1's lock.
    ''' </summary>
    Public Function SendTCPToAll2(ByVal Tempstring As String)
        Try
            For i As Integer = 0 To 3

                If (ClientGrid.Item("CLActive", i).Value = True) And (ClientActiveTimer(i) > 0) Then
                    SendTCPClient2(ClientGrid.Item("CLIPAdres", i).Value, Convert.ToUInt32(ClientGrid.Item("CLDataPort", i).Value), Tempstring)
                End If
            Next
        Catch ex As Exception

        End Try
    End Function

    Public Function SendTCPClient(ByVal IP As String, ByVal Port As UInteger, ByVal Data As String) As Boolean
        Return SendTCP(Tcp1, IP, Port, Data)
    End Function

    Public Function SendTCPClient2(ByVal IP As String, ByVal Port As UInteger, ByVal Data As String) As Boolean
        Return SendTCP(Tcp2, IP, Port, Data)
    End Function

    Private Function SendTCP(ByVal Tcp As Dart.Sockets.Tcp, ByVal IP As String, ByVal Port As Integer, ByVal Data As String) As Boolean
        ' One message per connection: the receiver reads up to the close. Workers and the UI
        ' thread share the component, so one send runs at a time. Any failure gives False.
        SyncLock Tcp
            Try
                Tcp.Connect(IP, Port)
                Tcp.Send(System.Text.Encoding.Default.GetBytes(Data))
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' Close in Finally runs after both success and failure, so the component is
                ' disconnected before the next Connect.
                Tcp.Close()
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Skips the row whose IP and port match the given pair. Every other ticked row is sent to
    ''' whatever its ClientActiveTimer holds, unlike SendTCPToAll, and without the busy guard.
    ''' </summary>
    Public Function SendTCPToAllExcept(ByVal Tempstring As String, ByVal ip As String, ByVal port As String)
        Try
            For i As Integer = 0 To 3
                If ClientGrid.Item("CLIPAdres", i).Value = ip And ClientGrid.Item("CLDataPort", i).Value = port Then

                ElseIf ClientGrid.Item("CLActive", i).Value = True Then
                    SendTCPClient(ClientGrid.Item("CLIPAdres", i).Value, Convert.ToUInt32(ClientGrid.Item("CLDataPort", i).Value), Tempstring)
                End If
            Next
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' For each visible LokalenGrid row, appends four flags for block, group radio, select and
    ''' select group, each as "0" or "1" followed by a tab. A row with only SelectCol ticked gives
    ''' "0", tab, "0", tab, "1", tab, "0", tab.
    ''' </summary>
    Public Function SendBlockSelect(ByVal ip As String, ByVal port As Integer) As Boolean
        Dim Tempstring As String = "BlockSelect" & Chr(255) & Me.MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255)
        For i As Integer = 0 To LokalenGrid.RowCount - 1
            ' Hidden rows add nothing, so clients receive the visible rows only, in grid order.
            If LokalenGrid.Rows(i).Visible Then
                ' An empty cell (Nothing) and an unticked cell both give "0".
                If LokalenGrid.Item("BlockCol", i).Value = Nothing Or LokalenGrid.Item("BlockCol", i).Value = False Then
                    Tempstring += "0"
                Else
                    Tempstring += "1"
                End If
                Tempstring += vbTab
                If LokalenGrid.Item("GroupRadioCol", i).Value = Nothing Or LokalenGrid.Item("GroupRadioCol", i).Value = False Then
                    Tempstring += "0"
                Else
                    Tempstring += "1"
                End If
                Tempstring += vbTab
                If LokalenGrid.Item("SelectCol", i).Value = Nothing Or LokalenGrid.Item("SelectCol", i).Value = False Then
                    Tempstring += "0"
                Else
                    Tempstring += "1"
                End If
                Tempstring += vbTab
                If LokalenGrid.Item("SelectGroupCol", i).Value = Nothing Or LokalenGrid.Item("SelectGroupCol", i).Value = False Then
                    Tempstring += "0"
                Else
                    Tempstring += "1"
                End If
                Tempstring += vbTab

            End If

        Next
        SendBlockSelect = SendTCPToAllExcept(Tempstring, ip, port)
    End Function

    Public Function SendPretone(ByVal Active As Boolean)
        ' Active.ToString puts "True" or "False" in the payload.
        Dim Tempstring As String = "Pretone" & Chr(255) & Me.MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255) & Active.ToString
        SendTCPToAll(Tempstring)

    End Function

    Public Function SendCalPretone(ByVal Active As Boolean)

        Dim Tempstring As String = "CalPretone" & Chr(255) & Me.MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255) & Active.ToString
        SendTCPToAll(Tempstring)
    End Function

    Public Function SendDCF(ByVal DCFTime As String)

        Dim Tempstring As String = "DCFTime" & Chr(255) & Me.MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255) & DCFTime
        SendTCPToAll(Tempstring)
    End Function

    ''' <summary>
    ''' Input is an input number: 1 to 8 belong to interface 1, and 9 to 18 belong to interface 2.
    ''' </summary>
    Public Function SendBusy(ByVal Busy As Boolean, Optional ByVal BusyMess As String = "", Optional ByVal Input As String = "")
        ' Val gives 0 for empty or non-numeric text, so anything outside 1 to 18 is blanked and no
        ' input is named.
        If Val(Input) < 1 Or Val(Input) > 18 Then Input = ""    'Geen ingang ruis ingangen die niet bestaan doorsturen, geeft nogal vreemde messages
        SystemBusy = Busy
        ' ID keeps the raw input number, while Input is replaced below by the grid description or
        ' by a generated label.
        Dim ID As String = Input
        If Busy And Input <> "" Then
            Dim InputNr As Integer = Val(Input)
            If InputNr < 9 Then
                If Int1InputsGrid.Item("Int1Description", InputNr - 1).Value <> "" Then
                    Input = Int1InputsGrid.Item("Int1Description", InputNr - 1).Value
                Else
                    Input = "Input " & Input & "   Interface 1"
                End If
            Else
                If Int2InputsGrid.Item("Int2Description", InputNr - 9).Value <> "" Then
                    Input = Int2InputsGrid.Item("Int2Description", InputNr - 9).Value
                Else
                    ' For example, Input "11" with an empty description becomes "Input 3
                    ' Interface 2".
                    Input = "Input " & (CDbl(Input) - 8).ToString & "   Interface 2"
                End If
            End If
        End If



        ' The fields after the header are the busy flag, Int1Active, Int2Active, BusyMess, the
        ' input label and the raw input number, each separated by Chr(255).
        Dim Tempstring As String = "SystemBusy" & Chr(255) & Me.MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255) & Busy.ToString & Chr(255) & Int1Active.ToString & Chr(255) & Int2Active.ToString & Chr(255) & BusyMess & Chr(255) & Input & Chr(255) & ID
        ' The busy LEDs on both interfaces are switched with the serial command string or the
        ' network command, depending on which radio is checked.
        If Busy Then
            If SerieleRadio.Checked = True Then
                SendToInt1("I0500030C000309O")
                SendToInt2("I0500030C000309O")
            End If
            If NetwerkRadio.Checked = True Then
                SendToInt1("BUSYLEDSON")
                SendToInt2("BUSYLEDSON")
            End If
        Else
            ' Before the LEDs go off, waits 500 ms while pumping window messages, so UI events and
            ' timers can run in this time and call the other senders.
            Dim beginTime As Date = Now()
            Dim endTime As Date = beginTime.AddMilliseconds(500)
            While endTime > Now()
                Application.DoEvents()
            End While
            If SerieleRadio.Checked = True Then
                SendToInt1("I0500030C00000AO")
                SendToInt2("I0500030C00000AO")
            End If
            If NetwerkRadio.Checked = True Then
                SendToInt1("BUSYLEDSOFF")
                SendToInt2("BUSYLEDSOFF")
            End If
        End If
        SendTCPToAll(Tempstring)
    End Function

    Public Function SendSetRadio(ByVal MusicActive As Boolean) As Boolean
        Dim Tempstring As String = "SetRadioRelays" & Chr(255) & Me.MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255)
        Tempstring += MusicActive.ToString
        Return SendTCPToAll(Tempstring)
    End Function

    Public Function SendLT(ByVal LTList As String)
        Dim Tempstring As String = "LTList" & Chr(255) & Me.MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255) & LTList
        SendTCPToAll(Tempstring)

    End Function

    Public Function SendTimeToAll()
        Try
            Dim Tempstring As String = "TimeString" & Chr(255) & Me.MyIPCombo.Text & Chr(255) & Me.DataServerPort.Text & Chr(255)

            If TimeserverActive.Checked = True Then
                ' With the time server on, appends NTPTime, CurrentNTP and the local day, month,
                ' year, hour, minute and second, separated by Chr(255). Str adds a leading space
                ' to positive numbers, so day 5 becomes " 5".
                Tempstring += NTPTime.ToString & Chr(255) & CurrentNTP & Chr(255) & Str(Now.Day) & Chr(255) & Str(Now.Month) & Chr(255) & Str(Now.Year)
                Tempstring += Chr(255) & Str(Now.Hour) & Chr(255) & Str(Now.Minute) & Chr(255) & Str(Now.Second)
            End If
            If DCFActive.Checked = True Then
                ' The DCF text is appended with no separator. If neither option is checked, the
                ' payload after the header is empty.
                Tempstring += LastDCFSynch.Text
            End If

            SendTCPToAll(Tempstring)
        Catch ex As Exception

        End Try

    End Function

End Class
