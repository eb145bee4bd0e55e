' Helpers for the Config form that validate IPv4 addresses and ports and fill the address combo.
' They also send relay command text to two interfaces, either over serial ports in O-terminated
' pieces or over TCP to the addresses in AudioStreamingGrid rows 0 and 1. SetMuziek builds its on
' and off command strings and sends them through SendToInt1 and SendToInt2, updating MusicOn and
' the MusicOnBuf fields shared with the rest of the form. Other helpers handle string encryption
' with a fixed key scheme and IV, previous-instance and Windows service checks, a shutdown hook,
' WMI hardware queries and format-driven key generation.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports System.IO
Imports System.Net.Sockets
Imports System.Net

Partial Public Class Config
    Inherits System.Windows.Forms.Form


    Function IsIpValid(ByVal ipAddress As String)
        Dim pattern As String = "^\d{1,3}\.\d{1,3}\.\d{1,3}\.\d{1,3}$"
        Dim regex As Regex = New Regex(pattern)
        Dim parts As String()


        If regex.IsMatch(ipAddress) Then
            parts = ipAddress.Split(".")
            If Convert.ToInt32(parts(0)) = 0 Then
                Return False
            ElseIf Convert.ToInt32(parts(3)) = 0 Then
                Return False
            Else
                For i = 0 To 3
                    ' The string octet is compared numerically through late binding; the regex has
                    ' already guaranteed that it holds only digits.
                    If parts(i) > 255 Then
                        Return False
                    End If
                Next
                Return True
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Leaves MyIPCombo with this PC's IPv4 addresses once each (the start loop adds the DNS
    ''' addresses again on every retry) and 127.0.0.1, so a loopback SERVERDATA can be selected.
    ''' </summary>
    Private Sub FillAddressCombo()
        ' Existing combo entries are copied first, so their order is kept and duplicates collapse
        ' before interface addresses are appended.
        Dim Addresses As New List(Of String)
        For Each Address As String In MyIPCombo.Items
            If Not Addresses.Contains(Address) Then Addresses.Add(Address)
        Next
        For Each Nic As NetworkInformation.NetworkInterface In NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
            For Each Unicast As NetworkInformation.UnicastIPAddressInformation In Nic.GetIPProperties().UnicastAddresses
                ' Addresses rejected by IsIpValid are skipped, which includes IPv6 and any address
                ' ending in .0.
                If IsIpValid(Unicast.Address.ToString) And Not Addresses.Contains(Unicast.Address.ToString) Then Addresses.Add(Unicast.Address.ToString)
            Next
        Next
        ' Because loopback is always present, the list is never empty and selecting index 0 cannot
        ' fail.
        If Not Addresses.Contains("127.0.0.1") Then Addresses.Add("127.0.0.1")
        MyIPCombo.Items.Clear()
        MyIPCombo.Items.AddRange(Addresses.ToArray())
        MyIPCombo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Returns True only for 0 through 65535.
    ''' </summary>
    Function IsPortValid(ByVal Port As Integer)
        If Not (IsNumeric(Trim(Str(Port)))) Then
            Return False
        Else
            If ((Port >= 0) And (Port < 65536)) Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Sends to the first interface, with row 0 of AudioStreamingGrid describing its network
    ''' endpoint.
    ''' </summary>
    Sub SendToInt1(ByVal data As String)
        Dim tempdata() As String
        Dim i As Integer

        ' When NetwerkRadio is checked and Int1Active is False, nothing is sent on either path.
        If (NetwerkRadio.Checked = True) And (Int1Active = False) Then
            'Ethernet is not enabled
            Exit Sub
        End If

        data = Replace(data, vbTab, "")
        If (SerieleRadio.Checked = True) And (SerialPort1.IsOpen) Then
            ' Each command ends in "O". For example, "R1OR2O" splits into "R1", "R2" and "". The
            ' loop stops one short of the end, so "R1O" and "R2O" are written and any text after
            ' the last "O" is dropped.
            tempdata = Split(data, "O")

            For i = 0 To tempdata.Length - 2
                If tempdata(i) <> "" Then
                    tempdata(i) = tempdata(i) + "O"
                    SerialPort1.Write(tempdata(i))
                End If

                ' After each piece, including empty ones, the loop pauses 20 ms while pumping UI
                ' messages so the form stays responsive between writes.
                Dim beginTime = Now
                Dim endTime = beginTime.AddMilliseconds(20)
                While endTime > Now
                    System.Windows.Forms.Application.DoEvents()
                End While
            Next
        Else
            ' This branch runs when serial is not selected or the port is closed. It sends only if
            ' the grid row is marked active and NetwerkRadio is checked.
            If AudioStreamingGrid.Item("AudioIntActive", 0).Value = False Then Exit Sub
            If (NetwerkRadio.Checked = True) Then SendTCPInt(AudioStreamingGrid.Item("AudioIntIP", 0).Value, AudioStreamingGrid.Item("AudioIntDataPort", 0).Value, data)
        End If

    End Sub
    ''' <summary>
    ''' Mirrors SendToInt1 for the second interface, using SerialPort2, Int2Active, grid row 1 and a
    ''' 10 ms pause between pieces.
    ''' </summary>
    Sub SendToInt2(ByVal data As String)

        Dim tempdata() As String
        Dim i As Integer

        If (NetwerkRadio.Checked = True) And (Int2Active = False) Then
            'Ethernet is not enabled
            Exit Sub
        End If

        data = Replace(data, vbTab, "")
        If (SerieleRadio.Checked = True) And (SerialPort2.IsOpen) Then
            tempdata = Split(data, "O")

            For i = 0 To tempdata.Length - 2
                If tempdata(i) <> "" Then
                    tempdata(i) = tempdata(i) + "O"
                    SerialPort2.Write(tempdata(i))
                End If

                Dim beginTime = Now
                Dim endTime = beginTime.AddMilliseconds(10)
                While endTime > Now
                    System.Windows.Forms.Application.DoEvents()
                End While
            Next
        Else
            If AudioStreamingGrid.Item("AudioIntActive", 1).Value = False Then Exit Sub
            If (NetwerkRadio.Checked = True) Then SendTCPInt(AudioStreamingGrid.Item("AudioIntIP", 1).Value, AudioStreamingGrid.Item("AudioIntDataPort", 1).Value, data)
        End If

    End Sub
    ''' <summary>
    ''' Delegates to SendTCP over Tcp1 and returns its result.
    ''' </summary>
    Function SendTCPInt(ByVal IP As String, ByVal Port As Integer, ByVal Data As String) As Boolean
        ' The whole command text goes to the card in one connection; its answers come back
        ' through Server1.
        Return SendTCP(Tcp1, IP, Port, Data)
    End Function
    ''' <summary>
    ''' Encrypts ASCII text and returns Base64. The key is cut or padded to 32 characters, and the
    ''' IV is the same fixed 16 bytes that DecryptString128Bit uses, so the two routines only
    ''' round-trip with each other.
    ''' </summary>
    Function EncryptString128Bit(ByVal vstrTextToBeEncrypted As String, ByVal vstrEncryptionKey As String) As String
        Dim bytValue() As Byte
        Dim bytKey() As Byte
        Dim byteInitializationVector() As Byte
        Dim bytResult() As Byte
        Dim intLength As Integer
        Dim crptStream As CryptoStream
        Dim crptMemoryStream As MemoryStream

        'Data never changes here
        Dim byteInitializationVectorString As Byte() = {&H79, &HF1, &HA, &H1, &H84, &H4A, &HB, &H27, &HFF, &H5B, &H2D, &H4E, &HE, &HD3, &H16, &H3E}
        byteInitializationVector = byteInitializationVectorString

        'Initialize the memory stream
        crptMemoryStream = New MemoryStream

        'Remove any null values in the string (VB 6.00 insists on 
        'padding data with Chr$(0) characters)
        vstrTextToBeEncrypted = StripNullCharacters(vstrTextToBeEncrypted)

        'Convert the data to a byte array
        bytResult = System.Text.Encoding.ASCII.GetBytes(vstrTextToBeEncrypted.ToCharArray)

        'Knock the encryption bit up to 32 characters
        intLength = Len(vstrEncryptionKey)

        If intLength >= 32 Then
            vstrEncryptionKey = Strings.Left(vstrEncryptionKey, 32)
        Else
            intLength = Len(vstrEncryptionKey)
            ' Short keys are padded with "X". For example, "abc" becomes "abc" followed by 29 X's,
            ' giving a 32-byte key.
            vstrEncryptionKey &= StrDup(32 - intLength, "X")
        End If

        'Get the encryption key
        bytKey = System.Text.Encoding.ASCII.GetBytes(vstrEncryptionKey.ToCharArray)

        'Setup the crypto provider
        With New System.Security.Cryptography.RijndaelManaged

            Try
                'Assign the encryption stream
                crptStream = New CryptoStream(crptMemoryStream, .CreateEncryptor(bytKey, byteInitializationVector), CryptoStreamMode.Write)

                'Encrypt the data
                crptStream.Write(bytResult, 0, bytResult.Length)
                ' FlushFinalBlock writes the padded last block; without it, the tail of the
                ' ciphertext would be missing from the memory stream.
                crptStream.FlushFinalBlock()

                'Get the encrypted bytes
                bytValue = crptMemoryStream.ToArray

                crptMemoryStream.Close()
                crptStream.Close()
            Catch
                'Serious error - crypto failure
            End Try
        End With

        'Return the encrypted data as a base64 encoded string
        Return Convert.ToBase64String(bytValue)
    End Function
    ''' <summary>
    ''' Reverses EncryptString128Bit using the same key padding and fixed IV. A failure inside the
    ''' crypto steps is swallowed, and whatever is in the buffer is returned.
    ''' </summary>
    Function DecryptString128Bit(ByVal vstrStringToBeDecrypted As String, ByVal vstrDecryptionKey As String) As String
        Dim bytKey() As Byte
        Dim InitializationVector() As Byte
        Dim bytDataToBeDecrypted() As Byte
        Dim bytTemp() As Byte
        Dim intLength As Integer
        Dim crptStream As CryptoStream
        Dim memStream As MemoryStream
        Dim strResult As String = String.Empty

        'Data never changes here
        Dim byteInitializationVectorString As Byte() = {&H79, &HF1, &HA, &H1, &H84, &H4A, &HB, &H27, &HFF, &H5B, &H2D, &H4E, &HE, &HD3, &H16, &H3E}
        InitializationVector = byteInitializationVectorString

        'Setup the crypto provider
        With New System.Security.Cryptography.RijndaelManaged

            'Convert the incoming data to a byte array
            bytDataToBeDecrypted = Convert.FromBase64String(vstrStringToBeDecrypted)

            'Get the key as a byte array
            intLength = Len(vstrDecryptionKey)

            ' The key must be normalised exactly as on encryption, or the derived key bytes will
            ' differ.
            If intLength >= 32 Then
                vstrDecryptionKey = Strings.Left(vstrDecryptionKey, 32)
            Else
                intLength = Len(vstrDecryptionKey)
                vstrDecryptionKey &= StrDup(32 - intLength, "X")
            End If

            bytKey = System.Text.Encoding.ASCII.GetBytes(vstrDecryptionKey.ToCharArray)

            'Re-initialise the byte array
            ReDim bytTemp(bytDataToBeDecrypted.Length)

            'Setup the memory stream and decrypt the data
            memStream = New MemoryStream(bytDataToBeDecrypted)

            Try
                crptStream = New CryptoStream(memStream, .CreateDecryptor(bytKey, InitializationVector), CryptoStreamMode.Read)
                crptStream.Read(bytTemp, 0, bytTemp.Length)
                crptStream.FlushFinalBlock()
                memStream.Close()
                crptStream.Close()
            Catch
                'Serious error - in crypto process
            End Try

        End With

        'Convert the result into a string, removing any null values
        Return StripNullCharacters(System.Text.ASCIIEncoding.ASCII.GetString(bytTemp))

    End Function
    ''' <summary>
    ''' Removes every null character and keeps the other characters in order.
    ''' </summary>
    Function StripNullCharacters(ByVal vstrStringWithNulls As String) As String
        Dim intPosition As Integer
        Dim strTemp As String

        'Start at the first character
        intPosition = 1
        strTemp = vstrStringWithNulls

        'Loop until we retun a zero position
        While intPosition > 0

            'Return the position of
            intPosition = InStr(intPosition, strTemp, vbNullChar)

            If intPosition > 0 Then
                strTemp = Strings.Left(strTemp, intPosition - 1) & Strings.Right(strTemp, Len(strTemp) - intPosition)
            End If

            'If we reach the end of the string - exit
            If intPosition > strTemp.Length Then
                ' Stops once a trailing null has been cut and the position lies past the shortened
                ' string, such as "AB" plus a null, which leaves position 3 against length 2.
                Exit While
            End If

        End While

        'Return the result
        Return strTemp

    End Function

    ''' <summary>
    ''' A match must share this process's name and executable path but not its Id. The first such
    ''' process is returned.
    ''' </summary>
    Public Shared Function PrevInstance() As Process
        'Retun Previous instance of a running process, 
        'otherwise return Nothing 
        Dim p As Process
        Dim pp As Process = Process.GetCurrentProcess
        For Each p In Process.GetProcessesByName(pp.ProcessName)
            If Not (p.Id = pp.Id) Then
                If p.MainModule.FileName = pp.MainModule.FileName Then
                    Return p
                End If
            End If
        Next p
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns True only when the service reports Running. Stopped, any other status, or an
    ''' exception all end with the function's default of False.
    ''' </summary>
    Public Function CheckIfServiceIsRunning(ByVal serviceName As String) As Boolean
        Dim sc As New ServiceProcess.ServiceController(serviceName)

        Try
            If (sc.Status = ServiceProcess.ServiceControllerStatus.Stopped) Then

                Return False

            ElseIf (sc.Status = ServiceProcess.ServiceControllerStatus.Running) Then

                Return True

            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Queries WMI through late binding for a service with this name and returns True if any result
    ''' has a non-empty Name, otherwise False.
    ''' </summary>
    Private Function CheckService(ByVal Name As String) As Boolean
        Dim wmi As Object
        Dim queryCollection As Object
        Dim m As Object

        wmi = GetObject("winmgmts:")

        ' Backslashes and apostrophes are escaped so the name stays inside the WQL string literal.
        queryCollection = wmi.ExecQuery("Select Name from Win32_Service where Name = '" & Replace(Replace(Name, "\", "\\"), "'", "\'") & "'")

        For Each m In queryCollection
            If Len(m.Name) Then _
               CheckService = True
        Next m

        queryCollection = Nothing
    End Function


    Private Sub hookSystemEvents()
        ' Add system events handler.
        AddHandler Microsoft.Win32.SystemEvents.SessionEnding, AddressOf Me.onSessionEnding
    End Sub

    ''' <summary>
    ''' Acts only on a system shutdown, not a logoff. It stops the service with a hidden "net stop"
    ''' and does not wait for it to finish.
    ''' </summary>
    Private Sub onSessionEnding(ByVal sender As Object,
        ByVal e As Microsoft.Win32.SessionEndingEventArgs)
        If e.Reason = Microsoft.Win32.SessionEndReasons.SystemShutdown Then
            If CheckIfServiceIsRunning("SHP8Plusserver") Then Shell("Net stop SHP8Plusserver", vbHide, False)
        End If
    End Sub

    ''' <summary>
    ''' Reads the volume serial number of the drive named by SystemDrive, such as "C:", through WMI
    ''' Win32_LogicalDisk.
    ''' </summary>
    Public Function GetHDSerial() As String
        Dim sDrive As String = System.Environment.GetEnvironmentVariable("SystemDrive")
        Dim oDisk As Management.ManagementObject
        oDisk = New Management.ManagementObject("Win32_LogicalDisk.DeviceID=""" & sDrive & """")
        'get the hard drive from the system
        Dim sSerial As Management.PropertyData = oDisk.Properties("VolumeSerialNumber")
        Return sSerial.Value.ToString
    End Function
    ''' <summary>
    ''' Returns the ProcessorID of the first processor enumerated, or an empty string if there are
    ''' none.
    ''' </summary>
    Public Function GetCPUId() As String
        Dim id As String = String.Empty
        Dim mc As Management.ManagementClass
        Dim moc As Management.ManagementObjectCollection
        Dim mo As Management.ManagementObject
        Dim strComputer As String = String.Empty

        mc = New Management.ManagementClass("Win32_Processor")

        moc = mc.GetInstances()

        For Each mo In moc

            If id = String.Empty Then
                id = mo.Properties("ProcessorID").Value.ToString()
            End If

        Next

        Return id
    End Function
    ''' <summary>
    ''' Produces one character per "&amp;" in sFormat. Each character mixes a character of the
    ''' trimmed, lowercased user name and one of ApplicationKey, both taken at i Mod length + 1,
    ''' through two XOR offsets, and the result picks from ValidCharacters. An empty user name
    ''' raises error 1001.
    ''' </summary>
    Public Function CreateKey(ByVal ApplicationKey As String, ByVal UserName As String, Optional ByVal sFormat As String = DEFAULT_FORMAT, Optional ByVal ValidCharacters As String = "0123456789ABCDEFGHJKLMNPQRSTUVWXYZ") As String
        Dim i As Integer
        Dim sNumber As String
        Dim sTemp As String
        Dim lOffset As Integer
        Dim sChar As String
        Dim sOutput As String = ""
        Dim sFinalString As String = ""
        Dim j As Integer

        'Convert the Username to lowercase
        sChar = LCase(Trim(UserName))
        'Raise an error if the username is not valid
        If Len(sChar) = 0 Then
            Err.Raise(1001, , "Invalid Username")
            Return "ERROR"
        End If

        'Loop once for each character of the key format
        For i = 1 To CountAmpersands(sFormat)
            'Get the Offset of the character
            sTemp = Mid$(sChar, i Mod Len(sChar) + 1, 1)
            sNumber = Mid$(ApplicationKey, i Mod Len(ApplicationKey) + 1, 1)
            ' Worked example with the default 34-character set, UserName "ab" and ApplicationKey
            ' "K", at i = 1. "b" (98) XOR ((75+1) Mod 34 + 1 = 9) gives 107. Then 107 XOR ((150+1)
            ' Mod 34 + 1 = 16) gives 123. Finally (123 XOR 75) Mod 34 + 1 = 15, which selects "E".
            lOffset = (Asc(sNumber) * i * Len(ApplicationKey) + 1) Mod Len(ValidCharacters) + 1
            sTemp = Chr(Asc(sTemp) Xor lOffset)
            ' Len(UserName) is the untrimmed length, while sTemp comes from the trimmed copy.
            lOffset = (Asc(sNumber) * i * Len(UserName) + 1) Mod Len(ValidCharacters) + 1
            sTemp = Chr(Asc(sTemp) Xor lOffset)
            sOutput = CStr((Asc(sTemp) Xor Asc(sNumber)) Mod Len(ValidCharacters) + 1)

            'Append the value to the serial number
            sFinalString = sFinalString & Mid$(ValidCharacters, CInt(sOutput), 1)
        Next

        ' The recognised formats with a dash get groups of four joined by "-", and
        ' ACTIVATION_FORMAT gets groups of five. Any other format returns the characters
        ' ungrouped.
        If InStr(1, sFormat, "-") <> 0 And (sFormat = DEFAULT_FORMAT Or sFormat = NUMMERIC_FORMAT Or sFormat = NUMMERICCHK_FORMAT) Then
            For j = 1 To CountAmpersands(sFormat) Step 4
                CreateKey = CreateKey & Mid$(sFinalString, j, 4) & "-"
            Next
            CreateKey = Strings.Left(CreateKey, Len(CreateKey) - 1)
        ElseIf InStr(1, sFormat, "-") <> 0 And sFormat = ACTIVATION_FORMAT Then
            For j = 1 To CountAmpersands(sFormat) Step 5
                CreateKey = CreateKey & Mid$(sFinalString, j, 5) & "-"
            Next
            CreateKey = Strings.Left(CreateKey, Len(CreateKey) - 1)
        Else
            CreateKey = sFinalString
        End If

    End Function

    ''' <summary>
    ''' Counts the "&amp;" placeholders, which sets the number of key characters CreateKey
    ''' generates.
    ''' </summary>
    Private Function CountAmpersands(ByVal Format As String) As Integer
        Dim iSoFar As Integer

        CountAmpersands = 0
        For iSoFar = 1 To Len(Format)
            If Mid$(Format, iSoFar, 1) = "&" Then CountAmpersands = CountAmpersands + 1
        Next
    End Function

    ''' <summary>
    ''' Switches music on or off for an input. It does nothing while any alarm or call flag is set,
    ''' so music cannot override those states.
    ''' </summary>
    Public Sub SetMuziek(ByVal Status As Boolean, ByVal Input As Integer)
        Dim myData As String
        Dim mySplitString() As String

        Dim myDataOff As String
        Dim mySplitStringOff() As String

        If ((AlarmOn = True) Or (CalAlarmOn = True) Or (StilAlarmOn = True) Or (BHVAlarmOn = True) Or (LTOn = True) Or (CallOn = True)) Then Exit Sub
        If Status = True Then
            MusicOn = True
            ' Both interfaces' commands are joined with a "HAGO" marker and split back apart. Part
            ' 0 goes to interface 1 and part 1 to interface 2, and empty parts are not sent.
            myData = SetRelaysInputRS232_1(Input, False) + "HAGO" + SetRelaysInputRS232_2(Input, False)

            mySplitString = Split(myData, "HAGO")
            If (mySplitString(0) <> "") Then
                SendToInt1(mySplitString(0))
                MusicOnBuf1 = mySplitString(0)
            End If
            If (mySplitString(1) <> "") Then
                SendToInt2(mySplitString(1))
                MusicOnBuf2 = mySplitString(1)
            End If
            ' The line-in command goes to interface 1 only after the relay commands have been
            ' sent.
            SendToInt1(AudioIntLineIn)
        Else
            MusicOn = False
            myDataOff = ResetRelaysInputRS232_1(Input) + "HAGO" + ResetRelaysInputRS232_2(Input)
            mySplitStringOff = Split(myDataOff, "HAGO")
            If (mySplitStringOff(0) <> "") Then
                SendToInt1(mySplitStringOff(0))
                MusicOnBuf1 = mySplitStringOff(0)
            End If
            If (mySplitStringOff(1) <> "") Then
                SendToInt2(mySplitStringOff(1))
                MusicOnBuf2 = mySplitStringOff(1)
            End If
            ' The off path ends with both buffers emptied, so no music commands are remembered
            ' after music is switched off.
            MusicOnBuf1 = ""
            MusicOnBuf2 = ""
            SendToInt1(AudioIntAllOff)
        End If
    End Sub


End Class
