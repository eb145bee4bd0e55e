''' <summary>
''' Checks a 25-character CD code typed into five linked text boxes and, if it is valid, builds an
''' activation response and stores the registration in the registry. CreateKey does the core work:
''' it mixes an application key and a user string into characters from an allowed alphabet and
''' groups them by a format, and Button1_Click calls it three times. Five characters taken
''' diagonally from the entered groups are expanded into a full code, and that code must match every
''' entered character. The processor ID and system volume serial, read once into fields when the
''' form is built, feed the machine-bound part of the response. The segment handlers uppercase
''' input, split pasted dash-separated codes across the boxes and move focus between them. On load
''' the form closes itself if a code is already stored.
''' </summary>
Public Class Serial

    'These constants denote what defines a valid key and its formats.

    Private Const VALID_CHARACTERS As String = "0123456789ABCDEFGHJKLMNPQRSTUVWXYZ"
    ''' <summary>
    ''' Each &amp; is one generated character: this format has 20, the numeric one 28, the
    ''' activation one 25 and the check format 8.
    ''' </summary>
    Private Const DEFAULT_FORMAT As String = "&&&&-&&&&-&&&&-&&&&-&&&&"
    Private Const VALID_NUMMERIC As String = "0123456789"
    Private Const NUMMERIC_FORMAT As String = "&&&&-&&&&-&&&&-&&&&-&&&&-&&&&-&&&&"
    Private Const ACTIVATION_FORMAT As String = "&&&&&-&&&&&-&&&&&-&&&&&-&&&&&"
    Private Const NUMMERICCHK_FORMAT As String = "&&&&-&&&&"

    ''' <summary>
    ''' Field initializers run when the form is constructed, so both WMI queries run once per
    ''' instance, before the constructor body.
    ''' </summary>
    Private CPUserial As String = GetCPUId()
    Private HDserial As String = GetHDSerial()
    Private Resultaat As String = ""
    Private AppNaam As String = "SHP8PLUS2718179"

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Reads the volume serial of the drive named by the SystemDrive environment variable through
    ''' WMI, returned as the property's string form.
    ''' </summary>
    Public Function GetHDSerial() As String

        Dim SystemDrive As String = Environment.GetEnvironmentVariable("SystemDrive")
        Dim oMe = New System.Management.ManagementObject(String.Concat("Win32_LogicalDisk.DeviceID=", Chr(34), SystemDrive, Chr(34)))
        Dim Prop = oMe.Properties("VolumeSerialNumber")
        Return Prop.Value.ToString()

    End Function

    ''' <summary>
    ''' Keeps only the ProcessorID of the first Win32_Processor instance returned and ignores the
    ''' rest; the result is an empty string if there are none.
    ''' </summary>
    Public Function GetCPUId() As String
        Dim cpuInfo As String = String.Empty
        Dim temp As String = String.Empty
        Dim mc As New System.Management.ManagementClass("Win32_Processor")
        Dim moc As System.Management.ManagementObjectCollection = mc.GetInstances()
        For Each mo As System.Management.ManagementObject In moc
            If cpuInfo = String.Empty Then
                cpuInfo = mo.Properties("ProcessorID").Value.ToString()
            End If
        Next
        Return cpuInfo
    End Function

    ' Purpose : generate a serial number based on a string and other data
    ' Inputs  : UserName = a string that makes up the user's name, could be any other string
    '         : sFormat = a string used to give structure to the key,
    '                      where each & denotes a valid character
    Public Function CreateKey(ApplicationKey As String, UserName As String, _
                    Optional sFormat As String = DEFAULT_FORMAT, _
                    Optional ValidCharacters As String = VALID_CHARACTERS) As String
        Dim iKeyChar As String, iNameChar As String
        Dim CharLoc_String As String
        Dim CharLoc_Integer As Integer
        Dim strTemp As String = ""
        Dim Result As String = ""
        Dim sName As String, i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim m As Integer

        ' The name is trimmed and lower-cased for character picking, but the second mixing step
        ' below uses the length of the untrimmed UserName, so surrounding spaces still change the
        ' key.
        sName = LCase(Trim(UserName))

        If Len(sName) = 0 Then

            Err.Raise(1001, , "Invalid Username")

            Return "ERROR"

        End If

        ' One output character per & in sFormat, so a 20-& format gives 20 characters before
        ' grouping.
        For i = 1 To CountAmpersands(sFormat)

            ' (i Mod length) + 1 starts at the second character and wraps, e.g. a 5-character name
            ' is read at 2,3,4,5,1,2,...
            iNameChar = Mid(sName, (i Mod Len(sName)) + 1, 1)

            iKeyChar = Mid(ApplicationKey, (i Mod Len(ApplicationKey)) + 1, 1)

            ' Position, application key length and the key character's code are mixed into a small
            ' value that is XORed into the name character, and a second value based on the name
            ' length is XORed in after it.
            CharLoc_Integer = ((Asc(iKeyChar) * i * Len(ApplicationKey)) + 1) Mod Len(ValidCharacters) + 1

            iNameChar = Chr(Asc(iNameChar) Xor CharLoc_Integer)

            CharLoc_Integer = ((Asc(iKeyChar) * i * Len(UserName)) + 1) Mod Len(ValidCharacters) + 1

            iNameChar = Chr(Asc(iNameChar) Xor CharLoc_Integer)

            ' The final XOR with the key character is reduced modulo the alphabet length, giving
            ' an index from 1 to 34 for the default alphabet or 1 to 10 for digits.
            CharLoc_String = (Asc(iNameChar) Xor Asc(iKeyChar)) Mod Len(ValidCharacters) + 1

            strTemp = strTemp & Mid$(ValidCharacters, CharLoc_String, 1)

        Next

        ' format key if applicable
        If InStr(1, sFormat, "-") And (sFormat = DEFAULT_FORMAT Or sFormat = NUMMERIC_FORMAT Or sFormat = NUMMERICCHK_FORMAT) Then

            ' Recognised four-group formats are rebuilt in groups of four, e.g. 20 characters
            ' become XXXX-XXXX-XXXX-XXXX-XXXX and 8 become XXXX-XXXX.
            For i = 1 To CountAmpersands(sFormat) Step 4

                Result = Result & Mid$(strTemp, i, 4) & "-"
            Next i

            ' Drops the dash added after the last group.
            Result = Microsoft.VisualBasic.Left(Result, Len(Result) - 1)

        ElseIf InStr(1, sFormat, "-") And sFormat = ACTIVATION_FORMAT Then

            For i = 1 To CountAmpersands(sFormat) Step 5

                Result = Result & Mid$(strTemp, i, 5) & "-"
            Next i

            Result = Microsoft.VisualBasic.Left(Result, Len(Result) - 1)

        Else

            ' Any other format returns the characters ungrouped, whatever its layout.
            Result = strTemp

        End If


        Return Result

    End Function

    ''' <summary>
    ''' Counts only &amp; characters; dashes and other characters in the format are ignored.
    ''' </summary>
    Private Function CountAmpersands(ByVal Format As String) As Integer
        Dim X As Integer, Sum As Integer
        Sum = 0
        For X = 1 To Len(Format)
            If Mid$(Format, X, 1) = "&" Then
                Sum = Sum + 1
            End If
        Next X
        CountAmpersands = Sum
    End Function


    Public Function IsGoodKey(ApplicationKey As String, UserName As String, Key As String, _
                Optional sFormat As String = DEFAULT_FORMAT, _
                Optional ValidCharacters As String = VALID_CHARACTERS) As Boolean

        ' Regenerates the expected key and compares it with the given key after trimming and
        ' lower-casing both, so letter case and outer spaces do not matter.
        If LCase(Trim(Key)) = LCase(CreateKey(ApplicationKey, UserName, sFormat, ValidCharacters)) Then

            Return True

        Else

            Return False

        End If

    End Function

    Private Sub Seg1CDcode_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Seg1CDcode.KeyPress

        ' Typed characters are uppercased so they match the uppercase alphabet of generated keys.
        e.KeyChar = UCase(e.KeyChar)

    End Sub

    Private Sub Seg1CDcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Seg1CDcode.TextChanged

        ' A dash at position 6 means a pasted dash-separated code: everything after it moves to
        ' the next box, whose own TextChanged splits it again, and this box keeps its first five
        ' characters.
        If InStr(Seg1CDcode.Text, "-") Then

            If InStr(1, Seg1CDcode.Text, "-") = 6 Then

                Seg2CDcode.Text = Mid(Seg1CDcode.Text, 7)
                Seg1CDcode.Text = Mid(Seg1CDcode.Text, 1, 5)

            End If
        Else

            ' A full five-character group moves focus to the next box.
            If Len(Seg1CDcode.Text) = 5 Then

                Seg2CDcode.Focus()

            End If
        End If

        ' Clears any selection in all five boxes so that a newly typed character does not replace
        ' highlighted text.
        Seg1CDcode.SelectionLength = 0
        Seg2CDcode.SelectionLength = 0
        Seg3CDcode.SelectionLength = 0
        Seg4CDcode.SelectionLength = 0
        Seg5CDcode.SelectionLength = 0

    End Sub

    Private Sub Seg2CDcode_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Seg2CDcode.KeyPress

        e.KeyChar = UCase(e.KeyChar)

        ' Backspace in an empty box moves focus back to the previous group.
        If Len(Seg2CDcode.Text) = 0 And e.KeyChar = Chr(8) Then

            Seg1CDcode.Focus()

        End If

    End Sub


    Private Sub Seg2CDcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Seg2CDcode.TextChanged

        If InStr(Seg2CDcode.Text, "-") Then

            If InStr(1, Seg2CDcode.Text, "-") = 6 Then

                Seg3CDcode.Text = Mid(Seg2CDcode.Text, 7)
                Seg2CDcode.Text = Mid(Seg2CDcode.Text, 1, 5)

            End If
        Else

            If Len(Seg2CDcode.Text) = 5 Then

                Seg3CDcode.Focus()

            End If
        End If

        Seg1CDcode.SelectionLength = 0
        Seg2CDcode.SelectionLength = 0
        Seg3CDcode.SelectionLength = 0
        Seg4CDcode.SelectionLength = 0
        Seg5CDcode.SelectionLength = 0

    End Sub

    Private Sub Seg3CDcode_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Seg3CDcode.KeyPress

        e.KeyChar = UCase(e.KeyChar)

        If Len(Seg3CDcode.Text) = 0 And e.KeyChar = Chr(8) Then

            Seg2CDcode.Focus()

        End If

    End Sub

    Private Sub Seg3CDcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Seg3CDcode.TextChanged

        If InStr(Seg3CDcode.Text, "-") Then

            If InStr(1, Seg3CDcode.Text, "-") = 6 Then

                Seg4CDcode.Text = Mid(Seg3CDcode.Text, 7)
                Seg3CDcode.Text = Mid(Seg3CDcode.Text, 1, 5)

            End If
        Else

            If Len(Seg3CDcode.Text) = 5 Then

                Seg4CDcode.Focus()

            End If
        End If

        Seg1CDcode.SelectionLength = 0
        Seg2CDcode.SelectionLength = 0
        Seg3CDcode.SelectionLength = 0
        Seg4CDcode.SelectionLength = 0
        Seg5CDcode.SelectionLength = 0

    End Sub

    Private Sub Seg4CDcode_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Seg4CDcode.KeyPress

        e.KeyChar = UCase(e.KeyChar)

        If Len(Seg4CDcode.Text) = 0 And e.KeyChar = Chr(8) Then

            Seg3CDcode.Focus()

        End If
    End Sub

    Private Sub Seg4CDcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Seg4CDcode.TextChanged

        If InStr(Seg4CDcode.Text, "-") Then

            If InStr(1, Seg4CDcode.Text, "-") = 6 Then

                Seg5CDcode.Text = Mid(Seg4CDcode.Text, 7)
                Seg4CDcode.Text = Mid(Seg4CDcode.Text, 1, 5)

            End If
        Else

            If Len(Seg4CDcode.Text) = 5 Then

                Seg5CDcode.Focus()

            End If
        End If

        Seg1CDcode.SelectionLength = 0
        Seg2CDcode.SelectionLength = 0
        Seg3CDcode.SelectionLength = 0
        Seg4CDcode.SelectionLength = 0
        Seg5CDcode.SelectionLength = 0

    End Sub

    Private Sub Seg5CDcode_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Seg5CDcode.KeyPress

        e.KeyChar = UCase(e.KeyChar)

        ' The last box refuses a sixth character but still allows backspace.
        If Seg5CDcode.TextLength = 5 And e.KeyChar <> Chr(8) Then

            e.Handled = True

        Else

            If Len(Seg5CDcode.Text) = 0 And e.KeyChar = Chr(8) Then

                Seg4CDcode.Focus()

            End If

            Seg1CDcode.SelectionLength = 0
            Seg2CDcode.SelectionLength = 0
            Seg3CDcode.SelectionLength = 0
            Seg4CDcode.SelectionLength = 0
            Seg5CDcode.SelectionLength = 0

        End If

    End Sub

    Private Sub Seg5CDcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Seg5CDcode.TextChanged

        ' Keeps focus here when a pasted code cascades into the last box.
        Seg5CDcode.Focus()

    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim NewCDcode As String = ""
        Dim Licentie As String = ""
        Dim Aktivatie As String = ""
        Dim ActivatieLicentie As String = ""

        ' Every box must hold exactly five characters, otherwise the code is rejected before any
        ' key is derived.
        If Len(Seg1CDcode.Text) <> 5 Then

            Resultaat = "FOUT"

        ElseIf Len(Seg2CDcode.Text) <> 5 Then

            Resultaat = "FOUT"

        ElseIf Len(Seg3CDcode.Text) <> 5 Then

            Resultaat = "FOUT"

        ElseIf Len(Seg4CDcode.Text) <> 5 Then

            Resultaat = "FOUT"

        ElseIf Len(Seg5CDcode.Text) <> 5 Then

            Resultaat = "FOUT"

        Else

            ' Takes character 1 of group 1, character 2 of group 2 and so on to character 5 of
            ' group 5, five characters in all.
            Licentie = Mid$(Seg1CDcode.Text, 1, 1)
            Licentie = Licentie + Mid$(Seg2CDcode.Text, 2, 1)
            Licentie = Licentie + Mid$(Seg3CDcode.Text, 3, 1)
            Licentie = Licentie + Mid$(Seg4CDcode.Text, 4, 1)
            Licentie = Licentie + Mid$(Seg5CDcode.Text, 5, 1)

            ' The diagonal characters seed a 24-character key XXXX-XXXX-XXXX-XXXX-XXXX, using the
            ' first character of the version string plus AppNaam as the user string.
            ActivatieLicentie = CreateKey(Licentie, Microsoft.VisualBasic.Left(My.Application.Info.Version.ToString, 1) + AppNaam, DEFAULT_FORMAT)
            Aktivatie = CreateKey(ActivatieLicentie, AppNaam, NUMMERICCHK_FORMAT, VALID_NUMMERIC)

            ' Inserts the diagonal characters back into the derived key: after these steps group n
            ' is 5 characters with its diagonal character at position n, giving five groups and
            ' four dashes, 29 characters long.
            NewCDcode = Mid$(Licentie, 1, 1) & ActivatieLicentie

            NewCDcode = Microsoft.VisualBasic.Left(NewCDcode, 7) & Mid$(Licentie, 2, 1) & Mid$(ActivatieLicentie, 7)
            NewCDcode = Microsoft.VisualBasic.Left(NewCDcode, 14) & Mid$(Licentie, 3, 1) & Mid$(ActivatieLicentie, 13)
            NewCDcode = Microsoft.VisualBasic.Left(NewCDcode, 21) & Mid$(Licentie, 4, 1) & Mid$(ActivatieLicentie, 19)
            NewCDcode = Microsoft.VisualBasic.Left(NewCDcode, 28) & Mid$(Licentie, 5, 1) & Mid$(ActivatieLicentie, 25)

            ' The code is accepted only if every rebuilt group equals the entered group, so the
            ' other 20 characters must follow from the five diagonal ones.
            If Mid$(NewCDcode, 1, 5) <> Seg1CDcode.Text Then

                Resultaat = "FOUT"

            ElseIf Mid$(NewCDcode, 7, 5) <> Seg2CDcode.Text Then

                Resultaat = "FOUT"

            ElseIf Mid$(NewCDcode, 13, 5) <> Seg3CDcode.Text Then

                Resultaat = "FOUT"

            ElseIf Mid$(NewCDcode, 19, 5) <> Seg4CDcode.Text Then

                Resultaat = "FOUT"

            ElseIf Mid$(NewCDcode, 25, 5) <> Seg5CDcode.Text Then

                Resultaat = "FOUT"

            Else

                ' Builds the response text as "OK", a line break, characters 6 to 9 of the check
                ' key, a 34-character numeric key bound to the processor and volume serial, and
                ' the reversed first four characters of the check key.
                Resultaat = "OK" & vbNewLine & Mid$(Aktivatie, 6, 4) & "-" & CreateKey(ActivatieLicentie, AppNaam + Microsoft.VisualBasic.Left(My.Application.Info.Version.ToString, 1) + CPUserial + HDserial, NUMMERIC_FORMAT, VALID_NUMMERIC) & "-" & StrReverse(Mid$(Aktivatie, 1, 4))

                Try
                    ' The stored CDCODE is the one Main_Load tests; if a write fails, the message
                    ' is shown and the form is still disposed.
                    My.Computer.Registry.SetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "CDCODE", NewCDcode)
                    My.Computer.Registry.SetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "ACTIVATED", 0)
                    My.Computer.Registry.SetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "VERSION", My.Application.Info.Version)
                    My.Computer.Registry.SetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "DATE", Format(Date.Now, "dd-MM-yyyy"))

                Catch ex As Exception

                    MsgBox(ex.Message)

                End Try

                Me.Dispose()

                Exit Sub

            End If

        End If

        ' Reached on every rejection path, because an accepted code exits above.
        MsgBox("De ingevoerde CD code is incorrect!" & vbNewLine & "Controleer de ingevoerde code en druk op OK", , "Foutieve code")

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' Closes the form without writing anything to the registry.
        Dispose()

    End Sub

    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim CDCODE As String = ""

        ' GetValue returns Nothing when the value is missing, and VB compares Nothing as equal to
        ' "", so a missing code keeps the form open.
        CDCODE = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "CDCODE", Nothing)

        If CDCODE <> "" Then

            Close()

        Else

            Label2.Text = "SHP8  Versie:" & My.Application.Info.Version.ToString

        End If

    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

End Class
