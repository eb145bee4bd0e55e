' Event handlers for the Config form, plus a licence check. CheckRegistration rebuilds a key from
' the registry code and the Reg.cob file and compares it with a check value stored in that file;
' the result sets LicenseActivated and DemoMode. The grid handlers commit checkbox and combo edits
' when they are clicked and attach KeyPress filters to the reused editing TextBoxes. The Max*
' lists resize, renumber or hide LokalenGrid rows and columns. Most handlers read the shared
' StartupFlag and exit while it is set, so that filling the grids from code does not trigger them.
' The buttons send commands to the two interfaces through SendToInt1 and SendToInt2.
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.IO.Ports
Imports System.ComponentModel
Imports System.Text.RegularExpressions


Partial Public Class Config
    Inherits System.Windows.Forms.Form

    ' ----------------------------------------------------------------------------
    ' ----------------------------------------------------------------------------
    ' ----------------------------------------------------------------------------
    Private Sub Config_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim i As Integer

        ' EndEdit commits a cell that is still being edited, so the values read after closing
        ' include the last change the user typed.
        LTTableGrid.EndEdit()
        RS232Grid.EndEdit()
        LestijdGrid.EndEdit()
        SoundsGrid.EndEdit()
        AudioStreamingGrid.EndEdit()
        ClientGrid.EndEdit()

        ' Group rows 1 to 15 above the MaxGrp count lose both flags. For example, MaxGrp 10 clears
        ' rows 10 to 14 (i = 11 to 15). An empty MaxGrp gives Val 0, which clears all 15 rows.
        For i = 1 To 15
            If i > Val(MaxGrp.Text) Then
                GrpDescrpGrid("GroupSelected", i - 1).Value = False
                GrpDescrpGrid("GroupRadio", i - 1).Value = False
            End If
        Next i
    End Sub
    ' ----------------------------------------------------------------------------
    Private Sub CheckRegistration()
        Dim i As Integer
        Dim RegisterBuffer As String
        Dim CheckBuffer As String = ""
        Dim Splitted() As String
        Dim ActivationKey As String
        Dim Buffer3, Buffer, Buffer2 As String

        ' Starts false and becomes true only when the rebuilt key matches the stored check value
        ' further down.
        LicenseActivated = False

        ' GetValue returns vbNullString when the value is absent, and VB treats Nothing as equal
        ' to "". A missing code therefore takes the demo branch at the end.
        RegisterBuffer = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "CDCODE", vbNullString)
        LicentieCode = RegisterBuffer
        Buffer = My.Computer.Registry.GetValue("HKEY_CLASSES_ROOT\SHP8Plus\Registration", "VERSION", vbNullString)
        Buffer3 = RegisterBuffer

        If Not RegisterBuffer = "" Then

            ' Reg.cob versleuteld en gedecodeerd 
            Buffer2 = Mid(RegisterBuffer, 1, 1)
            ' Buffer2 gathers characters 1, 8, 15, 22 and 29, every seventh character of the code.
            ' Mid returns "" past the end, so a shorter code gives a shorter Buffer2.
            Buffer2 = Buffer2 + Mid(RegisterBuffer, 8, 1)
            Buffer2 = Buffer2 + Mid(RegisterBuffer, 15, 1)
            Buffer2 = Buffer2 + Mid(RegisterBuffer, 22, 1)
            Buffer2 = Buffer2 + Mid(RegisterBuffer, 29, 1)


            ' The current directory is set to the executable's folder so that the relative name
            ' "Reg.cob" resolves there. Without the file, DemoMode is set.
            i = FreeFile()
            My.Computer.FileSystem.CurrentDirectory = My.Application.Info.DirectoryPath
            If My.Computer.FileSystem.FileExists("Reg.cob") Then
                FileOpen(i, "Reg.cob", OpenMode.Input)
                ' Input reads one field from the file into RegisterBuffer, replacing the registry
                ' code held there. That code is still kept in Buffer3.
                Input(i, RegisterBuffer)
                FileClose(i)

                ' Each character is replaced by the one whose code is 255 minus its own; for
                ' example, code 65 becomes 190. The string is then reversed. Doing both steps a
                ' second time gives back the original text.
                For i = 1 To Len(RegisterBuffer)
                    Mid(RegisterBuffer, i, 1) = Chr(255 - Asc(Mid(RegisterBuffer, i, 1)))
                Next i

                RegisterBuffer = StrReverse(RegisterBuffer)
                ' The text is expected to split into exactly two parts on a carriage return. Any
                ' other count sets DemoMode but processing continues, and the count also picks the
                ' branch below.
                Splitted = Split(RegisterBuffer, vbCr)
                If Not Splitted.Length = 2 Then DemoMode = True
                ' The first character must equal the first character of the application version;
                ' for example, version 3.x needs a leading "3". A mismatch leaves LicenseActivated
                ' false and returns at once.
                If Not Microsoft.VisualBasic.Left(RegisterBuffer, 1) = Microsoft.VisualBasic.Left(My.Application.Info.Version.ToString, 1) Then
                    RegisterBuffer = Microsoft.VisualBasic.Right(RegisterBuffer, 29)
                    DemoMode = True
                    Exit Sub
                Else
                    ' The last 29 characters are the stored check value that the rebuilt key must
                    ' equal.
                    CheckBuffer = Microsoft.VisualBasic.Right(RegisterBuffer, 29)
                End If

                ' The outer parts of the final key come from this value: characters 6 to 9 go in
                ' front and characters 1 to 4, reversed, go at the end.
                ActivationKey = CreateKey(Buffer2, AppNaam, NUMMERICCHK_FORMAT, VALID_NUMMERIC)

                ' The middle part is built in one of two ways. With a part count other than two,
                ' the registry code passes through three chained CreateKey calls: with the name,
                ' version digit and both serials, then CPUserial alone, then HDserial alone.
                ' Otherwise it passes through one call.
                If Not Splitted.Length = 2 Then
                    ' Product key bestaat: ActivationKey omzetten
                    RegisterBuffer = CreateKey(Buffer3, (AppNaam & Microsoft.VisualBasic.Left(My.Application.Info.Version.ToString, 1) & CPUserial & HDserial), NUMMERIC_FORMAT, VALID_NUMMERIC)
                    RegisterBuffer = CreateKey(RegisterBuffer, CPUserial, NUMMERIC_FORMAT, VALID_NUMMERIC)
                    RegisterBuffer = CreateKey(RegisterBuffer, HDserial, NUMMERIC_FORMAT, VALID_NUMMERIC)
                    ' For example, if ActivationKey were "ABCDEFGHIJ", the result would be
                    ' "FGHI-<middle>-DCBA".
                    ActivationKey = Mid(ActivationKey, 6, 4) & "-" & RegisterBuffer & "-" & StrReverse(Mid(ActivationKey, 1, 4))
                Else
                    ' Product key bestaat niet: registratiecode omzetten
                    ActivationKey = Mid(ActivationKey, 6, 4) & "-" & CreateKey(Buffer3, (AppNaam & Microsoft.VisualBasic.Left(My.Application.Info.Version.ToString, 1) & CPUserial & HDserial), NUMMERIC_FORMAT, VALID_NUMMERIC) & "-" & StrReverse(Mid(ActivationKey, 1, 4))
                End If

                ' The key is folded: it is first keyed with its own first four characters, then
                ' with each four-character group at positions 6, 11, … 41, stepping by 5 to skip
                ' the dashes. That makes eight more CreateKey calls. Groups past the end of the
                ' key come out shorter or empty.
                RegisterBuffer = CreateKey(ActivationKey, Microsoft.VisualBasic.Left(ActivationKey, 4), ACTIVATION_FORMAT, VALID_CHARACTERS)
                For i = 6 To 44 Step 5
                    RegisterBuffer = CreateKey(RegisterBuffer, Mid(ActivationKey, i, 4), ACTIVATION_FORMAT, VALID_CHARACTERS)
                Next i

                ' Only an exact string match activates the licence. Anything else sets DemoMode.
                If CheckBuffer = RegisterBuffer Then
                    LicenseActivated = True
                    DemoMode = False
                Else
                    DemoMode = True
                End If
            Else
                DemoMode = True
            End If
        Else
            DemoMode = True
        End If

    End Sub
    ' ----------------------------------------------------------------------------
    ' ----------------------------------------------------------------------------
    ' ----------------------------------------------------------------------------

    Private Sub LTTableGrid_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles LTTableGrid.CellMouseUp
        ' StartupFlag is saved and set so that CellValueChanged handlers fired by EndEdit exit
        ' early. It is then restored, so a flag that was already set stays set.
        Dim StartupFlagOld As Boolean

        StartupFlagOld = StartupFlag
        StartupFlag = True

        ' A click in column 1 commits the value at once instead of when the user leaves the cell.
        If e.ColumnIndex = 1 Then LTTableGrid.EndEdit()



        StartupFlag = StartupFlagOld
    End Sub
    Private Sub LTTableGrid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles LTTableGrid.CellValueChanged
        If StartupFlag Then Exit Sub
    End Sub
    ' ----------------------------------------------------------------------------
    Private Sub LTTableGrid_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles LTTableGrid.EditingControlShowing
        Dim Tb2 As TextBox

        ' Only the LTTableDiscryption column gets the width-limiting key filter.
        If LTTableGrid.Columns(LTTableGrid.CurrentCell.ColumnIndex).Name = "LTTableDiscryption" Then
            Tb2 = CType(e.Control, TextBox)

            Tb2.Font = LTTableDiscryption.DefaultCellStyle.Font
            ' The grid reuses its editing TextBox between edits. Removing the handler before
            ' adding it keeps exactly one subscription; otherwise each key press would run the
            ' filter once per earlier edit.
            RemoveHandler Tb2.KeyPress, AddressOf DescriptionTextBox_KeyPress
            AddHandler Tb2.KeyPress, AddressOf DescriptionTextBox_KeyPress
        End If
    End Sub
    ' ----------------------------------------------------------------------------
    Private Sub DescriptionTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim stringSize As System.Drawing.Size

        ' Control characters such as Backspace, Enter and Escape always pass, so text can still be
        ' deleted once the limit is reached.
        If Not Char.IsControl(e.KeyChar) Then
            Using MeasureFont As New System.Drawing.Font("Microsoft Sans Serif", 11, FontStyle.Bold)
                ' The width measured is that of the text before the key is added, drawn in 11 pt
                ' bold Microsoft Sans Serif. Once it is over 120 pixels, further printable keys
                ' are rejected, so the text can end up a little wider than 120.
                stringSize = TextRenderer.MeasureText(sender.Text, MeasureFont)
            End Using

            If stringSize.Width > 120 And Not e.KeyChar = Chr(8) Then e.Handled = True
        End If

    End Sub
    ' ----------------------------------------------------------------------------
    ' ----------------------------------------------------------------------------
    ' ----------------------------------------------------------------------------
    Private Sub MaxAB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxAB.SelectedIndexChanged
        Dim i, j, k, m As Integer

        Try
            If StartupFlag Then Exit Sub
            ' One row is added per VTR entry. Below 121 only the first VTR row (1_00_9) can be
            ' reached, and from 121 on the second one (2_00_9) can be too. For example, MaxAB 8
            ' gives 9 rows: 1_00_1 to 1_00_8 plus 1_00_9 "VTR", numbered as Config_Load does.
            If Val(MaxAB.Text) < 121 Then
                ' For example, MaxAB 130 gives 132 rows: 130 entries plus both VTR rows.
                LokalenGrid.RowCount = Val(MaxAB.Text) + 1
            Else
                LokalenGrid.RowCount = Val(MaxAB.Text) + 2
            End If
            ' i counts the rows written. Each m covers 15 × 8 = 120 entries numbered m_jj_k, and
            ' Exit Try stops the loops as soon as every row has a number.
            i = 0
            For m = 1 To 2
                For j = 0 To 14
                    For k = 1 To 8
                        If i = LokalenGrid.RowCount Then Exit Try
                        ' Format pads j to two digits, so m 1, j 3, k 5 gives "1_03_5".
                        LokalenGrid.Item("NrCol", i).Value = m.ToString + "_" + Format(Val(j), "00") + "_" + k.ToString
                        i = i + 1
                        ' After entry m_00_8, an extra row m_00_9 is written and labelled "VTR",
                        ' for both m 1 and m 2.
                        If m = 1 And j = 0 And k = 8 Then
                            LokalenGrid.Item("NrCol", i).Value = m.ToString + "_" + Format(Val(j), "00") + "_" + (k + 1).ToString
                            LokalenGrid.Item("DescriptionCol", i).Value = "VTR"
                            i = i + 1
                        End If
                        If m = 2 And j = 0 And k = 8 Then
                            LokalenGrid.Item("NrCol", i).Value = m.ToString + "_" + Format(Val(j), "00") + "_" + (k + 1).ToString
                            LokalenGrid.Item("DescriptionCol", i).Value = "VTR"
                            i = i + 1
                        End If
                    Next k
                Next j
            Next m
        Catch ex As Exception

        End Try
    End Sub
    ' ----------------------------------------------------------------------------
    Private Sub MaxGrp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxGrp.SelectedIndexChanged
        Dim i As Integer

        Try
            If StartupFlag Then Exit Sub

            ' Columns Group1 to Group15 are visible up to the MaxGrp count. If a column name is
            ' not found, the empty Catch ignores the error.
            For i = 1 To 15
                If i <= Val(MaxGrp.Text) Then
                    LokalenGrid.Columns("Group" & i.ToString).Visible = True
                Else
                    LokalenGrid.Columns("Group" & i.ToString).Visible = False
                End If
            Next i

        Catch ex As Exception

        End Try
    End Sub
    ' ----------------------------------------------------------------------------
    Private Sub MaxLT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxLT.SelectedIndexChanged

        Dim i As Integer

        If StartupFlag Then Exit Sub

        ' Same scheme for columns LT1 to LT8 against MaxLT, but without a Try, so a missing column
        ' raises an error.
        For i = 1 To 8
            If i <= Val(MaxLT.Text) Then
                LokalenGrid.Columns("LT" & i.ToString).Visible = True
            Else
                LokalenGrid.Columns("LT" & i.ToString).Visible = False
            End If
        Next i


    End Sub
    ' ----------------------------------------------------------------------------
    ' ----------------------------------------------------------------------------
    ' ----------------------------------------------------------------------------
    Private Sub RS232Grid_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles RS232Grid.CellMouseUp
        ' A click on the RS232Active checkbox is committed at once, so the value changes with a
        ' single click.
        If sender.columns(e.ColumnIndex).name = "RS232Active" Then RS232Grid.EndEdit()
    End Sub
    Private Sub RS232Grid_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles RS232Grid.EditingControlShowing
        Dim ColumnName As String
        Dim ComboBox As ComboBox

        ColumnName = RS232Grid.Columns(RS232Grid.CurrentCell.ColumnIndex).Name
        ' Only the RSPort column's combo gets the commit handler. Remove-then-add keeps a single
        ' subscription on the reused control.
        If ColumnName = "RSPort" Then
            ComboBox = CType(e.Control, ComboBox)
            If Not ComboBox Is Nothing Then
                RemoveHandler ComboBox.SelectionChangeCommitted, AddressOf Me.ComboBox_SelectionChangeCommitted
                AddHandler ComboBox.SelectionChangeCommitted, AddressOf Me.ComboBox_SelectionChangeCommitted
            End If
        End If

    End Sub
    ' ----------------------------------------------------------------------------
    Private Sub ComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs)
        Dim Cb As ComboBox

        Cb = CType(sender, ComboBox)

        ' The chosen text is written into the cell and committed straight away, rather than when
        ' the cell loses focus.
        RS232Grid.CurrentCell.Value = Cb.Text
        RS232Grid.EndEdit()
    End Sub
    ' ----------------------------------------------------------------------------
    Private Sub UserGrid_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles UserGrid.CellMouseUp
        If sender.columns(e.ColumnIndex).name = "Password" Then UserGrid.EndEdit()
    End Sub
    Private Sub UserGrid_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles UserGrid.CellFormatting
        ' Column 2 always shows ten Chr(151) characters whatever is stored, so the length of the
        ' text is not visible. Only the displayed value changes; the cell's value does not.
        If e.ColumnIndex = 2 And e.Value <> Nothing Then
            e.Value = New String(Chr(151), 10)
        End If
    End Sub
    Private Sub UserGrid_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles UserGrid.EditingControlShowing
        ' The cast assumes that every UserGrid column edits with a TextBox.
        Dim Tb2 As TextBox = CType(e.Control, TextBox)
        Dim UserInput As Windows.Forms.DataGridView

        UserInput = CType(sender, DataGridView)

        ' Typing is masked only in column 2. The PasswordChar is cleared for the other columns
        ' because the same TextBox is reused for them.
        If UserInput.CurrentCell.ColumnIndex = 2 Then
            Tb2.PasswordChar = Chr(151)
        Else
            Tb2.PasswordChar = ""
        End If

        RemoveHandler Tb2.KeyPress, AddressOf UserTextBox_KeyPress
        AddHandler Tb2.KeyPress, AddressOf UserTextBox_KeyPress
    End Sub
    Private Sub UserTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' A "^" key press is rejected in every UserGrid cell being edited.
        If e.KeyChar = "^" Then e.Handled = True
    End Sub
    ' ----------------------------------------------------------------------------
    Private Sub LokalenGrid_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles LokalenGrid.CellMouseUp
        ' A right click does not move the current cell; Selecteer/Deselecteer Kolom act on its column.
        If e.Button = MouseButtons.Right And e.RowIndex >= 0 Then LokalenGrid.CurrentCell = LokalenGrid(e.ColumnIndex, e.RowIndex)
        ' A checkbox click is committed at mouse-up, so one click toggles the value without
        ' leaving the cell.
        If TypeOf sender.columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then LokalenGrid.EndEdit()
    End Sub
    ' The only text cells users edit here are the descriptions (DescriptionCol, GrpDescr).
    Private Sub LokalenGrid_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles LokalenGrid.EditingControlShowing, GrpDescrpGrid.EditingControlShowing
        ' Remove-then-add keeps a single KeyPress subscription on the reused editing control. The
        ' same 120-pixel limit then applies here.
        Dim Tb2 As TextBox = CType(e.Control, TextBox)

        RemoveHandler Tb2.KeyPress, AddressOf DescriptionTextBox_KeyPress
        AddHandler Tb2.KeyPress, AddressOf DescriptionTextBox_KeyPress
    End Sub
    Private Sub SelecteerKolomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelecteerKolomToolStripMenuItem.Click, DeselecteerKolomToolStripMenuItem.Click
        ' The column comes from the current cell, which a right click moves in
        ' LokalenGrid_CellMouseUp before the menu opens.
        Dim Kolom As Integer = LokalenGrid.CurrentCell.ColumnIndex

        ' Hidden rows are modules that are not present (ShowABRows).
        If TypeOf LokalenGrid.Columns(Kolom) Is DataGridViewCheckBoxColumn Then
            For Each Rij As DataGridViewRow In LokalenGrid.Rows
                ' One handler serves both menu items: the Selecteer item sets True and the
                ' Deselecteer item sets False, on visible rows only.
                If Rij.Visible Then Rij.Cells(Kolom).Value = (sender Is SelecteerKolomToolStripMenuItem)
            Next
        End If
    End Sub
    Private Sub GrpDescrpGrid_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GrpDescrpGrid.CellValueChanged
        If StartupFlag Then Exit Sub
    End Sub
    ' ----------------------------------------------------------------------------
    ' ----------------------------------------------------------------------------
    ' ----------------------------------------------------------------------------
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Both requests are sent, first to interface 1 and then to interface 2.
        SendSatReq1()
        SendSatReq2()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TextBox1.Text = ""
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        TextBox2.Text = ""
    End Sub

    Private Sub ClrDataText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClrDataText.Click
        DataRecieveTxt.Text = ""
    End Sub

    Private Sub DataServerPort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DataServerPort.KeyPress
        ' A port is digits only; Backspace still deletes.
        If Not Char.IsDigit(e.KeyChar) And e.KeyChar <> Chr(8) Then e.Handled = True
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The synchronisation label is reset before a new DCF time request is sent.
        LastDCFSynch.Text = "N/A"
        SendGetDCF()
    End Sub

    Private Sub DCFActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DCFActive.CheckedChanged
        ' Toggling either time source resets its last-sync label and clears the time server text.
        LastDCFSynch.Text = "N/A"
        TimeserverTxt.Text = ""
    End Sub

    Private Sub TimeserverActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimeserverActive.CheckedChanged
        LastSync.Text = "N/A"
        TimeserverTxt.Text = ""
    End Sub

    Private Sub SyncPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SyncPicture.Click
        ' RunWorkerAsync throws if the worker is already running, so a click during a sync is
        ' ignored.
        If Not NTPBackgroundWorker.IsBusy Then NTPBackgroundWorker.RunWorkerAsync()
    End Sub

    Private Sub CalamiteitenBackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles CalamiteitenBackgroundWorker.RunWorkerCompleted
        Dim strResult() As String = Nothing
        Dim i As Integer
        Dim StartTime, EndTime As Date
        Dim Buf2 As String = Nothing
        ' The parts before the last tab are joined and the text after it is dropped; for example,
        ' "A<Tab>B<Tab>C" sends "AB". With no tab, the loop does not run and Buf2 stays Nothing.
        strResult = Split(ResetRelaysLTRS232_1(), vbTab)
        For i = 0 To strResult.Length - 2
            Buf2 += strResult(i)
        Next i

        SendToInt1(Buf2)
        ' Buf2 is cleared so that the second interface's command does not include the first one's.
        Buf2 = Nothing
        strResult = Split(ResetRelaysLTRS232_2(), vbTab)
        For i = 0 To strResult.Length - 2
            Buf2 += strResult(i)
        Next i
        SendToInt2(Buf2)
        SendToInt1(AudioIntAllOff)
        SendToInt2(AudioIntAllOff)
        ' Waits about 1000 ms while DoEvents keeps processing window messages, so the form stays
        ' responsive during the pause.
        StartTime = Now
        EndTime = StartTime.AddMilliseconds(1000)
        Do While EndTime > Now
            Application.DoEvents()
        Loop
        ' Clears the cancel flag and the client call and reports not busy, so a new calamity can
        ' start.
        CalamiteitenCancel = False
        ClientCall = -1
        SendBusy(False, "", "")
        ' When ResetMusic is checked, music is switched back on by resending each saved command
        ' that is not empty. Otherwise MusicOn is cleared.
        If ResetMusic.Checked Then
            If Not MusicOnBuf1 = "" Then SendToInt1(MusicOnBuf1)
            If Not MusicOnBuf2 = "" Then SendToInt2(MusicOnBuf2)
        Else
            MusicOn = False
        End If
    End Sub

    ' ----------------------------------------------------------------------------
    ' ----------------------------------------------------------------------------
    ' ----------------------------------------------------------------------------
    Private Sub Int1InputsGrid_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Int1InputsGrid.CellValueChanged
        If StartupFlag Then Exit Sub
        ' A contact-type change rebuilds the NO/NC masks first and then re-reads interface 1's
        ' inputs, so the new masks apply to the values read.
        If Int1InputsGrid.Columns(e.ColumnIndex).Name = "Int1ContactType" Then SetNO_NC_Masks() : SendGetInputs1()
        If Int1InputsGrid.Columns(e.ColumnIndex).Name = "Int1InputActive" Then
            ' Switching off an input also switches off the function it drives. Interface 1's row
            ' index plus 1 is the input number, so row 0 is input 1. All three BHV options call
            ' SetBHV.
            If Int1InputsGrid.Item("Int1InputActive", e.RowIndex).Value = False Then
                If Int1InputsGrid.Item("Int1InputFunction", e.RowIndex).Value = "Muziek" Then SetMuziek(False, e.RowIndex + 1)
                If Int1InputsGrid.Item("Int1InputFunction", e.RowIndex).Value = "Ontruiming" Then SetOntruiming(False, e.RowIndex + 1)
                If Int1InputsGrid.Item("Int1InputFunction", e.RowIndex).Value = "Stil alarm" Then SetStilAlarm(False, e.RowIndex + 1)
                If Int1InputsGrid.Item("Int1InputFunction", e.RowIndex).Value = "BHV 1" Then SetBHV(False, e.RowIndex + 1)
                If Int1InputsGrid.Item("Int1InputFunction", e.RowIndex).Value = "BHV 2" Then SetBHV(False, e.RowIndex + 1)
                If Int1InputsGrid.Item("Int1InputFunction", e.RowIndex).Value = "BHV 3" Then SetBHV(False, e.RowIndex + 1)
            End If
        End If
    End Sub
    ' ----------------------------------------------------------------------------
    Private Sub Int2InputsGrid_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Int2InputsGrid.CellValueChanged
        If StartupFlag Then Exit Sub
        ' Same as for interface 1, but input numbers are the row index plus 9, so row 0 is input
        ' 9.
        If Int2InputsGrid.Columns(e.ColumnIndex).Name = "Int2ContactType" Then SetNO_NC_Masks() : SendGetInputs2()
        If Int2InputsGrid.Columns(e.ColumnIndex).Name = "Int2InputActive" Then

            If Int2InputsGrid.Item("Int2InputActive", e.RowIndex).Value = False Then
                If Int2InputsGrid.Item("Int2InputFunction", e.RowIndex).Value = "Muziek" Then SetMuziek(False, e.RowIndex + 9)
                If Int2InputsGrid.Item("Int2InputFunction", e.RowIndex).Value = "Ontruiming" Then SetOntruiming(False, e.RowIndex + 9)
                If Int2InputsGrid.Item("Int2InputFunction", e.RowIndex).Value = "Stil alarm" Then SetStilAlarm(False, e.RowIndex + 9)
                If Int2InputsGrid.Item("Int2InputFunction", e.RowIndex).Value = "BHV 1" Then SetBHV(False, e.RowIndex + 9)
                If Int2InputsGrid.Item("Int2InputFunction", e.RowIndex).Value = "BHV 2" Then SetBHV(False, e.RowIndex + 9)
                If Int2InputsGrid.Item("Int2InputFunction", e.RowIndex).Value = "BHV 3" Then SetBHV(False, e.RowIndex + 9)

            End If
        End If
    End Sub
    ' ----------------------------------------------------------------------------
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        SendGetInputs1()
        SendGetInputs2()
    End Sub
    ' ----------------------------------------------------------------------------

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Try
            ' Turns on the busy LEDs of both interfaces, then makes LED 1 on interface 1 blink.
            SendToInt1("BUSYLEDSON")
            SendToInt2("BUSYLEDSON")
            SendToInt1("BLINKLED1")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer
        Dim ChkSum As Byte
        Try
            ChkSum = 0
            ComBuffer = "I0500030C0001"
            ' The checksum XORs the hex byte pairs after the leading "I": 05, 00, 03, 0C, 00, 01,
            ' which gives 0B. A value below 16 gets a leading "0", so the frame sent is
            ' "I0500030C00010BO".
            For i = 2 To ComBuffer.Length Step 2
                ChkSum = ChkSum Xor (Val("&H" + Mid(ComBuffer, i, 2)))
            Next

            If ChkSum < 16 Then ComBuffer += "0"
            ComBuffer = ComBuffer + Hex(ChkSum) + "O"
            SendToInt1(ComBuffer)

            ' Each frame sent is added to the top of TextBox2, so the newest frame appears first.
            TextBox2.Text = ComBuffer + vbCrLf + TextBox2.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Try
            SendToInt1("BUSYLEDSON")
            SendToInt2("BUSYLEDSON")
            SendToInt1("BLINKLED2")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer
        Dim ChkSum As Byte
        Try
            ChkSum = 0
            ComBuffer = "I0500030C0002"
            ' Same checksum as Button7 with last byte 02: 0A XOR 02 gives 08, so the frame is
            ' "I0500030C000208O".
            For i = 2 To ComBuffer.Length Step 2
                ChkSum = ChkSum Xor (Val("&H" + Mid(ComBuffer, i, 2)))
            Next

            If ChkSum < 16 Then ComBuffer += "0"
            ComBuffer = ComBuffer + Hex(ChkSum) + "O"
            SendToInt1(ComBuffer)

            TextBox2.Text = ComBuffer + vbCrLf + TextBox2.Text
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Try
            ' The serial frame has its checksum precomputed: 05 XOR 03 XOR 0C gives 0A. Over the
            ' network, a plain text command is sent instead.
            If SerieleRadio.Checked Then SendToInt1("I0500030C00000AO")
            If NetwerkRadio.Checked Then SendToInt1("BUSYLEDSOFF")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Try
            ' Precomputed checksum 0A XOR 03 gives 09. The network path sends the text command for
            ' LEDs on.
            If SerieleRadio.Checked Then SendToInt1("I0500030C000309O")
            If NetwerkRadio.Checked Then SendToInt1("BUSYLEDSON")
        Catch ex As Exception
        End Try
    End Sub

    ' ----------------------------------------------------------------------------
    ' ----------------------------------------------------------------------------
    ' ----------------------------------------------------------------------------

    Private Sub SoundsGrid_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles SoundsGrid.EditingControlShowing
        ' The handler is attached only when the editor is a ComboBox, and removed first so that
        ' the reused control holds a single subscription.
        If TypeOf e.Control Is ComboBox Then
            Dim ComboBox As ComboBox = CType(e.Control, ComboBox)
            RemoveHandler ComboBox.SelectedIndexChanged, AddressOf SoundsComboBox_SelectedIndexChanged
            AddHandler ComboBox.SelectedIndexChanged, AddressOf SoundsComboBox_SelectedIndexChanged
        End If
    End Sub


End Class
