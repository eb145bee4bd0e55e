' Configuration form helpers: hex command frames with an XOR checksum, a weekly timetable of times
' per group, filtering of the rooms grid, a sound card list, holiday table columns and a
' WAV-to-MP3 conversion. The timetable for all eight groups lives in LTGrp, indexed (group, day,
' row). The LestijdGrid shows one group at a time, chosen by whichever LRGrp radio button is
' checked, so that radio must be set before any save or load. Single-time edits flow through
' LTTijdZetten, then LTDagSluiten, then SaveLTGridToArray, so the array is updated after every
' change. Ticking a slave checkbox re-runs ShowABRows, which rebuilds the parallel lists
' VisibleRows and VisibleRowIndex.
Imports NAudio.Wave
Imports System.Management

Partial Public Class Config
    Inherits System.Windows.Forms.Form

    Public Function CalcChecksum(Adres As Integer, DataByte As String)

        Dim CheckSumString As String
        Dim CheckSum As Integer = 0

        ' Hex gives no leading zero, so PadLeft turns address 10 into "0A"; values above 255 keep
        ' all their digits because PadLeft never shortens.
        CheckSumString = Hex(Adres)
        CheckSumString = CheckSumString.PadLeft(2, "0")                     'Fill result with Zeros if to small

        ' Only the low byte of the number in the string is kept: "-1" gives "FF" and "300" gives
        ' "2C" (300 - 256 = 44).
        Dim DB As String = Hex((CLng(DataByte) And &HFFL))                  'Make value unsigned
        DB = DB.PadLeft(2, "0")                                             'Fill result with Zeros if to small

        CheckSum = 0

        CheckSumString = "I05" + CheckSumString + "030B00" + DB


        ' Mid is 1-based, so starting at 2 skips the leading "I" and XORs every following
        ' two-character hex pair. Example: Adres 1 and DataByte "3" give "I0501030B0003";
        ' 05^01^03^0B^00^03 = 0F, so the result is "I0501030B00030FO".
        For a As Integer = 2 To CheckSumString.Length - 1 Step 2
            CheckSum = CheckSum Xor Val("&H" + Mid(CheckSumString, a, 2))
        Next

        CheckSumString = CheckSumString & Hex(CheckSum).PadLeft(2, "0") & "O"

        Return CheckSumString

    End Function

    Public Function SetRelais(Adres As Integer, Databyte As Integer) As String

        Dim CheckSumString As String
        Dim CheckSum As Integer = 0
        Dim DB As String
        Dim NAC As String = Nothing

        CheckSumString = Hex(Adres)
        CheckSumString = CheckSumString.PadLeft(2, "0")                     'Fill result with Zeros if to small

        ' Values 256 to 511 set NAC to "01", and only their low byte goes into DB. Negative values
        ' give "00" plus their low byte.
        If Databyte > 255 Then
            NAC = "01"
        Else
            NAC = "00"
        End If

        DB = Hex((Databyte And &HFF))                                       'Make value unsigned
        DB = DB.PadLeft(2, "0")                                             'Fill result with Zeros if to small

        CheckSum = 0

        CheckSumString = "I06" + CheckSumString + "030A00" + DB + NAC

        ' This is the same XOR over the hex pairs after "I". Example: Adres 2 and Databyte 300
        ' give "I0602030A002C01"; 06^02^03^0A^00^2C^01 = 20, so the result is
        ' "I0602030A002C0120O".
        For a As Integer = 2 To CheckSumString.Length - 1 Step 2
            CheckSum = CheckSum Xor Val("&H" + Mid(CheckSumString, a, 2))
        Next

        CheckSumString = CheckSumString & Hex(CheckSum).PadLeft(2, "0") & "O"

        Return CheckSumString

    End Function

    Public Sub SaveLTGridToArray()

        Dim Groep As Integer = 0

        ' The last checked radio wins. If none is checked, the data goes to group slot 0.
        If LRGrp1.Checked Then Groep = 1
        If LRGrp2.Checked Then Groep = 2
        If LRGrp3.Checked Then Groep = 3
        If LRGrp4.Checked Then Groep = 4
        If LRGrp5.Checked Then Groep = 5
        If LRGrp6.Checked Then Groep = 6
        If LRGrp7.Checked Then Groep = 7
        If LRGrp8.Checked Then Groep = 8

        ' Day 0 at row index 101 holds the row count, so times share the row dimension with this
        ' counter.
        LTGrp(Groep, 0, 101) = LestijdGrid.RowCount

        For I As Integer = 0 To LestijdGrid.RowCount - 1
            ' Columns 0 to 6 are the seven days. The day is the second array index and the row the
            ' third.
            For X As Integer = 0 To 6
                LTGrp(Groep, X, I) = LestijdGrid.Item(X, I).Value
            Next
        Next

    End Sub

    Public Sub LoadArrayToLTGrid()

        Dim Groep As Integer = 0

        If LRGrp1.Checked Then Groep = 1
        If LRGrp2.Checked Then Groep = 2
        If LRGrp3.Checked Then Groep = 3
        If LRGrp4.Checked Then Groep = 4
        If LRGrp5.Checked Then Groep = 5
        If LRGrp6.Checked Then Groep = 6
        If LRGrp7.Checked Then Groep = 7
        If LRGrp8.Checked Then Groep = 8


        ' Val of an empty or missing count is 0. The count is forced to 1, and written back to the
        ' array, so the grid always shows at least one row.
        If Val(LTGrp(Groep, 0, 101)) = 0 Then LTGrp(Groep, 0, 101) = 1

        LestijdGrid.RowCount = LTGrp(Groep, 0, 101)

        For I As Integer = 0 To LestijdGrid.RowCount - 1
            For X As Integer = 0 To 6
                LestijdGrid.Item(X, I).Value = LTGrp(Groep, X, I)
            Next
        Next

    End Sub

    ' The group is switched by a click or arrow key, not by the designer's Checked. Every edit
    ' below saves the grid at once, so switching only loads.
    Private Sub LRGrp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LRGrp1.Click, LRGrp2.Click, LRGrp3.Click, LRGrp4.Click, LRGrp5.Click, LRGrp6.Click, LRGrp7.Click, LRGrp8.Click
        LoadArrayToLTGrid()
    End Sub

    ' One time copied by Kopieren or Knippen; whole days go to LTDagClipbord.
    Private LTClipbord As String

    Private Sub LTKopieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTKopieren.Click
        ' An empty cell leaves LTClipbord as Nothing, which VB compares equal to "", so a later
        ' paste does nothing.
        LTClipbord = LestijdGrid.CurrentCell.Value
    End Sub

    Private Sub LTKnippen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTKnippen.Click
        LTKopieren_Click(sender, e)
        LestijdGrid.CurrentCell.Value = Nothing
        ' Clearing can leave a gap in the day. LTDagSluiten closes it and saves the grid.
        LTDagSluiten(LestijdGrid.CurrentCell.ColumnIndex)
    End Sub

    Private Sub LTPlakken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTPlakken.Click
        If LTClipbord <> "" Then LTTijdZetten(LTClipbord)
    End Sub

    Private Sub LTWijzigen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LTWijzigen.Click
        Dim Dag As Integer = LestijdGrid.CurrentCell.ColumnIndex
        Dim Rij As Integer = LestijdGrid.CurrentCell.RowIndex
        Dim Tijd As Object = LestijdGrid(Dag, Rij).Value
        Dim Stap As Integer = 0

        ' An empty cell starts at the time above it plus the Interval (minutes) under Wijzigen.
        If Tijd & "" = "" And Rij > 0 Then Tijd = LestijdGrid(Dag, Rij - 1).Value : Stap = Val(LTIntervalCombo.Text)
        If IsDate(Tijd) Then Tijdpakker.Value = Today.Add(CDate(Tijd).TimeOfDay).AddMinutes(Stap)
        ' The picker is one cell in size and is laid over the cell it edits.
        Tijdpakker.Location = LestijdGrid.Location + New Size(LestijdGrid.GetCellDisplayRectangle(Dag, Rij, False).Location)
        Tijdpakker.Visible = True
        Tijdpakker.Focus()
    End Sub

    Private Sub Tijdpakker_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Tijdpakker.KeyPress
        ' Enter writes the time as "HH:mm", the form SecondTimer compares with; Escape drops it.
        If e.KeyChar = Chr(13) Then LTTijdZetten(Format(Tijdpakker.Value, "HH:mm"))
        ' The time is written before the picker is hidden and focus returns, while CurrentCell is
        ' still the edited cell. e.Handled stops further handling of the key.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(27) Then
            EscFlag = (e.KeyChar = Chr(27))
            Tijdpakker.Visible = False
            LestijdGrid.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub LestijdGrid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles LestijdGrid.KeyPress
        ' The grid is read-only: Enter or a digit opens the time picker on the current cell.
        If e.KeyChar = Chr(13) Or Char.IsDigit(e.KeyChar) Then LTWijzigen_Click(sender, e)
    End Sub

    Private Sub DagKopieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DagKopieren.Click
        ' The buffer is sized to the grid's current row count. Only the column of the current cell
        ' is copied.
        ReDim LTDagClipbord(LestijdGrid.RowCount - 1)
        For I As Integer = 0 To LestijdGrid.RowCount - 1
            LTDagClipbord(I) = LestijdGrid(LestijdGrid.CurrentCell.ColumnIndex, I).Value
        Next
    End Sub

    Private Sub DagKnippen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DagKnippen.Click
        DagKopieren_Click(sender, e)
        For I As Integer = 0 To LestijdGrid.RowCount - 1
            ' The whole column becomes empty, so there is no gap to close and the grid is saved
            ' directly.
            LestijdGrid(LestijdGrid.CurrentCell.ColumnIndex, I).Value = Nothing
        Next
        SaveLTGridToArray()
    End Sub

    Private Sub DagPlakken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DagPlakken.Click
        ' The grid grows to the copied day; cells below it are emptied.
        If LestijdGrid.RowCount < LTDagClipbord.Length Then LestijdGrid.RowCount = LTDagClipbord.Length
        For I As Integer = 0 To LestijdGrid.RowCount - 1
            If I < LTDagClipbord.Length Then LestijdGrid(LestijdGrid.CurrentCell.ColumnIndex, I).Value = LTDagClipbord(I) Else LestijdGrid(LestijdGrid.CurrentCell.ColumnIndex, I).Value = Nothing
        Next
        SaveLTGridToArray()
    End Sub

    ' The week of the group on screen goes to the group in the item's name: GroupCopy5 to 5.
    Private Sub GroupCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupCopy1.Click, GroupCopy2.Click, GroupCopy3.Click, GroupCopy4.Click, GroupCopy5.Click, GroupCopy6.Click, GroupCopy7.Click, GroupCopy8.Click
        ' The source number comes from the name of the checked radio button in LestijdTab, from
        ' character 6 on, so "LRGrp3" gives 3. The call requires one checked radio button there.
        Dim Van As Integer = Val(Mid(LestijdTab.Controls.OfType(Of RadioButton).First(Function(r) r.Checked).Name, 6))
        Dim Naar As Integer = Val(Mid(sender.Name, 10))

        ' Only the array is copied, including the row-count slot. The grid keeps showing the
        ' source group, and copying a group onto itself changes nothing.
        For Dag As Integer = 0 To UBound(LTGrp, 2)
            For Rij As Integer = 0 To UBound(LTGrp, 3)
                LTGrp(Naar, Dag, Rij) = LTGrp(Van, Dag, Rij)
            Next
        Next
    End Sub

    Private Sub LTTijdZetten(ByVal Tijd As String)
        Dim Dag As Integer = LestijdGrid.CurrentCell.ColumnIndex
        Dim Rij As Integer = LestijdGrid.CurrentCell.RowIndex

        ' The empty last row for new entries keeps no value, so it becomes a real row first.
        If Rij = LestijdGrid.NewRowIndex Then LestijdGrid.Rows.Add()
        LestijdGrid(Dag, Rij).Value = Tijd
        ' After the new time is written, the day is compacted and saved as a whole.
        LTDagSluiten(Dag)
    End Sub

    Private Sub LTDagSluiten(ByVal Dag As Integer)
        Dim Vrij As Integer = 0

        ' SecondTimer stops at a day's first empty time, so the times below a gap move up.
        For Rij As Integer = 0 To LestijdGrid.RowCount - 1
            ' Vrij is the next free row. Values keep their order. Example: "08:00", "", "09:00",
            ' "10:00" becomes "08:00", "09:00", "10:00", "".
            If LestijdGrid(Dag, Rij).Value & "" <> "" Then
                LestijdGrid(Dag, Vrij).Value = LestijdGrid(Dag, Rij).Value
                ' When a value did not move (Vrij = Rij), clearing it would wipe the value just
                ' kept.
                If Vrij < Rij Then LestijdGrid(Dag, Rij).Value = Nothing
                Vrij += 1
            End If
        Next
        SaveLTGridToArray()
    End Sub

    Private Sub CheckBoxInt_CheckedChanged(sender As Object, e As System.EventArgs) Handles CheckBoxInt2_14.CheckedChanged, CheckBoxInt2_02.CheckedChanged, CheckBoxInt2_13.CheckedChanged, CheckBoxInt2_01.CheckedChanged, CheckBoxInt2_12.CheckedChanged, CheckBoxInt2_03.CheckedChanged, CheckBoxInt2_11.CheckedChanged, CheckBoxInt2_04.CheckedChanged, CheckBoxInt2_10.CheckedChanged, CheckBoxInt2_05.CheckedChanged, CheckBoxInt2_09.CheckedChanged, CheckBoxInt2_06.CheckedChanged, CheckBoxInt2_08.CheckedChanged, CheckBoxInt2_07.CheckedChanged, CheckBoxInt1_14.CheckedChanged, CheckBoxInt1_13.CheckedChanged, CheckBoxInt1_12.CheckedChanged, CheckBoxInt1_11.CheckedChanged, CheckBoxInt1_10.CheckedChanged, CheckBoxInt1_09.CheckedChanged, CheckBoxInt1_08.CheckedChanged, CheckBoxInt1_07.CheckedChanged, CheckBoxInt1_06.CheckedChanged, CheckBoxInt1_05.CheckedChanged, CheckBoxInt1_04.CheckedChanged, CheckBoxInt1_03.CheckedChanged, CheckBoxInt1_02.CheckedChanged, CheckBoxInt1_01.CheckedChanged

        ' While StartupFlag is set, ShowABRows returns at once, so during startup this handler
        ' does nothing.
        ShowABRows()
        If Not StartupFlag Then
            SendSatReq1()
            SendSatReq2()
        End If

    End Sub

    Public Sub ShowABRows()

        If Not StartupFlag Then

            ' Both lists are rebuilt from scratch on each call. If no interface is active they
            ' stay empty.
            VisibleRows.Clear()
            VisibleRowIndex.Clear()
            Dim RowGrp As Integer = 0

            ' RowGrp encodes which of the two interfaces are active: 1 for the first only, 2 for
            ' the second only, 3 for both, 0 for none. Network mode reads AudioStreamingGrid and
            ' serial mode reads RS232Grid.
            If NetwerkRadio.Checked Then
                If AudioStreamingGrid("AudioIntActive", 0).Value = True And AudioStreamingGrid("AudioIntActive", 1).Value = False Then RowGrp = 1
                If AudioStreamingGrid("AudioIntActive", 1).Value = True And AudioStreamingGrid("AudioIntActive", 0).Value = False Then RowGrp = 2
                If AudioStreamingGrid("AudioIntActive", 0).Value = True And AudioStreamingGrid("AudioIntActive", 1).Value = True Then RowGrp = 3
            End If
            If SerieleRadio.Checked Then
                If RS232Grid("RS232Active", 0).Value = True And RS232Grid("RS232Active", 1).Value = False Then RowGrp = 1
                If RS232Grid("RS232Active", 1).Value = True And RS232Grid("RS232Active", 0).Value = False Then RowGrp = 2
                If RS232Grid("RS232Active", 0).Value = True And RS232Grid("RS232Active", 1).Value = True Then RowGrp = 3
            End If

            If RowGrp = 0 Then
                For I As Integer = 0 To LokalenGrid.RowCount - 1
                    Dim RowRef As DataGridViewBand = Me.LokalenGrid.Rows(I)
                    RowRef.Visible = False
                Next
            Else
                For I As Integer = 0 To LokalenGrid.RowCount - 1
                    Dim RowRef As DataGridViewBand = Me.LokalenGrid.Rows(I)

                    ' Wissel rijen op basis van geselecteerde mode
                    If RowGrp = 1 Then
                        ' First pass: rows whose first column starts with "1_00" or "2_00" are
                        ' shown for the active interfaces, and all other rows are hidden.
                        If Microsoft.VisualBasic.Left(LokalenGrid(0, I).Value, 4) = "1_00" Then RowRef.Visible = True Else RowRef.Visible = False
                    End If
                    If RowGrp = 2 Then
                        If Microsoft.VisualBasic.Left(LokalenGrid(0, I).Value, 4) = "2_00" Then RowRef.Visible = True Else RowRef.Visible = False
                    End If
                    If RowGrp = 3 Then
                        If Microsoft.VisualBasic.Left(LokalenGrid(0, I).Value, 4) = "1_00" Or Microsoft.VisualBasic.Left(LokalenGrid(0, I).Value, 4) = "2_00" Then RowRef.Visible = True Else RowRef.Visible = False
                    End If
                Next

                If RowGrp = 1 Or RowGrp = 3 Then
                    ' Second pass: each checked box in the interface 1 group box reveals rows
                    ' whose first four characters equal the box name's last four. Example:
                    ' CheckBoxInt1_07 reveals rows starting with "1_07".
                    For Each Ctrl In SlavesInt1GroupBox.Controls
                        If (Microsoft.VisualBasic.Left(Ctrl.Name, 11) = "CheckBoxInt") Then
                            Dim CheckBox As CheckBox = TryCast(Ctrl, CheckBox)
                            If (Not (CheckBox Is Nothing)) Then
                                If (CheckBox.Checked = True) Then

                                    For I As Integer = 0 To LokalenGrid.RowCount - 1
                                        Dim RowRef As DataGridViewBand = Me.LokalenGrid.Rows(I)

                                        If Microsoft.VisualBasic.Right(CheckBox.Name, 4) = Microsoft.VisualBasic.Left(LokalenGrid(0, I).Value, 4) Then RowRef.Visible = True

                                    Next
                                End If
                            End If
                        End If
                    Next
                End If
                If RowGrp = 2 Or RowGrp = 3 Then

                    ' This is the same reveal as above for interface 2 boxes. Example:
                    ' CheckBoxInt2_03 reveals rows starting with "2_03".
                    For Each Ctrl In SlavesInt2GroupBox.Controls
                        If (Microsoft.VisualBasic.Left(Ctrl.Name, 11) = "CheckBoxInt") Then
                            Dim CheckBox As CheckBox = TryCast(Ctrl, CheckBox)
                            If (Not (CheckBox Is Nothing)) Then
                                If (CheckBox.Checked = True) Then

                                    For I As Integer = 0 To LokalenGrid.RowCount - 1
                                        Dim RowRef As DataGridViewBand = Me.LokalenGrid.Rows(I)

                                        If Microsoft.VisualBasic.Right(CheckBox.Name, 4) = Microsoft.VisualBasic.Left(LokalenGrid(0, I).Value, 4) Then RowRef.Visible = True

                                    Next
                                End If
                            End If
                        End If
                    Next
                End If

                For I As Integer = 0 To LokalenGrid.RowCount - 1
                    Dim RowRef As DataGridViewBand = Me.LokalenGrid.Rows(I)
                    ' Visible rows whose first column ends in "9" are left out. VisibleRows and
                    ' VisibleRowIndex are filled in the same order, so equal positions refer to
                    ' the same row.
                    If (RowRef.Visible) And (Microsoft.VisualBasic.Right(LokalenGrid(0, I).Value, 1) <> "9") Then
                        VisibleRows.Add(LokalenGrid(0, I).Value)             'For use in other routines, 
                        VisibleRowIndex.Add(I)
                    End If
                Next

            End If
        End If
    End Sub

    Function CountSoundCards() As Integer
        ' This counts devices through WMI's Win32_SoundDevice class. The count can differ from the
        ' WaveOut output device count used below.
        Dim query As New Management.ManagementObjectSearcher(
        "SELECT * FROM Win32_SoundDevice")
        Dim querycollection As Management.ManagementObjectCollection = query.Get
        Return querycollection.Count
    End Function

    Public Sub GetAllSoundcards()
        Try
            ' Each call appends to both lists, so calling it twice adds every device again.
            ' SoundCardCount is set only when at least one WaveOut device exists.
            For I As Integer = 0 To WaveOut.DeviceCount - 1
                SoundCardList.Add(WaveOut.GetCapabilities(I).ProductName)
                SoundCardsCombo.Items.Add(WaveOut.GetCapabilities(I).ProductName)
                SoundCardCount = CountSoundCards()
            Next

            ' With no devices, setting index 0 throws. The empty Catch leaves the combo without a
            ' selection and ignores the error.
            SoundCardsCombo.SelectedIndex = 0

        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetupHolydayData()
        ' The DataTable rejects a second column with the same name, so this may run only once per
        ' table.
        HolydayTable.Columns.Add(New System.Data.DataColumn("Omschrijving", GetType(System.String)))
        HolydayTable.Columns.Add(New System.Data.DataColumn("Van", GetType(System.DateTime)))
        HolydayTable.Columns.Add(New System.Data.DataColumn("Tot", GetType(System.DateTime)))
    End Sub

    Private Sub ConvertWavToMP3(WavFile As String)
        'Convert to MP3 using LAME-commandline
        Dim ConvertWav As New Process
        Dim Line As String = Nothing

        ' No path is given, so Lame.exe is found by the normal process search. "--preset medium"
        ' selects a LAME quality preset, and "--nohist" turns off its histogram display.
        ConvertWav.StartInfo.FileName = "Lame.exe"
        ConvertWav.StartInfo.Arguments = " --nohist --preset medium """ & WavFile & """"
        ConvertWav.StartInfo.CreateNoWindow = True
        ConvertWav.StartInfo.UseShellExecute = False
        ConvertWav.StartInfo.RedirectStandardOutput = True
        ConvertWav.StartInfo.RedirectStandardError = True
        ConvertWav.Start()

        ' LAME writes its progress to standard error. Reading it until end of stream drains the
        ' pipe so the process cannot stall on a full buffer, and DoEvents keeps the form
        ' responsive meanwhile.
        While Not ConvertWav.StandardError.EndOfStream
            Line = Line & ConvertWav.StandardError.ReadLine & System.Environment.NewLine
            Application.DoEvents()
        End While

        ' WaitForExit ensures the process has ended before its handle is released by Dispose.
        ConvertWav.WaitForExit()
        ConvertWav.Dispose()
    End Sub

End Class
