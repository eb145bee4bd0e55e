Partial Public Class Config
    Inherits System.Windows.Forms.Form

    'Globale Variabelen voor lampaandesturing:

    Public Sub SendGetInputs1()
        Dim i As Integer
        Dim ChkSum As Byte

        If DemoMode = True Then Exit Sub

        If SerialPort1.IsOpen = False And SerieleRadio.Checked = True Then
            Exit Sub
        End If

        Try
            ChkSum = 0
            ComBuffer = "I0400010100"

            For i = 2 To ComBuffer.Length Step 2
                ChkSum = ChkSum Xor Val("&H" & Mid(ComBuffer, i, 2))
            Next

            If ChkSum < 16 Then ComBuffer &= "0"
            ComBuffer &= Hex(ChkSum) & "O"

            SendToInt1(ComBuffer)   'Geheugen en I/O uitlezen

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sends the fixed input-read request to interface 2, framed as "I", the hex pairs, a
    ''' two-digit XOR checksum and "O".
    ''' </summary>
    Public Sub SendGetInputs2()
        Dim i As Integer
        Dim ChkSum As Byte


        ' In demo mode nothing is sent. Otherwise it stops early only when the serial transport is
        ' chosen and SerialPort2 is closed; with the other transport it still builds and sends the
        ' frame.
        If DemoMode = True Then Exit Sub

        If SerialPort2.IsOpen = False And SerieleRadio.Checked = True Then
            Exit Sub
        End If

        ' Any exception is swallowed, so the caller cannot tell whether the send failed.
        Try
            ChkSum = 0

            ' The loop starts at 2, so the leading "I" stays out of the checksum. The pairs 04,
            ' 00, 01, 01 and 00 XOR to 04.
            ComBuffer = "I0400010100"

            For i = 2 To ComBuffer.Length Step 2
                ChkSum = ChkSum Xor Val("&H" & Mid(ComBuffer, i, 2))
            Next

            ' Hex gives no leading zero, so values below 16 are padded to keep the checksum two
            ' digits. Here the frame becomes "I040001010004O".
            If ChkSum < 16 Then ComBuffer &= "0"
            ComBuffer &= Hex(ChkSum) & "O"

            SendToInt2(ComBuffer)   'Geheugen en I/O uitlezen

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Decodes the time word in Value into day-month-year, two spaces, then hour:minute, each at
    ''' least two digits. On any error, such as a Value too short to reach character 19, the
    ''' exception is swallowed and Nothing is returned.
    ''' </summary>
    Function DCFTimeConversion(ByVal Value As String) As String
        Dim DateString As String

        Try
            Dim strDCFByte1 As String
            Dim strDCFByte2 As String
            Dim strDCFByte3 As String
            Dim strDCFByte4 As String
            Dim intDCFWord As Integer
            Dim strDCFString As String
            Dim intDCFDay As Integer
            Dim intDCFMonth As Integer
            Dim intDCFYear As Integer
            Dim intDCFHour As Integer
            Dim intDCFMinute As Integer

            ' Characters 12 to 19 hold four hex bytes, least significant first, so they are joined
            ' in reverse order before parsing.
            strDCFByte1 = Mid(Value, 12, 2)
            strDCFByte2 = Mid(Value, 14, 2)
            strDCFByte3 = Mid(Value, 16, 2)
            strDCFByte4 = Mid(Value, 18, 2)

            ' The whole 32-bit word lands in intDCFWord. For bytes "18", "56", "DB", "06" the word
            ' is &H06DB5618, which decodes to "21-06-24  13:45".
            intDCFWord = Convert.ToInt32(strDCFByte4 & strDCFByte3 & strDCFByte2 & strDCFByte1, 16)

            strDCFString = IntToBin(intDCFWord)
            ' Padding to 32 characters keeps each field at the same string position whatever the
            ' value. Character 1 is bit 31.
            strDCFString = strDCFString.PadLeft(32, "0"c)

            ' Field layout from bit 31 down is four unread bits, then hour (5 bits), minute (6),
            ' day (5), month (4) and year (8). Mid positions are 1-based.
            intDCFDay = Convert.ToInt16(Mid(strDCFString, 16, 5), 2)        ' Ophalen dag
            intDCFMonth = Convert.ToInt16(Mid(strDCFString, 21, 4), 2)      ' Ophalen maand
            intDCFYear = Convert.ToInt16(Mid(strDCFString, 25, 8), 2)       ' Ophalen jaar
            intDCFHour = Convert.ToInt16(Mid(strDCFString, 5, 5), 2)        ' Ophalen uur
            intDCFMinute = Convert.ToInt16(Mid(strDCFString, 10, 6), 2)     ' Ophalen minuten

            DateString = Format(intDCFDay, "00") & "-" & Format(intDCFMonth, "00") & "-" & Format(intDCFYear, "00") & "  " & Format(intDCFHour, "00") & ":" & Format(intDCFMinute, "00")

        Catch ex As Exception

        End Try

        Return DateString

    End Function


    ''' <summary>
    ''' Builds the relay command string for interface w from the grid rows ticked in column Kolom
    ''' (Kolom Nothing: the rows held in InpOmroepCheck), so Kolom must name an existing column.
    ''' Each address sent adds one tab-terminated entry. The bytes go into RelayBytes1 for both
    ''' interfaces, so each call overwrites the other interface's result.
    ''' </summary>
    Private Function SetRelaysRS232(ByVal w As Integer, ByVal Kolom As String) As String
        Dim T As Integer
        Dim i As Integer
        Dim RelayData As String
        Dim Output() As String = Nothing
        ' RelayBits is shared by all builders, so it is cleared first. Otherwise bits from an
        ' earlier group or microphone would still be sent.
        Array.Clear(RelayBits, 0, RelayBits.Length) 'Reset alle data
        For i = 0 To LokalenGrid.RowCount - 1
            If LokalenGrid.Rows(i).Visible = True Then
                ' Only visible rows that are active and not blocked count. A row left out here
                ' simply leaves its relay bit clear.
                If (LokalenGrid("LokActive", i).Value = True And LokalenGrid("BlockCol", i).Value = False) Then   'Alleen actieve ruimtes bewerken en niet blocked


                    If If(Kolom Is Nothing, InpOmroepCheck(i), LokalenGrid(Kolom, i).Value) = True Then
                        ' NrCol must hold at least three "_"-separated numbers. With fewer,
                        ' indexing Output throws, and nothing here catches it.
                        Output = Strings.Split(LokalenGrid("NrCol", i).Value(), "_")
                        ' The first number selects the interface, so rows of the other interface
                        ' are ignored here. Below, only second values 0 to 14 and third values 1
                        ' to 9 are read back.
                        If Val(Output(0)) = w Then
                            RelayBits(w, Val(Output(1)), Val(Output(2))) = True
                        End If
                    End If
                End If
            End If
        Next
        RelayData = Nothing

        ' Each of the 15 bytes is built from relays 1 to 9. Reversing puts relay 9 first and relay
        ' 1 last before BinToDec, so relays 1 and 3 give "101000000" and then "000000101".
        For T = 0 To 14
            For i = 1 To 9
                If RelayBits(w, T, i) = True Then
                    RelayData = RelayData & "1"
                Else
                    RelayData = RelayData & "0"
                End If
            Next
            RelayData = StrReverse(RelayData)
            RelayBytes1(T) = BinToDec(RelayData)
            RelayData = Nothing
        Next

        Return RelaisKaarten(w)
    End Function

    ''' <summary>
    ''' Zeroes RelayBytes1 and sends it to the addresses of interface w that pass the checkbox and
    ''' CardStatus rules. RelayBits keeps its last contents.
    ''' </summary>
    Private Function ResetRelaysRS232(ByVal w As Integer) As String 'Reset alle relais van CardStatus
        Array.Clear(RelayBytes1, 0, 15)
        Return RelaisKaarten(w)
    End Function

    ''' <summary>
    ''' One SetRelais entry per address of interface w, each followed by a tab.
    ''' </summary>
    Private Function RelaisKaarten(ByVal w As Integer) As String
        Dim Sender As String = Nothing
        ' Address 0 always gets RelayBytes1(0), so the result is never empty. Address 1 is
        ' skipped. Addresses 2 to 15 get RelayBytes1(i - 1), so address 15 takes byte 14.
        For i As Integer = 0 To 15
            If i = 1 Then
            ElseIf i > 1 Then
                ' For i = 2 this is "CheckBoxInt1_01" (or "CheckBoxInt2_01") of that interface's
                ' extension card group box.
                Dim chkbox As CheckBox = If(w = 1, SlavesInt1GroupBox, SlavesInt2GroupBox).Controls("CheckBoxInt" & w & "_" & Format(i - 1, "00"))
                If chkbox.Checked = False Then Continue For
                ' Character i - 1 of CardStatus1/2 must be "1" for that address to be sent. A
                ' shorter CardStatus yields "" and the address is skipped.
                If Mid(If(w = 1, CardStatus1, CardStatus2), i - 1, 1) = "1" Then Sender = Sender & SetRelais(i, RelayBytes1(i - 1)) & vbTab
            Else
                Sender = Sender & SetRelais(i, RelayBytes1(i)) & vbTab
            End If
        Next
        Return Sender
    End Function

    ''' <summary>
    ''' Relay command string for interface 1 from grid rows ticked in column "LT" &amp; grp, then
    ''' the PC audio token on the serial transport.
    ''' </summary>
    Function SetRelaysLTRS232_1(grp As Integer)
        Dim Sender As String = SetRelaysRS232(1, "LT" & grp.ToString)
        ' The audio token is appended only on the serial transport.
        If SerieleRadio.Checked = True Then Sender += (AudioIntPC + vbTab)
        Return Sender

    End Function


    ''' <summary>
    ''' Sends zero to every address the set builder would send, under the same checkbox and
    ''' CardStatus1 rules, then adds the all-off audio token on the serial transport.
    ''' </summary>
    Function ResetRelaysLTRS232_1() As String 'Reset alle relais van CardStatus
        Dim Sender As String = ResetRelaysRS232(1)
        If SerieleRadio.Checked = True Then Sender += (AudioIntAllOff + vbTab)
        Return Sender
    End Function

    ''' <summary>
    ''' Works like SetRelaysLTRS232_1, but for interface 2: rows whose NrCol starts with 2, the
    ''' CheckBoxInt2_ boxes and CardStatus2.
    ''' </summary>
    Function SetRelaysLTRS232_2(grp As Integer)
        Dim Sender As String = SetRelaysRS232(2, "LT" & grp.ToString)
        If SerieleRadio.Checked = True Then Sender += (AudioIntPC + vbTab)
        Return Sender

    End Function


    ''' <summary>
    ''' Interface-2 counterpart of ResetRelaysLTRS232_1, gated by the CheckBoxInt2_ boxes and
    ''' CardStatus2.
    ''' </summary>
    Function ResetRelaysLTRS232_2() As String 'Reset alle relais van CardStatus
        Dim Sender As String = ResetRelaysRS232(2)
        If SerieleRadio.Checked = True Then Sender += (AudioIntAllOff + vbTab)
        Return Sender
    End Function


    ''' <summary>
    ''' Works like SetRelaysLTRS232_1, but selects rows by column "Mic" &amp; Input. No audio token
    ''' is appended on either transport.
    ''' </summary>
    Function SetRelaysOmroepRS232_MicInt1(ByVal Input As Integer)
        Return SetRelaysRS232(1, "Mic" & Input.ToString)
    End Function

    ''' <summary>
    ''' Zeroes RelayBytes1 and sends it through SetRelais to the addresses of interface 1 that pass
    ''' the checkbox and CardStatus1 rules.
    ''' </summary>
    Function ResetRelaysOmroepRS232_MicInt1(ByVal Input As Integer) As String 'Reset alle relais van CardStatus
        Return ResetRelaysRS232(1)
    End Function


    ''' <summary>
    ''' Interface-2 counterpart of SetRelaysOmroepRS232_MicInt1, using the rows, checkboxes and
    ''' CardStatus2 of interface 2.
    ''' </summary>
    Function SetRelaysOmroepRS232_MicInt2(ByVal Input As Integer)
        Return SetRelaysRS232(2, "Mic" & Input.ToString)
    End Function

    ''' <summary>
    ''' Interface-2 counterpart of ResetRelaysOmroepRS232_MicInt1.
    ''' </summary>
    Function ResetRelaysOmroepRS232_MicInt2(ByVal Input As Integer) As String 'Reset alle relais van CardStatus
        Return ResetRelaysRS232(2)
    End Function

    ''' <summary>
    ''' Rooms ticked in column "Input" &amp; Input (inputs 9 to 16 belong to interface 2). With
    ''' PCAudio the PC audio token follows on the serial transport, as after a bell.
    ''' </summary>
    Function SetRelaysInputRS232_1(ByVal Input As Integer, ByVal PCAudio As Boolean) As String
        Dim Sender As String = SetRelaysRS232(1, "Input" & Input.ToString)
        If PCAudio And SerieleRadio.Checked = True Then Sender += (AudioIntPC + vbTab)
        Return Sender
    End Function

    Function SetRelaysInputRS232_2(ByVal Input As Integer, ByVal PCAudio As Boolean) As String
        Dim Sender As String = SetRelaysRS232(2, "Input" & Input.ToString)
        If PCAudio And SerieleRadio.Checked = True Then Sender += (AudioIntPC + vbTab)
        Return Sender
    End Function

    ''' <summary>
    ''' Like the bell reset, this switches every relay of the interface off, whatever the input.
    ''' </summary>
    Function ResetRelaysInputRS232_1(ByVal Input As Integer) As String
        Return ResetRelaysLTRS232_1()
    End Function

    Function ResetRelaysInputRS232_2(ByVal Input As Integer) As String
        Return ResetRelaysLTRS232_2()
    End Function

    ''' <summary>
    ''' The silent alarm has no column of its own: it switches the rooms of its input.
    ''' </summary>
    Function SetRelaysStillRS232_1(ByVal Input As Integer, ByVal PCAudio As Boolean) As String
        Return SetRelaysInputRS232_1(Input, PCAudio)
    End Function

    Function SetRelaysStillRS232_2(ByVal Input As Integer, ByVal PCAudio As Boolean) As String
        Return SetRelaysInputRS232_2(Input, PCAudio)
    End Function

    Function ResetRelaysStillRS232_1(ByVal Input As Integer) As String
        Return ResetRelaysLTRS232_1()
    End Function

    Function ResetRelaysStillRS232_2(ByVal Input As Integer) As String
        Return ResetRelaysLTRS232_2()
    End Function

    ''' <summary>
    ''' The rooms of the input announcements held in InpOmroepCheck (SetOmroep), framed as for a
    ''' microphone. Every caller passes 0.
    ''' </summary>
    Function SetRelaysInputOmroepRS232_1(ByVal Input As Integer) As String
        Return SetRelaysRS232(1, Nothing)
    End Function

    Function SetRelaysInputOmroepRS232_2(ByVal Input As Integer) As String
        Return SetRelaysRS232(2, Nothing)
    End Function


End Class
