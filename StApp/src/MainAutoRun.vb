Imports Microsoft.Win32
Imports System.IO
Imports System.Environment
Imports System
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Management 'used for GetHDSerial and GetCPUId
Imports System.ServiceProcess
Imports System.Security
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports System.Net 'Voor verkrijgen IPadressen van de NW interface kaart
Imports System.Net.Sockets 'Voor verkrijgen IPadressen van de NW interface kaart
Imports System.Text.RegularExpressions
Imports System.Diagnostics
Public Class MainAutoRun
    ''' <summary>
    ''' Busy-waits for Msec milliseconds while pumping the message queue, so the form keeps
    ''' repainting during the pause; OK uses it to give the service install time before the sc
    ''' commands, and Load uses it between address lookups. Any exception inside the loop is
    ''' swallowed.
    ''' </summary>
    Public Function WaitDoevents(ByVal Msec As Integer) As Integer
        Dim CurrTime As Date = Now() 'Take the current time
        Dim EndTime As Date = CurrTime.AddMilliseconds(Msec)
        Try
            'Keep running this loop until the current time is past our end time
            While EndTime > Now
                Application.DoEvents()
            End While
        Catch ex As Exception
        End Try
    End Function
#Region "Globals"
    'nummeric code generation
    Private Const VALID_CHARACTERS = "0123456789ABCDEFGHJKLMNPQRSTUVWXYZ"
    ''' <summary>
    ''' Each &amp; stands for one key character; CreateKey emits one character per &amp; and, for
    ''' this and the two numeric formats, groups them in fours with dashes: 20 characters here, 24
    ''' with dashes.
    ''' </summary>
    Private Const DEFAULT_FORMAT = "&&&&-&&&&-&&&&-&&&&-&&&&"
    Private Const VALID_NUMMERIC = "0123456789"
    ''' <summary>
    ''' 28 digits in seven groups, 34 characters with dashes; CheckRegistration uses it for the long
    ''' middle block of the request code.
    ''' </summary>
    Private Const NUMMERIC_FORMAT = "&&&&-&&&&-&&&&-&&&&-&&&&-&&&&-&&&&"
    ''' <summary>
    ''' 25 characters in five groups of five, 29 with dashes; the shape of the activation code typed
    ''' into the five boxes and stored at the end of Reg.cob.
    ''' </summary>
    Private Const ACTIVATION_FORMAT = "&&&&&-&&&&&-&&&&&-&&&&&-&&&&&"
    ''' <summary>
    ''' Eight digits as two groups of four; CheckRegistration takes the two groups apart to form the
    ''' head and the reversed tail of the request code.
    ''' </summary>
    Private Const NUMMERICCHK_FORMAT = "&&&&-&&&&"
    ''' <summary>
    ''' Both hardware strings are read through WMI when the form object is built, because these are
    ''' field initializers; a WMI failure there surfaces as an exception during construction.
    ''' </summary>
    Dim CPUserial As String = GetCPUId()
    Dim HDserial As String = GetHDSerial()
    ''' <summary>
    ''' Passed as the user-name argument of CreateKey in the registration and licence key chains, so
    ''' changing it changes every code derived from it.
    ''' </summary>
    Dim AppNaam As String = "SHP8PLUS2718179"
    Public LicentieCode As String
    Public LicentieSleutel As String
    Public MaxLocaties As Object = 10
    Public MaxUsers As Object = 5
    Public MaxPC As Object = 1
    ''' <summary>
    ''' Cleared on the first Activated event so the start-up work there runs once, even though the
    ''' event fires every time the form regains focus.
    ''' </summary>
    Dim FirstTime As Boolean = True
    ''' <summary>
    ''' Set only by CheckRegistration, on a valid Reg.cob or a matching typed code; OK will not save
    ''' settings while it is False.
    ''' </summary>
    Public SoftwareActivated As Boolean = False
    ''' <summary>
    ''' Set by NewDir when the newly chosen folder already holds .Dat files; OK then writes a backup
    ''' without a dialog and clears the flag.
    ''' </summary>
    Public MakeBackup As Boolean = False
    ''' <summary>
    ''' Eleven flags, indexes 0 to 10; Restore sets indexes 1 to 9 for the non-empty sections of the
    ''' chosen backup, in the order Backup writes them, before showing RestoreConfig.
    ''' </summary>
    Public RestorePattern As Boolean() = New Boolean(10) {}
    ''' <summary>
    ''' Kept with a trailing backslash, because Backup appends the file name to it directly; loaded
    ''' from BackupDir.txt in Load and rewritten there after a save through the dialog.
    ''' </summary>
    Public LastBackupDir As String
    Public OKPressed As Boolean
    ''' <summary>
    ''' Raised by OK while it scans the grid for cells painted red by ClientGrid_CellValueChanged.
    ''' </summary>
    Public GridIPError As Boolean
    Public GridPortError As Boolean
#End Region
    ''' <summary>
    ''' Get HDD serial. This code can be incorporated with the application version in the registry for example.
    ''' The HDDSerial + version is used to generate the customer key in the Activation form. For swift
    ''' network installations AFTER the software has been activated at least once.
    ''' </summary>
    Public Function GetHDSerial() As String
        'Had to use ManagementClass instead of VBScripting runtime

        ' Get the system drive name. usually C
        Dim sDrive As String = Environment.GetEnvironmentVariable("SystemDrive")
        ' pass the drive to a management object

        Dim oDrive As New ManagementObject("Win32_LogicalDisk.DeviceID=""" _
                                            & sDrive & """")
        ' get the serial number property

        Dim iSerNum As PropertyData = oDrive.Properties("VolumeSerialNumber")
        ' return the serial number

        Return iSerNum.Value.ToString
    End Function
    ''' <summary>
    ''' Get Processor ID
    ''' </summary>
    Public Function GetCPUId() As String

        ' Returns the ProcessorID of the first processor WMI lists with a non-empty ID, or an
        ' empty string when there is none; retVal doubles as the found flag, so later processors
        ' are read only while it is still empty.
        Dim retVal As String = String.Empty
        Dim objMember As ManagementClass
        Dim objcol As ManagementObjectCollection
        Dim strsystem As String = String.Empty

        objMember = New ManagementClass("Win32_Processor")
        objcol = objMember.GetInstances
        'get processor ID (first object if more then 1 CPU)
        For Each ob As ManagementObject In objcol
            If retVal = String.Empty Then
                retVal = ob.Properties("ProcessorID").Value.ToString()
            End If
        Next
        Return retVal
    End Function
    ''' <summary>
    ''' Function to generate an application key.
    ''' This lets your application code
    ''' be based on the customer name only so different users have different
    ''' codes.
    ''' The entire process is to validate that the customer name is the same as
    ''' the key being used in your registration form.
    ''' </summary>
    ''' <param name="ApplicationKey">Key for generating application code. User vaiable can be use e.g. office location or HDD serial (Like in this program).</param>
    ''' <param name="UserName">User name. In this program HDDSerial + version is used to generate the customer key</param>
    ''' <param name="sFormat">Format of the code; &&&& = 1 characters string</param>
    ''' <param name="ValidCharacters">The chars to allow in the code</param>
    ''' <returns>The application code</returns>
    Public Function CreateKey(ByVal ApplicationKey As String, _
                                   ByVal UserName As String, _
                                   Optional ByVal sFormat As String = DEFAULT_FORMAT, _
                                   Optional ByVal ValidCharacters As String = VALID_CHARACTERS) As String

        ' Builds the key one character per & in sFormat, mixing one character of the lower-cased
        ' name with one of ApplicationKey at each step, then optionally inserts dashes; the same
        ' inputs always give the same key, which is what IsGoodKey and CheckRegistration rely on
        ' to compare codes.
        Dim Key, ChrUName, ChrAKey, sName As String
        Dim ChrToUse, i, G, Wkey As Integer

        CreateKey = ""
        Key = ""

        ' Trim the excess spaces for clean keys.
        ' All names will be LOWERCASE
        ' Do not trim the key, since slight changes should cause an invalid key.
        sName = LCase$(Trim$(UserName))

        ' You must pass in a NON ZERO name
        If Len(sName) = 0 Then
            ' An empty or all-space name is reported by raising error 1001 as an exception to the
            ' caller.
            Err.Raise(1001, , "Invalid Username")
            Return "ERROR"
        End If

        For i = 1 To CountAmpersands(sFormat)

            ' Positions wrap with Mod and start at the second character: for a three-letter name,
            ' i = 1, 2, 3 pick positions 2, 3, 1. An empty ApplicationKey makes Len zero, and the
            ' Mod on the next line then divides by zero.
            ChrUName = Mid$(sName, (i Mod Len(sName)) + 1, 1)
            ChrAKey = Mid$(ApplicationKey, (i Mod Len(ApplicationKey)) + 1, 1)

            ' work out which ASCII character from ValidCharacters to use. This is
            ' a weird calculation, but what it boils down to is getting a different
            ' ASCII character from the key depending on the ASCII code for the
            ' characters in the User name and application key. The idea is to help
            ' prevent the ability for one customer to generate keys for another 
            ' customer through trial and error
            ChrToUse = ((Asc(ChrAKey) * i * Len(ApplicationKey)) + 1) Mod Len(ValidCharacters) + 1

            ' XOR the CharToUse with the name to again prevent the ability to
            ' generate keys for other people through trial and error
            ChrUName = Chr(Asc(ChrUName) Xor ChrToUse)
            ' See if we can go through another XOR to be really secure
            ChrToUse = ((Asc(ChrAKey) * i * Len(UserName)) + 1) Mod Len(ValidCharacters) + 1
            ' Worked step with ApplicationKey "AB", UserName "x", ValidCharacters VALID_NUMMERIC
            ' and i = 1: name char x (120), key char B (66); the first index (66*1*2+1) Mod 10 + 1
            ' = 4 gives 120 Xor 4 = 124; the second (66*1*1+1) Mod 10 + 1 = 8 gives 124 Xor 8 =
            ' 116; then (116 Xor 66) Mod 10 + 1 = 5 picks "4". The second index uses the untrimmed
            ' UserName length, so surrounding spaces still change the key.
            ChrUName = Chr(Asc(ChrUName) Xor ChrToUse)
            ' change the old asc version into text so we can use it as a key
            G = (Asc(ChrUName) Xor Asc(ChrAKey)) Mod Len(ValidCharacters) + 1
            ' add the text to the string of valid keys
            Key = Key & Mid$(ValidCharacters, CInt(G), 1)
        Next

        ' Only the three built-in four-group formats get a dash after every four characters, and
        ' only ACTIVATION_FORMAT after every five; any other format, such as the ten-& string
        ' RetrieveLicentie passes, returns the bare key without dashes.
        If InStr(1, sFormat, "-", vbBinaryCompare) <> 0 And (sFormat = DEFAULT_FORMAT Or sFormat = NUMMERIC_FORMAT Or sFormat = NUMMERICCHK_FORMAT) Then
            For Wkey = 1 To CountAmpersands(sFormat) Step 4
                CreateKey = CreateKey & (Mid$(Key, Wkey, 4) & "-")
            Next
            ' Drops the dash the loop adds after the last group, so 20 key characters become five
            ' groups of four, 24 characters long.
            CreateKey = Microsoft.VisualBasic.Left(CreateKey, Len(CreateKey) - 1)
        ElseIf InStr(1, sFormat, "-", vbBinaryCompare) <> 0 And sFormat = ACTIVATION_FORMAT Then
            For Wkey = 1 To CountAmpersands(sFormat) Step 5
                CreateKey = CreateKey & (Mid$(Key, Wkey, 5) & "-")
            Next
            CreateKey = Microsoft.VisualBasic.Left(CreateKey, Len(CreateKey) - 1)
        Else
            CreateKey = Key
        End If

    End Function
    ''' <summary>
    ''' Extract the Licence code (2 digit)
    ''' </summary>
    ''' <param name="LCode">Licence code (72 digit)</param>
    ''' <returns>Number of locations</returns>
    ''' <remarks></remarks>
    Public Function RetrieveLicentie(ByVal LCode As String) As Integer
        ' Validates a 72- or 82-character licence code in stages and returns the number carried in
        ' it, or 0 when any stage fails: a four-digit checksum spread over the code, a
        ' five-character control code that must match the CDCODE registry value, then five
        ' scattered digits at an offset chosen by the code's first remaining character.
        Dim regchk As String = ""
        Dim hstr As String
        Dim str1, str2, str3 As String
        Dim Waarde As Integer
        Dim h1 As String = ""
        Dim controlecode As String
        Dim j, k1, sum As Integer

        h1 = ""
        Waarde = 0
        hstr = LCode
        'Exit if code is to short
        RetrieveLicentie = 0
        ' Any other length returns 0; an 82-character code is checked on its first 72 characters.
        If Len(LCode) <> 72 And Len(LCode) <> 82 Then Exit Function
        str1 = ""
        str2 = Nothing
        str3 = Nothing
        If Len(LCode) > 72 Then
            str2 = Microsoft.VisualBasic.Right(LCode, 10)
            hstr = Microsoft.VisualBasic.Left(LCode, 72)
        End If
        ' Get input paramters from Licentiecode
        regchk = Mid$(hstr, 40, 1) + Mid$(hstr, 43, 1) + Mid$(hstr, 46, 1) + Mid$(hstr, 49, 1)
        ' Positions 40, 43, 46 and 49 hold the checksum digits. Deleting from the highest position
        ' down keeps the lower positions valid; deleting 40 first would shift 43 to 42. The 72
        ' characters shrink to 68.
        hstr = StringCharDelete(hstr, 49)
        hstr = StringCharDelete(hstr, 46)
        hstr = StringCharDelete(hstr, 43)
        hstr = StringCharDelete(hstr, 40)

        ' Check for chksum
        sum = 0
        ' The checksum is the sum of the character codes of the remaining 68 characters, compared
        ' with the four checksum characters read by Val as a decimal number.
        k1 = Len(hstr)
        For j = 1 To k1
            sum = sum + Asc(Mid$(hstr, j, 1))
        Next j

        If sum <> Val(regchk) Then
            Exit Function
        End If

        'Retrieve the Controle code and remove its positions
        str1 = Mid$(hstr, 5, 1) + Mid$(hstr, 10, 1) + Mid$(hstr, 15, 1) + Mid$(hstr, 20, 1) + Mid$(hstr, 25, 1)
        controlecode = str1
        ' Positions 5, 10, 15, 20 and 25 of the 68 characters form the control code; they are
        ' again deleted from the end back, leaving 63 characters for the offset and count below.
        hstr = StringCharDelete(hstr, 25)
        hstr = StringCharDelete(hstr, 20)
        hstr = StringCharDelete(hstr, 15)
        hstr = StringCharDelete(hstr, 10)
        hstr = StringCharDelete(hstr, 5)

        'Compare CDCODE from Register with the Controle code
        str3 = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "CDCODE", Nothing)

        ' A missing or empty CDCODE returns 0. Characters 1, 8, 15, 22 and 29 of CDCODE must equal
        ' the control code; CheckRegistration picks the same five positions as its shared code.
        If str3 = "" Then Exit Function
        str3 = Mid$(str3, 1, 1) + Mid$(str3, 8, 1) + Mid$(str3, 15, 1) + Mid$(str3, 22, 1) + Mid$(str3, 29, 1)
        If str3 <> str1 Then
            Exit Function       'Code incorrect -> software is invalid
        End If
        'Decode 1st 2 characters
        Waarde = Asc(Microsoft.VisualBasic.Left(hstr, 1))
        ' The first remaining character gives the offset: a digit maps to its value ("3" gives 3),
        ' an uppercase letter to its code minus 54 ("A" gives 11).
        If Waarde > 64 Then
            Waarde = Waarde - 64 + 10
        Else
            Waarde = Waarde - 48
        End If

        'Symetric key generation for activatie code
        controlecode = controlecode + StrReverse(controlecode)
        controlecode = CreateKey(controlecode, AppNaam, "&&&&&&&&&&", VALID_CHARACTERS)
        controlecode = CreateKey(controlecode, AppNaam, "&&&&&&&&&&", VALID_CHARACTERS)
        controlecode = CreateKey(controlecode, AppNaam, "&&&&&&&&&&", VALID_CHARACTERS)
        controlecode = CreateKey(controlecode, AppNaam, "&&&&&&&&&&", VALID_CHARACTERS)
        controlecode = CreateKey(controlecode, AppNaam, "&&&&&&&&&&", VALID_CHARACTERS)
        controlecode = CreateKey(controlecode, regchk, "&&&&&&&&&&", VALID_CHARACTERS)

        'Get Aantal locaties
        h1 = Mid$(hstr, Waarde + 2, 1) + Mid$(hstr, Waarde + 4, 1) + Mid$(hstr, Waarde + 6, 1) + Mid$(hstr, Waarde + 8, 1) + Mid$(hstr, Waarde + 10, 1)
        ' The count is read from every second character after the offset: with offset 3, the
        ' characters at 5, 7, 9, 11 and 13 of the 63-character string, so "00012" there gives 12.
        Return CInt(Val(h1))
    End Function

    ''' <summary>
    ''' Removes the single character at 1-based pos: "ABCDE" with pos 3 gives "ABDE". pos 1 works
    ''' because Left with length 0 returns an empty string.
    ''' </summary>
    Private Function StringCharDelete(ByVal source As String, ByVal pos As Integer) As String
        'Delete the character at "Pos" from string "SourceString"
        Dim s1 As String = ""
        s1 = Microsoft.VisualBasic.Left(source, pos - 1)
        s1 = s1 + Microsoft.VisualBasic.Mid(source, pos + 1)
        Return s1
    End Function

    ''' <summary>
    ''' Function CheckIfServiceIsRunning
    ''' Check if a windows service is running or stopped
    ''' </summary>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function CheckIfServiceIsRunning(ByVal serviceName As String) As Boolean
        ' Returns True only for the Running state; Stopped, any pending or paused state and a
        ' service that does not exist all end with the function's default False, the last because
        ' reading Status throws and the exception is caught.
        Dim sc As New ServiceProcess.ServiceController(serviceName)

        Try
            If sc.Status = ServiceProcess.ServiceControllerStatus.Stopped _
                Then Return False
            If sc.Status = ServiceProcess.ServiceControllerStatus.Running _
                Then Return True
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Save Clients grid to disc
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SaveClients()

        ' Writes Clients.Dat in the data folder with VB sequential Write: the row count, then
        ' every cell row by row in column order, Booleans for checkbox columns and strings for the
        ' rest. LoadClients reads the cells back in the same order, so adding, removing or
        ' reordering grid columns changes the file layout. Any error stops the writing silently,
        ' and FileClose runs after the Try either way.
        Dim FileNum As Integer = 0
        Dim i As Integer
        Dim j As Integer
        Dim Type As System.Type
        Dim Celldata As String = ""
        Dim Boolvalue As Boolean
        Try
            'Save the Data
            FileNum = FreeFile()
            FileOpen(FileNum, DirTb.Text + "\Clients.Dat", OpenMode.Output)

            Write(FileNum, ClientGrid.RowCount)

            For i = 0 To ClientGrid.RowCount - 1
                For j = 0 To ClientGrid.ColumnCount - 1
                    Type = ClientGrid.Columns(j).GetType
                    If Type.Name = "DataGridViewCheckBoxColumn" Then
                        ' An empty checkbox cell converts to False through late binding.
                        Boolvalue = ClientGrid.Item(j, i).Value
                        Write(FileNum, Boolvalue)
                    Else
                        ' Empty cells are set to "" in the grid itself, not only in the file.
                        If ClientGrid.Item(j, i).Value = Nothing Then ClientGrid.Item(j, i).Value = ""
                        Celldata = ClientGrid.Item(j, i).Value
                        'Replace "" by an other character than " because in case of a string " is not saved to disk
                        Celldata = Replace(Celldata, """", Chr(129))
                        If Celldata = Nothing Then Celldata = ""
                        ' LoadClients turns Chr(129) back into a double quote, so a cell that
                        ' already held Chr(129) comes back as a quote.
                        Write(FileNum, Celldata)
                    End If
                Next
            Next

        Catch ex As Exception
        End Try
        FileClose(FileNum)

    End Sub
    ''' <summary>
    ''' Load Clients grid from disc
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadClients()
        ' Reads Clients.Dat back into a grid of exactly four rows; the row count stored first is
        ' read and dropped. Checkbox cells become False when the field contains FALSE or is empty
        ' and True otherwise, which fits the #TRUE# and #FALSE# form Write gives Booleans. A short
        ' file stops at the first failed Input, keeping the cells read so far, and the file is
        ' closed in both paths; a missing file leaves the grid as it is.
        Dim Data As String = ""
        Dim FileNum As Integer = FreeFile()
        Dim i As Integer
        Dim j As Integer
        Dim Type As System.Type

        If My.Computer.FileSystem.FileExists(DirTb.Text + "\Clients.Dat") Then
            FileOpen(FileNum, DirTb.Text + "\Clients.Dat", OpenMode.Input)

            Try
                Input(FileNum, Data)
                ClientGrid.RowCount = 4
                ' Restores data properly.
                For i = 0 To ClientGrid.RowCount - 1
                    For j = 0 To ClientGrid.ColumnCount - 1
                        Type = ClientGrid.Columns(j).GetType
                        If Type.Name = "DataGridViewCheckBoxColumn" Then
                            Input(FileNum, Data)
                            If InStr(Data, "FALSE") <> 0 Or Data = "" Then Data = "False" Else Data = "True"
                            ClientGrid.Item(j, i).Value() = CBool(Data)
                        Else
                            Input(FileNum, Data)
                            Data = Replace(Data, Chr(129), """")
                            ClientGrid.Item(j, i).Value() = Data
                        End If
                    Next
                Next
                FileClose(FileNum)
            Catch ex As Exception
                FileClose(FileNum)
            End Try
        End If

    End Sub
    'TO MERGE TWO BYTE-ARRAYS
    Public Function ArrayMerge(ByVal SourceBytes() As Byte, ByVal AddBytes() As Byte) As Byte()
        ' Returns SourceBytes with AddBytes appended, e.g. {1, 2} and {3} give {1, 2, 3}. A
        ' Nothing array counts as length 0 because reading its Length throws and is caught. When
        ' both are empty or Nothing, SourceBytes comes back unchanged, possibly Nothing. ReDim
        ' Preserve allocates a new array, so callers must use the returned value, as Backup does.
        Dim SourceLen As Integer = 0
        Dim AddLen As Integer = 0
        Dim j As Integer
        'IGNORE ERRORS - SOME OF ARRAYS MAY BE EMPTY AND NOT EXIST
        Try
            SourceLen = SourceBytes.Length
        Catch ex As Exception
        End Try
        Try
            AddLen = AddBytes.Length
        Catch ex As Exception
        End Try
        'IF ONE OF ARRAYS IS NOT DEFINED OR EMPTY RETURN THE OTHER ARRAY CONTENT
        If SourceLen + AddLen = 0 Then Return SourceBytes
        ReDim Preserve SourceBytes(SourceLen + AddLen - 1)
        j = 0
        For i As Integer = SourceLen To SourceLen + AddLen - 1
            SourceBytes(i) = AddBytes(j)
            j = j + 1
        Next
        Return SourceBytes
    End Function

    ''' <summary>
    ''' Returns the start offset of each section: 0, then the index just after each separator. For
    ''' "AA", then the 4 separator bytes, then "B", the offsets are 0 and 6. A separator counts only
    ''' if it starts before the last 4 bytes, so the separator at the very end of a backup is not
    ''' recorded. Data that itself contains this byte run is split there too.
    ''' </summary>
    Public Function SplitArray(ByRef Source() As Byte, ByRef Separator() As Byte) As Array

        Dim CurrentSeparatorElement As Integer = 0
        Dim FoundIndex As Integer = -1
        Dim i As Integer = 0
        Dim Last As Integer = 1
        Dim Boundaries(0) As Long
        Do
            ' The For restarts from the current i, so each Do pass resumes scanning at the last
            ' byte of the separator just found.
            For i = i To Source.Length - 1
                If Separator(CurrentSeparatorElement) = Source(i) Then
                    If FoundIndex = -1 And i < Source.Length - Separator.Length Then FoundIndex = i
                    CurrentSeparatorElement += 1
                    If CurrentSeparatorElement = Separator.Length Then Exit For
                Else
                    ' A byte that breaks a partial match resets both the match position and the
                    ' marked start, and the scan carries on from the next byte.
                    CurrentSeparatorElement = 0
                    FoundIndex = -1
                End If
            Next
            If FoundIndex <> -1 Then
                ReDim Preserve Boundaries(Last)
                ' i is the index of the separator's last byte, so i + 1 is where the next section
                ' starts.
                Boundaries(Last) = i + 1
                FoundIndex = -1
                Last += 1
                CurrentSeparatorElement = 0
            Else
                Exit Do
            End If
        Loop
        Return Boundaries
    End Function
    ''' <summary>
    ''' Packs the nine .Dat files of the data folder into one byte array, each followed by the
    ''' separator 255 254 255 254, and writes it as a .bck file. A missing file leaves an empty
    ''' section, so every backup holds nine sections in the fixed order that Restore reads as
    ''' sections 0 to 8. SaveDefault True writes straight into LastBackupDir with no dialog; False
    ''' asks for a name and returns False on Cancel. Write errors are shown and return False.
    ''' </summary>
    Public Function Backup(ByVal SaveDefault As Boolean, ByVal ShowMsgBox As Boolean) As Boolean
        Dim ABData2Data As Byte() = Nothing
        Dim ClientsData As Byte() = Nothing
        Dim ConfigData As Byte() = Nothing
        Dim InputsData As Byte() = Nothing
        Dim LestijdData As Byte() = Nothing
        Dim GrpData As Byte() = Nothing
        Dim LokaalData As Byte() = Nothing
        Dim UsersData As Byte() = Nothing
        Dim AudioStreamingData As Byte() = Nothing
        Dim Separator() As Byte
        Dim BackupData() As Byte = Nothing
        Dim NextNum As Integer
        'Get file contents 1 by 1 (in sequence that first menu entry in restore config is loaded)
        If My.Computer.FileSystem.FileExists(DirTb.Text + "\ABData2.Dat") Then
            ABData2Data = My.Computer.FileSystem.ReadAllBytes(DirTb.Text + "\ABData2.Dat")
        End If
        If My.Computer.FileSystem.FileExists(DirTb.Text + "\Clients.Dat") Then
            ClientsData = My.Computer.FileSystem.ReadAllBytes(DirTb.Text + "\Clients.Dat")
        End If
        If My.Computer.FileSystem.FileExists(DirTb.Text + "\Config.Dat") Then
            ConfigData = My.Computer.FileSystem.ReadAllBytes(DirTb.Text + "\Config.Dat")
        End If
        If My.Computer.FileSystem.FileExists(DirTb.Text + "\Inputs.Dat") Then
            InputsData = My.Computer.FileSystem.ReadAllBytes(DirTb.Text + "\Inputs.Dat")
        End If
        If My.Computer.FileSystem.FileExists(DirTb.Text + "\Lestijden.Dat") Then
            LestijdData = My.Computer.FileSystem.ReadAllBytes(DirTb.Text + "\Lestijden.Dat")
        End If
        If My.Computer.FileSystem.FileExists(DirTb.Text + "\GrpData.Dat") Then
            GrpData = My.Computer.FileSystem.ReadAllBytes(DirTb.Text + "\GrpData.Dat")
        End If
        If My.Computer.FileSystem.FileExists(DirTb.Text + "\Lokaal.Dat") Then
            LokaalData = My.Computer.FileSystem.ReadAllBytes(DirTb.Text + "\Lokaal.Dat")
        End If
        If My.Computer.FileSystem.FileExists(DirTb.Text + "\Users.Dat") Then
            UsersData = My.Computer.FileSystem.ReadAllBytes(DirTb.Text + "\Users.Dat")
        End If
        If My.Computer.FileSystem.FileExists(DirTb.Text + "\AudioStreaming.Dat") Then
            AudioStreamingData = My.Computer.FileSystem.ReadAllBytes(DirTb.Text + "\AudioStreaming.Dat")
        End If
        'separator between the file contents: 255.254.255.254
        Separator = New Byte(3) {255, 254, 255, 254}
        'merge file contents
        BackupData = ArrayMerge(BackupData, ABData2Data)
        ' The separator follows every section including the last, which Restore relies on when it
        ' locates the end of the final section.
        BackupData = ArrayMerge(BackupData, Separator)
        BackupData = ArrayMerge(BackupData, ClientsData)
        BackupData = ArrayMerge(BackupData, Separator)
        BackupData = ArrayMerge(BackupData, ConfigData)
        BackupData = ArrayMerge(BackupData, Separator)
        BackupData = ArrayMerge(BackupData, InputsData)
        BackupData = ArrayMerge(BackupData, Separator)
        BackupData = ArrayMerge(BackupData, LestijdData)
        BackupData = ArrayMerge(BackupData, Separator)
        BackupData = ArrayMerge(BackupData, GrpData)
        BackupData = ArrayMerge(BackupData, Separator)
        BackupData = ArrayMerge(BackupData, LokaalData)
        BackupData = ArrayMerge(BackupData, Separator)
        BackupData = ArrayMerge(BackupData, UsersData)
        BackupData = ArrayMerge(BackupData, Separator)
        BackupData = ArrayMerge(BackupData, AudioStreamingData)
        BackupData = ArrayMerge(BackupData, Separator)

        SaveFileDialog1.RestoreDirectory = True ' voorlopig RestoreDirectory is altijd true	
        SaveFileDialog1.InitialDirectory = LastBackupDir
        SaveFileDialog1.Filter = "bck files (*.bck)|*.bck|All files (*.*)|*.*"

        'save database items, default directory or file selector
        Try
            NextNum = 2
            'file name selection extended with _index(3) if required
            If My.Computer.FileSystem.FileExists(LastBackupDir + "Backup_" & Format(DateTime.Now, "ddMMyy") & ".bck") Then
                ' The default name carries the current day as ddMMyy; when that name is already
                ' taken in LastBackupDir, the first free suffix from _2 up is used, so with
                ' Backup_<ddMMyy>.bck and Backup_<ddMMyy>_2.bck present the loop stops at _3.
                Do Until Not My.Computer.FileSystem.FileExists(LastBackupDir + "Backup_" & Format(DateTime.Now, "ddMMyy") & "_" & Trim(Str(NextNum)) + ".bck")
                    NextNum = NextNum + 1
                Loop
                SaveFileDialog1.FileName = "Backup_" & Format(DateTime.Now, "ddMMyy") & "_" & Trim(Str(NextNum)) & ".bck"
                If SaveDefault = False Then
                    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Return False
                    ' WriteAllBytes with append False replaces any existing file the user picked
                    ' in the dialog.
                    My.Computer.FileSystem.WriteAllBytes(SaveFileDialog1.FileName, BackupData, False)
                    If ShowMsgBox = True Then MsgBox("Er is een backup gemaakt van de reeds aanwezige data bestanden." + Chr(13) + Chr(10) + SaveFileDialog1.FileName)
                Else
                    ' LastBackupDir is joined to the name without a separator, so it must end with
                    ' a backslash, as the value stored below does; when it is empty the name is
                    ' relative to the current directory.
                    My.Computer.FileSystem.WriteAllBytes(LastBackupDir + "Backup_" & Format(DateTime.Now, "ddMMyy") & "_" & Trim(Str(NextNum)) + ".bck", BackupData, False)
                    If ShowMsgBox = True Then MsgBox("Er is een backup gemaakt van de reeds aanwezige data bestanden." + Chr(13) + Chr(10) + LastBackupDir + "Backup_" & Format(DateTime.Now, "ddMMyy") & "_" & Trim(Str(NextNum)) + ".bck)")
                End If
            Else
                SaveFileDialog1.FileName = "Backup_" & Format(DateTime.Now, "ddMMyy") & ".bck"
                If SaveDefault = False Then
                    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Return False
                    My.Computer.FileSystem.WriteAllBytes(SaveFileDialog1.FileName, BackupData, False)
                    If ShowMsgBox = True Then MsgBox("Er is een backup gemaakt van de reeds aanwezige data bestanden." + Chr(13) + Chr(10) + SaveFileDialog1.FileName)
                Else
                    My.Computer.FileSystem.WriteAllBytes(LastBackupDir + "Backup_" & Format(DateTime.Now, "ddMMyy") & ".bck", BackupData, False)
                    If ShowMsgBox = True Then MsgBox("Er is een backup gemaakt van de reeds aanwezige data bestanden." + Chr(13) + Chr(10) + LastBackupDir + "Backup_" & Format(DateTime.Now, "ddMMyy") & ".bck)")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Backup = False
            Exit Function
        End Try

        ' store backup dir
        If InStrRev(SaveFileDialog1.FileName, "\", , CompareMethod.Binary) <> 0 And SaveDefault = False Then
            ' Only a save through the dialog updates LastBackupDir, keeping the folder part with
            ' its final backslash, and persists it to BackupDir.txt beside the executable for the
            ' next Load.
            LastBackupDir = Microsoft.VisualBasic.Left(SaveFileDialog1.FileName, InStrRev(SaveFileDialog1.FileName, "\", , CompareMethod.Binary))
            My.Computer.FileSystem.WriteAllText(Application.StartupPath & "\BackupDir.txt", LastBackupDir, False)
        End If
        Backup = True
        Exit Function
    End Function
    ''' <summary>
    ''' Lets the user pick a .bck file, splits it at the separators into the nine sections Backup
    ''' writes, asks RestoreConfig which ones to restore and overwrites the matching .Dat files in
    ''' the data folder. It returns False when the user stops in RestoreConfig or declines to
    ''' overwrite existing files, and True otherwise, also when the file dialog is cancelled. A
    ''' completed restore ends by running the OK button's save-and-install path.
    ''' </summary>
    Public Function Restore() As Boolean
        Dim ABData2Data As Byte() = Nothing
        Dim ClientsData As Byte() = Nothing
        Dim ConfigData As Byte() = Nothing
        Dim InputsData As Byte() = Nothing
        Dim LestijdData As Byte() = Nothing
        Dim GrpData As Byte() = Nothing
        Dim LokaalData As Byte() = Nothing
        Dim UsersData As Byte() = Nothing
        Dim AudioStreamingData As Byte() = Nothing
        Dim BackupData() As Byte = Nothing
        Dim Separator() As Byte
        Dim Boundaries() As Long
        Dim contents As String
        Dim dataitems As Object()
        Dim ExistFiles() As String


        'separator between the file contents: 255.254.255.254
        Separator = New Byte(3) {255, 254, 255, 254}
        'return byte array of backup file contents
        OpenFileDialog.InitialDirectory = LastBackupDir
        OpenFileDialog.Filter = "bck files (*.bck)|*.bck|All files (*.*)|*.*"
        OpenFileDialog.FileName = ""
        If OpenFileDialog.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            BackupData = My.Computer.FileSystem.ReadAllBytes(OpenFileDialog.FileName)
            'return separator index
            Boundaries = SplitArray(BackupData, Separator)
            ' SectionEnd(y) is the index of the last byte of section y: the next start minus the
            ' four separator bytes minus one. For "AA", separator, "B", separator (11 bytes) the
            ' starts are 0 and 6 and the ends 1 and 6. The code below reads sections 0 to 8, so
            ' the file must yield nine starts, as one written by Backup does.
            Dim SectionEnd(Boundaries.Length - 1) As Long
            For y As Integer = 0 To Boundaries.Length - 2
                SectionEnd(y) = Boundaries(y + 1) - (Separator.Length + 1)
            Next
            ' The final section runs to the separator that Backup writes after it.
            SectionEnd(SectionEnd.Length - 1) = (BackupData.Length - 1) - Separator.Length
            ' New Byte(n) holds n + 1 bytes. An empty section gives SectionEnd = start - 1, so New
            ' Byte(-1), a zero-length array that keeps the file from being written below.
            ABData2Data = New Byte(SectionEnd(0) - Boundaries(0)) {}
            ClientsData = New Byte(SectionEnd(1) - Boundaries(1)) {}
            ConfigData = New Byte(SectionEnd(2) - Boundaries(2)) {}
            InputsData = New Byte(SectionEnd(3) - Boundaries(3)) {}
            LestijdData = New Byte(SectionEnd(4) - Boundaries(4)) {}

            GrpData = New Byte(SectionEnd(5) - Boundaries(5)) {}
            LokaalData = New Byte(SectionEnd(6) - Boundaries(6)) {}
            UsersData = New Byte(SectionEnd(7) - Boundaries(7)) {}
            AudioStreamingData = New Byte(SectionEnd(8) - Boundaries(8)) {}

            If SectionEnd(0) > Boundaries(0) Then
                ' Copies SectionEnd minus start plus one bytes from the section start in the
                ' backup into the section's own array.
                Array.Copy(BackupData, Boundaries(0), ABData2Data, 0, (SectionEnd(0) - Boundaries(0)) + 1)
            End If
            If SectionEnd(1) > Boundaries(1) Then
                Array.Copy(BackupData, Boundaries(1), ClientsData, 0, (SectionEnd(1) - Boundaries(1)) + 1)
            End If
            If SectionEnd(2) > Boundaries(2) Then
                Array.Copy(BackupData, Boundaries(2), ConfigData, 0, (SectionEnd(2) - Boundaries(2)) + 1)
            End If
            If SectionEnd(3) > Boundaries(3) Then
                Array.Copy(BackupData, Boundaries(3), InputsData, 0, (SectionEnd(3) - Boundaries(3)) + 1)
            End If
            If SectionEnd(4) > Boundaries(4) Then
                Array.Copy(BackupData, Boundaries(4), LestijdData, 0, (SectionEnd(4) - Boundaries(4)) + 1)
            End If
            If SectionEnd(5) > Boundaries(5) Then
                Array.Copy(BackupData, Boundaries(5), GrpData, 0, (SectionEnd(5) - Boundaries(5)) + 1)
            End If
            If SectionEnd(6) > Boundaries(6) Then
                Array.Copy(BackupData, Boundaries(6), LokaalData, 0, (SectionEnd(6) - Boundaries(6)) + 1)
            End If
            If SectionEnd(7) > Boundaries(7) Then
                Array.Copy(BackupData, Boundaries(7), UsersData, 0, (SectionEnd(7) - Boundaries(7)) + 1)
            End If
            If SectionEnd(8) > Boundaries(8) Then
                Array.Copy(BackupData, Boundaries(8), AudioStreamingData, 0, (SectionEnd(8) - Boundaries(8)) + 1)
            End If
            ' ExistFiles gets one slot more than the number of .Dat files, so ExistFiles(0) stays
            ' Nothing exactly when the data folder holds none, which decides whether the overwrite
            ' question below is asked.
            ReDim ExistFiles(My.Computer.FileSystem.GetFiles(DirTb.Text, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.Dat").Count)
            Dim fileCount As Integer = 0
            For Each foundFile As String In My.Computer.FileSystem.GetFiles(DirTb.Text, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.Dat")
                ExistFiles(fileCount) = foundFile
                fileCount = fileCount + 1
            Next
            Array.Clear(RestorePattern, 0, 10)
            If ABData2Data.Length > 0 Then RestorePattern(1) = True
            If ClientsData.Length > 0 Then RestorePattern(2) = True
            If ConfigData.Length > 0 Then RestorePattern(3) = True
            If InputsData.Length > 0 Then RestorePattern(4) = True
            If LestijdData.Length > 0 Then RestorePattern(5) = True
            If GrpData.Length > 0 Then RestorePattern(6) = True
            If LokaalData.Length > 0 Then RestorePattern(7) = True
            If UsersData.Length > 0 Then RestorePattern(8) = True
            If AudioStreamingData.Length > 0 Then RestorePattern(9) = True
            ' Tag is cleared first so a value left from an earlier showing cannot be read as this
            ' dialog's answer; "NoRestore" means the user stopped.
            RestoreConfig.Tag = ""
            'toon schermen en zet Tag=visible om te laten zien wat er gerestore gaat worden
            RestoreConfig.ShowDialog() 'Wat moet er gerestored worden
            If RestoreConfig.Tag = "NoRestore" Then
                RestoreConfig.Dispose()
                Return False 'disposed
            Else
                ' Hidden rather than disposed so its check boxes can still be read below.
                RestoreConfig.Visible = False
            End If
            If ExistFiles(0) <> Nothing Then
                If MsgBox("Wilt U de huidige data bestanden overschrijven", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    RestoreConfig.Dispose()
                    Return False 'disposed
                End If
            End If
            ' The ABData2 section is decoded as text in the system default encoding and counted by
            ' commas: under 12500 fields it is written as ABData.Dat, otherwise as ABData2.Dat; in
            ' the first case an existing ABData2.Dat is deleted.
            contents = System.Text.Encoding.Default.GetString(ABData2Data)
            dataitems = Split(contents, ",", , CompareMethod.Binary)
            If dataitems.Length < 12500 Then
                If My.Computer.FileSystem.FileExists(DirTb.Text + "\ABData2.Dat") Then
                    My.Computer.FileSystem.DeleteFile(DirTb.Text + "\ABData2.Dat")
                End If
                If (ABData2Data.Length > 0 And RestoreConfig.LokalenCheck.Checked = True) Then My.Computer.FileSystem.WriteAllBytes(DirTb.Text + "\ABData.Dat", ABData2Data, False)
            Else
                If (ABData2Data.Length > 0 And RestoreConfig.LokalenCheck.Checked = True) Then My.Computer.FileSystem.WriteAllBytes(DirTb.Text + "\ABData2.Dat", ABData2Data, False)
            End If
            ' Every other section is written only when it is non-empty and its box is ticked,
            ' replacing the current file.
            If (ClientsData.Length > 0 And RestoreConfig.ClientsCheck.Checked = True) Then My.Computer.FileSystem.WriteAllBytes(DirTb.Text + "\Clients.Dat", ClientsData, False)
            If (ConfigData.Length > 0 And RestoreConfig.ConfigCheck.Checked = True) Then My.Computer.FileSystem.WriteAllBytes(DirTb.Text + "\Config.Dat", ConfigData, False)
            If (InputsData.Length > 0 And RestoreConfig.InputsCheck.Checked = True) Then My.Computer.FileSystem.WriteAllBytes(DirTb.Text + "\Inputs.Dat", InputsData, False)
            If (LestijdData.Length > 0 And RestoreConfig.LestijdenCheck.Checked = True) Then My.Computer.FileSystem.WriteAllBytes(DirTb.Text + "\Lestijden.Dat", LestijdData, False)
            If (GrpData.Length > 0 And RestoreConfig.CallGrpCheck.Checked = True) Then My.Computer.FileSystem.WriteAllBytes(DirTb.Text + "\GrpData.Dat", GrpData, False)
            If (LokaalData.Length > 0 And RestoreConfig.LocalCheck.Checked = True) Then My.Computer.FileSystem.WriteAllBytes(DirTb.Text + "\Lokaal.Dat", LokaalData, False)
            If (UsersData.Length > 0 And RestoreConfig.UsersCheck.Checked = True) Then My.Computer.FileSystem.WriteAllBytes(DirTb.Text + "\Users.Dat", UsersData, False)
            If (AudioStreamingData.Length > 0 And RestoreConfig.AudioStreamingCheck.Checked = True) Then My.Computer.FileSystem.WriteAllBytes(DirTb.Text + "\AudioStreaming.Dat", AudioStreamingData, False)
            ' OK saves the client grid, so it must hold the restored clients first.
            If (ClientsData.Length > 0 And RestoreConfig.ClientsCheck.Checked = True) Then LoadClients()
            ' OK's handler validates the grid, writes the registry and ini settings, saves the
            ' grid, installs the service and closes the form; a validation message there stops it
            ' before any of that.
            OKButton_Click(Nothing, Nothing)
        End If
        Return True
    End Function
    ''' <summary>
    ''' Counts &amp; characters anywhere in Format and ignores all others such as dashes, so
    ''' DEFAULT_FORMAT gives 20.
    ''' </summary>
    Private Function CountAmpersands(ByVal Format As String) As Integer
        Dim i As Integer
        CountAmpersands = 0
        For i = 1 To Len(Format)
            If Mid(Format, i, 1) = "&" Then CountAmpersands = CountAmpersands + 1
        Next i
    End Function
    ''' <summary>
    ''' Function to validate the key entered by the user.
    ''' </summary>
    ''' <param name="ApplicationKey"></param>
    ''' <param name="UserName">When used in this program assign the SystemID</param>
    ''' <param name="Key">The key to test</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsGoodKey(ByVal ApplicationKey As String, _
                                ByVal UserName As String, _
                                ByVal Key As String, _
                                Optional ByVal sFormat As String = DEFAULT_FORMAT, _
                                Optional ByVal ValidCharacters As String = VALID_CHARACTERS) As Boolean

        ' Recomputes the key and compares after trimming and lower-casing the typed key and
        ' lower-casing the computed one, so letter case does not matter but dashes must sit in the
        ' same places. Any exception from CreateKey, such as error 1001 for an empty name, reaches
        ' the caller.
        If LCase(Trim$(Key)) = LCase$(CreateKey(ApplicationKey, UserName, sFormat, ValidCharacters)) Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Function IsIpValid
    ''' Checks if a key is valid IPAdress
    ''' </summary>
    ''' <param name="ipAddress"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsIpValid(ByVal ipAddress As String)
        Dim ipPattern = "^\d{1,3}\.\d{1,3}\.\d{1,3}\.\d{1,3}$"
        Dim pattern As Regex = New Regex(ipPattern)
        If pattern.IsMatch(ipAddress) Then
            Dim ips() As String = ipAddress.Split(".")
            If Convert.ToInt32(ips(0)) = 0 Then Return False
            If Convert.ToInt32(ips(3)) = 0 Then Return False
            Dim i As Integer = 0
            For i = 0 To 3
                ' ips(i) is text compared with a number, so it is converted and compared
                ' numerically: "256" fails, "099" passes.
                If ips(i) > 255 Then Return False
            Next
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Function IsPortValid
    ''' Checks if the port is numeric and between 0 and 65536
    ''' </summary>
    ''' <param name="Port"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsPortValid(ByVal Port As String)
        ' The port comes as text, so non-numeric text is refused here. Port 0 is accepted.
        If Not IsNumeric(Trim(Port)) Then Return False
        ' Port is text compared with numbers, so it is converted first: "65535" passes, "65536"
        ' and "-1" fail.
        If Port >= 0 And Port < 65536 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Decides activation. With a Reg.cob beside the executable that matches this processor, volume
    ''' and first character of the version string, and whose stored activation code matches the one
    ''' derived again here, the activation box is hidden and SoftwareActivated set. Otherwise it
    ''' shows CDCODE and a 44-character request code, puts the matching 29-character activation code
    ''' in LicentieCode, and when the five boxes already hold it, sets SoftwareActivated and writes
    ''' Reg.cob. An empty CDCODE does nothing.
    ''' </summary>
    Private Sub CheckRegistration()
        Dim Regtext As String = ""
        Dim Regtext2 As String = ""
        Dim RegVersion As String
        Dim filenummer As Integer
        Dim nummer As Integer
        Dim SharedCode As String = ""
        Dim ClientRegCode As String
        Dim RegCode As String = ""
        Dim RexString As String

        Regtext = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "CDCODE", Nothing)
        RegVersion = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "VERSION", Nothing)
        Regtext2 = Regtext
        If Regtext <> "" Then
            'convert regcode to shared code
            SharedCode = Mid$(Regtext, 1, 1) + Mid$(Regtext, 8, 1) + Mid$(Regtext, 15, 1) + Mid$(Regtext, 22, 1) + Mid$(Regtext, 29, 1)

            filenummer = FreeFile()
            ' Reg.cob is opened by relative name, so the current directory is set to the
            ' application folder first.
            My.Computer.FileSystem.CurrentDirectory = My.Application.Info.DirectoryPath
            If My.Computer.FileSystem.FileExists("Reg.cob") Then
                'bestand bestaat, inlezen van gegevens
                FileOpen(filenummer, "Reg.cob", OpenMode.Input)
                FileSystem.Input(filenummer, Regtext)
                FileClose(filenummer)

                'invullen van waarden
                For nummer = 1 To Len(Regtext)
                    ' Each character code c becomes 255 minus c; doing it twice restores the text,
                    ' so the writer below uses the same step. Reading inverts and then reverses,
                    ' writing reverses and then inverts.
                    Mid(Regtext, nummer, 1) = Chr(255 - Asc(Mid(Regtext, nummer, 1)))
                Next nummer

                Regtext = StrReverse(Regtext)
                'register text ontleden
                Dim SplitCpuHdd() As String
                ' Decoded text holds the version, processor ID, volume serial, then the request
                ' code followed by the activation code, separated by carriage returns. Only a file
                ' that does not split into exactly two parts has its processor and volume lines
                ' checked against this machine.
                SplitCpuHdd = Split(Regtext, Chr(13))
                If SplitCpuHdd.Length <> 2 Then
                    If SplitCpuHdd(1) <> CPUserial Then GoTo aa
                    If SplitCpuHdd(2) <> HDserial Then GoTo aa
                End If
                ' A file written under a different first character of the version string falls
                ' through to the registration prompt.
                If Microsoft.VisualBasic.Left(Regtext, 1) <> Microsoft.VisualBasic.Left(My.Application.Info.Version.ToString, 1) Then
                    Regtext = Microsoft.VisualBasic.Right(Regtext, 29)
                Else
                    ' The last 29 characters are the stored activation code.
                    RegCode = Microsoft.VisualBasic.Right(Regtext, 29)
                    ' ClientRegCode starts as two groups of four digits; below it becomes group
                    ' two, a dash, a 34-character block, a dash and group one reversed, 44
                    ' characters in all.
                    ClientRegCode = CreateKey(SharedCode, AppNaam, NUMMERICCHK_FORMAT, VALID_NUMMERIC)
                    ' A four-part file gets the block built by three chained CreateKey calls that
                    ' also use the processor and volume strings; a two-part file gets only the
                    ' first call.
                    If SplitCpuHdd.Length <> 2 Then
                        Regtext = CreateKey(Regtext2, AppNaam + Microsoft.VisualBasic.Left(My.Application.Info.Version.ToString, 1) + CPUserial + HDserial, NUMMERIC_FORMAT, VALID_NUMMERIC)
                        Regtext = CreateKey(Regtext, CPUserial, NUMMERIC_FORMAT, VALID_NUMMERIC)
                        Regtext = CreateKey(Regtext, HDserial, NUMMERIC_FORMAT, VALID_NUMMERIC)
                        ClientRegCode = Mid$(ClientRegCode, 6, 4) & "-" & Regtext & "-" & StrReverse(Mid$(ClientRegCode, 1, 4))
                    Else
                        ClientRegCode = Mid$(ClientRegCode, 6, 4) & "-" & CreateKey(Regtext2, AppNaam + Microsoft.VisualBasic.Left(My.Application.Info.Version.ToString, 1) + CPUserial + HDserial, NUMMERIC_FORMAT, VALID_NUMMERIC) & "-" & StrReverse(Mid$(ClientRegCode, 1, 4))
                    End If
                    ' The activation code is folded from the request code: first keyed on its
                    ' first four digits, then eight more times on the groups at positions 6, 11,
                    ' 16, 21, 26, 31, 36 and 41, which are each further four-digit group of the
                    ' 44-character string. Every step yields ACTIVATION_FORMAT, 29 characters.
                    RexString = CreateKey(ClientRegCode, Microsoft.VisualBasic.Left(ClientRegCode, 4), ACTIVATION_FORMAT, VALID_CHARACTERS)
                    For nummer = 6 To 44 Step 5
                        RexString = CreateKey(RexString, Mid$(ClientRegCode, nummer, 4), ACTIVATION_FORMAT, VALID_CHARACTERS)
                    Next

                    ' Only an exact, case-sensitive match hides the activation box.
                    If RegCode <> RexString Then GoTo aa ' anders
                    'gebruiker geregistreerd
                    ActivateBox.Visible = False
                    SoftwareActivated = True
                    Exit Sub
                End If
            End If
' Reached when there is no valid Reg.cob. The request code here is always built with the full
' three-call chain, and the five boxes are compared with the code derived from it, so typing the
' right code and running this again activates.
aa:         'gebruiker moet geregistreerd worden
            My.Application.DoEvents()
            CDcodeTxt.Text = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "CDCODE", Nothing)
            ClientRegCode = CreateKey(SharedCode, AppNaam, NUMMERICCHK_FORMAT, VALID_NUMMERIC)
            Regtext = CreateKey(Regtext2, AppNaam + Microsoft.VisualBasic.Left(My.Application.Info.Version.ToString, 1) + CPUserial + HDserial, NUMMERIC_FORMAT, VALID_NUMMERIC)
            Regtext = CreateKey(Regtext, CPUserial, NUMMERIC_FORMAT, VALID_NUMMERIC)
            Regtext = CreateKey(Regtext, HDserial, NUMMERIC_FORMAT, VALID_NUMMERIC)
            ClientRegCode = Mid$(ClientRegCode, 6, 4) & "-" & Regtext & "-" & StrReverse(Mid$(ClientRegCode, 1, 4))
            RequestCode.Text = ClientRegCode
            RexString = CreateKey(RequestCode.Text, Microsoft.VisualBasic.Left(RequestCode.Text, 4), ACTIVATION_FORMAT, VALID_CHARACTERS)
            For nummer = 6 To 44 Step 5
                RexString = CreateKey(RexString, Mid$(RequestCode.Text, nummer, 4), ACTIVATION_FORMAT, VALID_CHARACTERS)
            Next
            ' LicentieCode keeps the expected code so Button2 can compare the boxes with it again.
            LicentieCode = RexString
            If LicentieCode = TextBox2.Text & "-" & TextBox3.Text & "-" & TextBox4.Text & "-" & TextBox5.Text & "-" & TextBox6.Text Then
                'gebruiker geactiveerd
                SoftwareActivated = True
                My.Application.DoEvents()
                filenummer = FreeFile()
                FileOpen(filenummer, "Reg.cob", OpenMode.Output)
                ' Reg.cob is rewritten in full: version, processor ID, volume serial, request code
                ' and activation code, then reversed and inverted as above. Write stores it as a
                ' quoted string, which the Input above reads back.
                Regtext = My.Application.Info.Version.ToString & Chr(13)
                Regtext = Regtext + CPUserial & Chr(13)
                Regtext = Regtext + HDserial & Chr(13)
                Regtext = Regtext & Mid$(ClientRegCode, 6, 4) & "-" & CreateKey(Regtext2, AppNaam + Microsoft.VisualBasic.Left(My.Application.Info.Version.ToString, 1) + CPUserial + HDserial, NUMMERIC_FORMAT, VALID_NUMMERIC) & "-" & StrReverse(Mid$(ClientRegCode, 1, 4))
                Regtext = Regtext & LicentieCode
                Regtext = StrReverse(Regtext)
                For nummer = 1 To Len(Regtext)
                    Mid(Regtext, nummer, 1) = Chr(255 - Asc(Mid(Regtext, nummer, 1)))
                Next
                Write(filenummer, Regtext)
                FileClose(filenummer)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the start-up sequence once. A running server service is stopped and then removed with
    ''' the ServiceEx helper beside the executable, both through Shell, which does not wait for
    ''' them. Without a CDCODE value after the Serial dialog the program ends at once. The data
    ''' folder comes from DATADIR or defaults to the application folder and must be set before
    ''' LoadClients reads Clients.Dat from it; CheckRegistration then decides whether the activation
    ''' box stays visible.
    ''' </summary>
    Private Sub MainAutoRun_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If FirstTime Then
            Dim CDCode As String
            FirstTime = False
            If CheckIfServiceIsRunning("SHP8PlusServer") Then
                MsgBox("De service SHP8PlusServer is nog gestart" & Chr(13) & Chr(10) & "Deze service word nu gestopt!", , "Foutmelding")
                Shell("Net stop SHP8PlusServer", AppWinStyle.Hide)
            End If

            Shell(My.Application.Info.DirectoryPath & "\ServiceEx remove SHP8PlusServer", AppWinStyle.Hide)

            CDCode = ""
            Serial.ShowDialog() ' Verify if this program was install already, get serial number
            'Read the CDCODE from the register
            CDCode = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "CDCODE", Nothing)
            ' End terminates the application immediately.
            If CDCode = "" Or CDCode = Nothing Then End
            CDcodeTxt.Text = CDCode
            CDCode = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "LIC", LicentieSleutel)

            Me.Visible = True
            CDCode = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "DATADIR", Nothing)
            If CDCode = Nothing Then
                DirTb.Text = My.Application.Info.DirectoryPath
            Else
                DirTb.Text = CDCode
            End If
            LoadClients()
            CheckRegistration() 'check the registration file against the CDCODE

            ' With the activation box hidden the lower controls move up by 160 pixels and the form
            ' shrinks from 549 to 390; otherwise they sit below the box.
            If Not ActivateBox.Visible Then
                DataLocBox.Top = 84
                ServerBox.Top = 143
                ClientGroupBox.Top = 202
                DatabaseGroupBox.Top = 202
                OKButton.Top = 274
                RadioNetwerk.Top = 214
                RadioRS232.Top = 235
                Me.Height = 390
                Label5.Text = "SHP8 server installatie setup"
            End If
            If ActivateBox.Visible Then
                DataLocBox.Top = 244
                ServerBox.Top = 303
                ClientGroupBox.Top = 362
                DatabaseGroupBox.Top = 362
                OKButton.Top = 434
                RadioNetwerk.Top = 374
                RadioRS232.Top = 395
                Me.Height = 549
                Label5.Text = "SHP8 Server installatie setup"
            End If
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dispose()
    End Sub

    ''' <summary>
    ''' Activation button. CheckRegistration recomputes the expected code and, on a match with the
    ''' five boxes, sets SoftwareActivated and writes Reg.cob; the comparison is repeated here only
    ''' to pick the message and to lock the boxes.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        CheckRegistration()
        If LicentieCode = TextBox2.Text & "-" & TextBox3.Text & "-" & TextBox4.Text & "-" & TextBox5.Text & "-" & TextBox6.Text Then
            'gebruiker geactiveerd
            ActivateBox.Enabled = False
            MsgBox("De activatie is gelukt")
        Else
            MsgBox("De ingevoerde licentiecode is ongeldig." & Chr(13) & Chr(10) & "Controleer de ingevoerde code en klik op Activeren", , "Mededeling")
        End If
    End Sub

    ''' <summary>
    ''' Typed letters are upper-cased to match VALID_CHARACTERS, and Enter is marked handled so it
    ''' does not reach the box.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        e.KeyChar = UCase(e.KeyChar)
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        ' Pasting a whole 29-character code splits it: characters 7, 13, 19 and 25 start groups
        ' two to five. Shortening TextBox2 to five characters raises this event again, which moves
        ' focus to TextBox3, and focus then ends in TextBox6 once the outer call resumes.
        If Len(TextBox2.Text) = 29 Then
            TextBox3.Text = Mid(TextBox2.Text, 7, 5)
            TextBox4.Text = Mid(TextBox2.Text, 13, 5)
            TextBox5.Text = Mid(TextBox2.Text, 19, 5)
            TextBox6.Text = Mid(TextBox2.Text, 25, 5)
            TextBox2.Text = Microsoft.VisualBasic.Left(TextBox2.Text, 5)
            TextBox6.Focus()
        Else
            If Len(TextBox2.Text) = 5 Then
                TextBox3.Focus()
            End If
        End If
        TextBox2.SelectionLength = 0
        TextBox3.SelectionLength = 0
        TextBox4.SelectionLength = 0
        TextBox5.SelectionLength = 0
        TextBox6.SelectionLength = 0
    End Sub

    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        e.KeyChar = UCase(e.KeyChar)
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    Private Sub TextBox3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        ' A full group of five moves focus to the next box; TextBox4 and TextBox5 chain on the
        ' same way.
        If Len(TextBox3.Text) = 5 Then
            TextBox4.Focus()
        End If
    End Sub

    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        e.KeyChar = UCase(e.KeyChar)
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    Private Sub TextBox4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        If Len(TextBox4.Text) = 5 Then
            TextBox5.Focus()
        End If
    End Sub

    Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        e.KeyChar = UCase(e.KeyChar)
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    Private Sub TextBox5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged
        If Len(TextBox5.Text) = 5 Then
            TextBox6.Focus()
        End If
    End Sub

    Private Sub TextBox6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6.KeyPress
        e.KeyChar = UCase(e.KeyChar)
        ' Backspace always passes; any other key is dropped once the box holds five characters,
        ' and Enter is dropped too.
        If e.KeyChar = Chr(8) Then
        Else
            If e.KeyChar = Chr(13) Then e.Handled = True
            If Len(TextBox6.Text) >= 5 Then e.Handled = True
        End If
    End Sub

    Private Sub TextBox6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
        ' Text set by paste or by TextBox2's split bypasses KeyPress, so it is upper-cased here.
        TextBox6.Text = UCase(TextBox6.Text)
        TextBox6.Focus()
    End Sub
    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Dim i As Integer
        ' Saves the setup and installs the service, stopping with a message at the first problem:
        ' a grid cell or the server port painted red by the validation handlers, no activation, or
        ' no interface type chosen. Without activation, answering Yes closes the form without
        ' saving and No returns to it. The registry values written here are the ones Load and
        ' Activated read back on the next start.
        GridIPError = False : GridPortError = False
        ' Only four rows are checked, matching the fixed grid size; an empty cell passes, because
        ' Nothing and "" compare equal.
        For i = 0 To 3
            If ClientGrid("CLIPAdres", i).Value <> "" Then   'controleer het IP adres
                If ClientGrid("CLIPAdres", i).Style.BackColor = Drawing.Color.Red Then
                    GridIPError = True
                End If
            End If
            If ClientGrid("DataPort", i).Value <> "" Then   'controleer de data poort
                If ClientGrid("DataPort", i).Style.BackColor = Drawing.Color.Red Then
                    GridPortError = True
                End If
            End If
        Next
        If GridIPError Then
            MsgBox("Er is een ongeldig client IP adres ingevoerd", , "Foutmelding")
            Exit Sub
        End If
        If GridPortError Then
            MsgBox("Er is een ongeldige client poort ingevoerd", , "Foutmelding")
            Exit Sub
        End If
        If DataServerPort.BackColor = Drawing.Color.Red Then
            MsgBox("Er is een ongeldige server poort ingevoerd", , "Foutmelding")
            Exit Sub
        End If
        Dim strService As String = ""
        OKPressed = True
        If SoftwareActivated = False Then
            If MsgBox("De software is niet geactiveerd" + Chr(13) + Chr(10) + "Als u doorgaat zal de SHP8 Server niet naar behoren functioneren" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Wilt u doorgaan?", MsgBoxStyle.YesNo, "Waarschuwing") = MsgBoxResult.Yes Then Me.Close() : Exit Sub
            Exit Sub
        End If
        If Not RadioNetwerk.Checked And Not RadioRS232.Checked Then
            MsgBox("Kies het type interface" + Chr(13) + Chr(10) + "Selecteer Netwerk of RS232 interface", , "Waarschuwing")
            Exit Sub
        End If
        ClientGrid_CellValueChanged(sender, Nothing)
        ' A backup pending from NewDir is written into LastBackupDir without a dialog or message,
        ' from the .Dat files of the folder now in DirTb, before the new settings are stored.
        If MakeBackup Then Backup(True, False)
        MakeBackup = False
        Try
            My.Computer.Registry.SetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "DATADIR", DirTb.Text)
            My.Computer.Registry.SetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "SERVICESDIR", Application.StartupPath + "\SHP8PlusServer.exe")
            ' Stored as ip:port, the form Load splits on the colon.
            My.Computer.Registry.SetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "SERVERDATA", MyIPCombo.Text + ":" + DataServerPort.Text)
            If RadioNetwerk.Checked = True Then
                My.Computer.Registry.SetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "INTERFACE_TYPE", "NETWERK")
            Else
                My.Computer.Registry.SetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "INTERFACE_TYPE", "RS232")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' The ini text uses CR LF line ends and a [ServiceEx] section; it is written beside the
        ' executable before the install command is launched.
        strService = "; The section identifier below is REQUIRED" & Chr(13) & Chr(10)
        strService = strService & "[ServiceEx]" & Chr(13) & Chr(10)
        strService = strService & "ServiceExeFullPath = " & Chr(34) & My.Application.Info.DirectoryPath & "\SHP8PlusServer.exe" & Chr(34) & Chr(13) & Chr(10)
        strService = strService & "options = /?" & Chr(13) & Chr(10)
        strService = strService & "desktop = false" & Chr(13) & Chr(10)
        strService = strService & "Start=Auto" & Chr(13) & Chr(10)
        If AutoStart.Checked = False Then
            strService = strService & "StartNow=false" & Chr(13) & Chr(10)
        Else
            strService = strService & "StartNow=true" & Chr(13) & Chr(10)
        End If

        Try
            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath & "\SHP8PlusServer.ini", strService, False)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        SaveClients()

        ' Shell returns at once, so the 1.5 second pause gives the install time to create the
        ' service before sc sets its description and makes it depend on Tcpip.
        Shell(My.Application.Info.DirectoryPath & "\ServiceEx install SHP8PlusServer", AppWinStyle.Hide)
        WaitDoevents(1500)

        Try
            strService = "sc description SHP8PlusServer " & Chr(34) & "SHP8 server controleert alle SHP8 communicatie" & Chr(34)
            Shell(strService, AppWinStyle.Hide)
            strService = "sc config SHP8PlusServer depend= Tcpip"
            Shell(strService, AppWinStyle.Hide)
        Catch ex As Exception
            MsgBox(ex)
        End Try
        Me.Close()
    End Sub

    Private Sub NewDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewDir.Click
        ' Cancelling the folder dialog or picking the same folder leaves MakeBackup as it is.
        Dim OldDir As String = DirTb.Text
        Dim DatFileCount As Integer = 0
        FolderBrowserDialog1.SelectedPath = DirTb.Text
        If FolderBrowserDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            DirTb.Text = FolderBrowserDialog1.SelectedPath
            DirTb.SelectionLength = 0
        End If
        If OldDir = DirTb.Text Then Exit Sub
        For Each foundFile As String In My.Computer.FileSystem.GetFiles(DirTb.Text, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.Dat")
            DatFileCount = DatFileCount + 1
        Next
        ' A chosen folder that already holds .Dat files triggers a backup on OK.
        If DatFileCount > 0 Then MakeBackup = True

    End Sub

    Private Sub DirTb_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DirTb.KeyDown
        e.Handled = True
    End Sub

    Private Sub MainAutoRun_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ServerPath As String = (My.Application.Info.DirectoryPath)
        ' Prepares the form before it is shown: the last backup folder, four grid rows with
        ' default ports 43000 and 3030, the list of this machine's IPv4 addresses, and the server
        ' address, port and interface type saved by OK.
        If My.Computer.FileSystem.FileExists(Application.StartupPath & "\BackupDir.txt") Then
            LastBackupDir = My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\BackupDir.txt")
        End If

        ' Four rows is the fixed grid size that LoadClients and OK also assume.
        ClientGrid.RowCount = 4
        ClientGrid.Item("DataPort", 0).Value = "43000"
        ClientGrid.Item("DataPort", 1).Value = "43000"
        ClientGrid.Item("DataPort", 2).Value = "43000"
        ClientGrid.Item("DataPort", 3).Value = "43000"

        ClientGrid.Item("AudioPort", 0).Value = "3030"
        ClientGrid.Item("AudioPort", 1).Value = "3030"
        ClientGrid.Item("AudioPort", 2).Value = "3030"
        ClientGrid.Item("AudioPort", 3).Value = "3030"

        ' Up to 20 attempts one second apart: an exception from the DNS calls, or from selecting
        ' index 0 while no IPv4 address was added, waits and retries; after the last failure the
        ' combo may stay empty.
        Dim RetryCounter As Integer = 20

        While True
            Try
                Dim strHostName As String
                Dim ipEntry As IPHostEntry
                Dim MyAddress As IPAddress
                strHostName = System.Net.Dns.GetHostName()
                ' Then using host name, get the IP address list..
                ipEntry = System.Net.Dns.GetHostEntry(strHostName)
                Dim addr As IPAddress() = ipEntry.AddressList
                For Each MyAddress In addr
                    If IsIpValid(MyAddress.ToString) Then MyIPCombo.Items.Add(MyAddress.ToString)
                Next
                MyIPCombo.SelectedIndex = 0

            Catch ex As Exception
                RetryCounter = RetryCounter - 1
                WaitDoevents(1000)
                If RetryCounter > 0 Then
                    Continue While
                Else
                    Exit While
                End If

            End Try
            Exit While
        End While
        ' Row 0 gets the selected address and is marked active; a saved SERVERDATA below may
        ' change the combo afterwards but not this cell.
        ClientGrid.Item("CLIPAdres", 0).Value = MyIPCombo.Text
        ClientGrid.Item("CLActive", 0).Value = True
        ' An empty or missing SERVERDATA value gives a single element, so the length check skips
        ' it.
        Dim SplitLan() As String = Split(My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "SERVERDATA", Nothing), ":") 'server IP and port
        If SplitLan.Length > 1 Then
            If IsIpValid(SplitLan(0)) = True Then MyIPCombo.Text = SplitLan(0)
            If IsPortValid(Val(SplitLan(1))) = True Then DataServerPort.Text = SplitLan(1)
        End If
        Dim ConnectionType As String = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "INTERFACE_TYPE", Nothing)
        If ConnectionType = "NETWERK" Then RadioNetwerk.Checked = True
        If ConnectionType = "RS232" Then RadioRS232.Checked = True
        'Register the audio module ActiveX control
        Dim RegValue As String = Nothing
        My.Computer.FileSystem.CurrentDirectory = ServerPath
        Dim installProcess As Process = Nothing
        Dim startInfo As ProcessStartInfo = New ProcessStartInfo()
        ' The runas verb asks for elevation on Windows Vista and later; it takes effect only
        ' because UseShellExecute is True. Declining the prompt makes Process.Start throw, which
        ' is shown and reported in RegLabel.
        If Environment.OSVersion.Version.Major >= 6 Then ' Windows Vista or higher
            startInfo.Verb = "runas" ' Run as administrator
        End If
        startInfo.FileName = ServerPath & "\install_VCX.exe"
        startInfo.Arguments = Chr(34) & ServerPath & "\VCProX.ocx" & Chr(34) & "  " & Chr(34) & "/i:Sample Licensee / Sample Company|YOUR-VCPROX-LICENSE-KEY" & Chr(34) & "  /q"

        startInfo.WindowStyle = ProcessWindowStyle.Normal
        startInfo.UseShellExecute = True
        Try
            ' Success is reported as soon as the installer process starts; its exit is not
            ' awaited.
            installProcess = Process.Start(startInfo)
            RegValue = "Audio module : Registratie gelukt"

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            RegValue = "Audio module : Registratie niet gelukt"

        Finally
            If installProcess IsNot Nothing Then
                installProcess.Dispose()
            End If
        End Try

        WaitDoevents(500)
        RegLabel.Text = RegValue
    End Sub
    Private Sub BackupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupButton.Click
        Backup(False, True)
    End Sub

    Private Sub RestoreButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreButton.Click
        Restore()
    End Sub

    Private Sub ClientGrid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ClientGrid.CellValueChanged
        ' Paints a CLIPAdres or DataPort cell red with white text when it fails IsIpValid or
        ' IsPortValid, and white with black text when valid or empty; OK treats a red cell as an
        ' error, so these colors carry the validation result. Exceptions are swallowed.
        Try
            If ClientGrid.Columns(e.ColumnIndex).Name = "CLIPAdres" Then
                If ClientGrid.Item(e.ColumnIndex, e.RowIndex).Value <> "" Then
                    If IsIpValid(ClientGrid.Item(e.ColumnIndex, e.RowIndex).Value) Then
                        ClientGrid.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Drawing.Color.White
                        ClientGrid.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = Drawing.Color.Black
                    Else
                        ClientGrid.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Drawing.Color.Red
                        ClientGrid.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = Drawing.Color.White
                    End If
                Else
                    ClientGrid.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Drawing.Color.White
                    ClientGrid.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = Drawing.Color.Black
                End If
            End If
            If ClientGrid.Columns(e.ColumnIndex).Name = "DataPort" Then     'Controleer nu de data poort
                If ClientGrid.Item(e.ColumnIndex, e.RowIndex).Value <> "" Then
                    If IsPortValid(ClientGrid.Item(e.ColumnIndex, e.RowIndex).Value) Then
                        ClientGrid.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Drawing.Color.White
                        ClientGrid.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = Drawing.Color.Black
                    Else
                        ClientGrid.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Drawing.Color.Red
                        ClientGrid.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = Drawing.Color.White
                    End If
                Else
                    ClientGrid.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = Drawing.Color.White
                    ClientGrid.Item(e.ColumnIndex, e.RowIndex).Style.ForeColor = Drawing.Color.Black
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataServerPort_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataServerPort.Leave
        ' Checked when focus leaves the box; an empty box keeps its current colors and so does not
        ' block OK.
        If DataServerPort.Text <> "" Then
            Try
                If IsPortValid(DataServerPort.Text) Then
                    DataServerPort.BackColor = Drawing.Color.White
                    DataServerPort.ForeColor = Drawing.Color.Black
                Else
                    DataServerPort.BackColor = Drawing.Color.Red
                    DataServerPort.ForeColor = Drawing.Color.White
                    MsgBox("Er is een ongeldige server poort ingevoerd", , "Foutmelding")
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
End Class
