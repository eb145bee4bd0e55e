' Restores the settings form's grids, check boxes and combo boxes from sequential data files in
' DataDir, and writes LokalenGrid back in the same field layout. Each loader opens its file with
' FreeFile and the Input statement, reads fields strictly in the order they were written, turns
' Chr(129) back into a double quote, and closes the file in both the normal and the Catch path. A
' missing file leaves the controls as they are; a read error stops at that field and keeps
' whatever was already filled. The generic grid files go through LoadGridFile, while Config.Dat,
' Lestijden.Dat and AudioStreaming.Dat have hand-written field sequences. A Boolean field reads as
' False when its text contains FALSE in any letter case; LoadAudioStreaming and LoadGridFile also
' read an empty field as False, the other readers read it as True.
Partial Class Config
    Inherits System.Windows.Forms.Form

#Region "Load Config"
    Public Sub LoadConfig()
        Dim Temp As String = ""
        Dim configFile As Integer = FreeFile()

        ' The field order below is the whole file format: the LT table rows, the RS232 rows, the
        ' sound rows, two flags, the other-sound rows, both slave check box sets, then single
        ' settings. Reading one field too few or too many shifts every later value.
        If My.Computer.FileSystem.FileExists(DataDir & "Config.Dat") Then

            FileOpen(configFile, DataDir & "Config.Dat", OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            Try

                'LTTableGrid
                Input(configFile, Temp)
                ' Val returns 0 for text that is not a number, so a bad count gives an empty grid.
                ' For example, "8" gives 8 rows, each followed by an active flag and a
                ' description.
                LTTableGrid.RowCount = Val(Temp)
                For a As Integer = 0 To LTTableGrid.RowCount - 1
                    Input(configFile, Temp)
                    If InStr(UCase(Temp), "FALSE") Then
                        Temp = "False"
                    Else : Temp = "True" : End If
                    LTTableGrid("LTTableActive", a).Value = CBool(Temp)
                    Input(configFile, Temp)
                    Temp = Replace(Temp, Chr(129), """")
                    LTTableGrid("LTTableDiscryption", a).Value = Temp
                Next


                ' GroupsActive mirrors the first 8 LT rows. With fewer than 8 rows the grid lookup
                ' throws, the Catch closes the file, and the settings after this point keep their
                ' current values.
                For a As Integer = 0 To 7
                    GroupsActive(a) = CBool(LTTableGrid("LTTableActive", a).Value)
                Next

                'SerieleTable
                Input(configFile, Temp)
                RS232Grid.RowCount = Val(Temp)
                For a As Integer = 0 To RS232Grid.RowCount - 1
                    Input(configFile, Temp)
                    If InStr(UCase(Temp), "FALSE") Then
                        Temp = "False"
                    Else : Temp = "True" : End If
                    RS232Grid("RS232Active", a).Value = CBool(Temp)
                    Input(configFile, Temp)
                    Temp = Replace(Temp, Chr(129), """")
                    RS232Grid("RS232Discryption", a).Value = Temp
                    Input(configFile, Temp)

                    ' As in LoadInputs, StartupFlag is raised only around the RSPort write and
                    ' then restored to its earlier value, not simply cleared.
                    Dim StartupFlagOld As Boolean = StartupFlag
                    StartupFlag = True
                    ' A port name that is not among the RSPort items is stored as an empty string,
                    ' so a port that has vanished since the save shows as blank.
                    If (RSPort.Items.Contains(Temp)) Then
                        RS232Grid("RSPort", a).Value = Temp
                    Else
                        RS232Grid("RSPort", a).Value = ""
                    End If

                    StartupFlag = StartupFlagOld
                Next

                ' Only in serial mode are the ports reopened. Row 0 drives SerialPort1 and row 1
                ' drives SerialPort2, each in its own Try, so a failing first port does not stop
                ' the second one or the rest of the load.
                If SerieleRadio.Checked Then
                    Try
                        ' The port is closed first because a SerialPort's PortName cannot be
                        ' changed while it is open.
                        If SerialPort1.IsOpen Then SerialPort1.Close()
                        ' The port name is the first 6 characters, trimmed. For example, "COM12
                        ' (USB)" becomes "COM12 " and then "COM12".
                        SerialPort1.PortName = Trim(Strings.Left(RS232Grid("RSPort", 0).Value, 6))
                        If RS232Grid("RS232Active", 0).Value = True Then
                            SerialPort1.Open()
                            ' The reader worker is started only when it is not already running,
                            ' because RunWorkerAsync on a busy BackgroundWorker throws.
                            If Not Serial1InBackground.IsBusy Then Serial1InBackground.RunWorkerAsync()
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        If SerialPort2.IsOpen Then SerialPort2.Close()
                        SerialPort2.PortName = Trim(Strings.Left(RS232Grid("RSPort", 1).Value, 6))
                        If RS232Grid("RS232Active", 1).Value = True Then
                            SerialPort2.Open()
                            If Not Serial2InBackground.IsBusy Then Serial2InBackground.RunWorkerAsync()
                        End If
                    Catch ex As Exception
                    End Try
                End If

                'SoundsGrid
                Input(configFile, Temp)
                SoundsGrid.RowCount = Val(Temp)
                For a As Integer = 0 To SoundsGrid.RowCount - 1
                    For c As Integer = 0 To SoundsGrid.ColumnCount - 1
                        ' Columns 4 and 5 have no field in the file, so each row holds ColumnCount
                        ' - 2 fields. Column 6 is numeric and goes through CDbl, which throws on
                        ' text that is not a number.
                        If c = 4 Or c = 5 Then 'not used any more
                        Else
                            Input(configFile, Temp)
                            Temp = Replace(Temp, Chr(129), """")
                            If c = 6 Then
                                SoundsGrid(c, a).Value = CDbl(Temp)
                            Else
                                SoundsGrid(c, a).Value = Temp
                            End If
                        End If
                    Next
                Next

                'Reset muziek
                Input(configFile, Temp)
                If InStr(UCase(Temp), "FALSE") Then
                    Temp = "False"
                Else : Temp = "True" : End If
                ResetMusic.Checked = CBool(Temp)

                'Internet tijdserverActive
                Input(configFile, Temp)
                If InStr(UCase(Temp), "FALSE") Then
                    Temp = "False"
                Else : Temp = "True" : End If
                TimeserverActive.Checked = CBool(Temp)

                'OtherSoundsGrid
                Input(configFile, Temp)
                OtherSoundsGrid.RowCount = Val(Temp)
                ' Both tone combos are rebuilt from the non-empty names in column 0, so their item
                ' order follows the grid rows.
                VoortoonCombo.Items.Clear()
                CalVoortoonCombo.Items.Clear()
                For a As Integer = 0 To OtherSoundsGrid.RowCount - 1
                    For c As Integer = 0 To OtherSoundsGrid.ColumnCount - 1
                        If c = 3 Or c = 4 Then 'not used anymore
                        Else
                            Input(configFile, Temp)
                            Temp = Replace(Temp, Chr(129), """")
                            If c = 5 Then
                                OtherSoundsGrid(c, a).Value = CDbl(Temp)
                            Else
                                OtherSoundsGrid(c, a).Value = Temp
                                If c = 0 And Temp <> vbNullString Then
                                    VoortoonCombo.Items.Add(Temp)
                                    CalVoortoonCombo.Items.Add(Temp)
                                End If
                            End If
                        End If
                    Next
                Next
                ' These indexes need at least 2 and 3 named rows; with fewer the assignment throws
                ' and the rest of the file is skipped. The saved choices read further down then
                ' replace these defaults through Text.
                VoortoonCombo.SelectedIndex = 1
                CalVoortoonCombo.SelectedIndex = 2

                ' For each number 1 to 14, one field is read per control in the group box named
                ' CheckBoxInt… whose last two characters match that number. This ties the file
                ' order to the number, not to the order of the Controls collection. A number with
                ' no such control consumes no field.
                For a As Integer = 1 To 14
                    For Each c In SlavesInt1GroupBox.Controls
                        If Strings.Left(c.Name, 11) = "CheckBoxInt" Then
                            Dim Check = TryCast(c, CheckBox)
                            If Strings.Right(c.name, 2) = Format(a, "00") Then
                                Input(configFile, Temp)
                                If InStr(UCase(Temp), "FALSE") Then
                                    Temp = "False"
                                Else : Temp = "True" : End If
                                Check.Checked = CBool(Temp)
                            End If
                        End If
                    Next
                Next

                ' The same numbering scheme as the first group box, read directly after it.
                For a As Integer = 1 To 14
                    For Each c In SlavesInt2GroupBox.Controls
                        If Strings.Left(c.Name, 11) = "CheckBoxInt" Then
                            Dim Check = TryCast(c, CheckBox)
                            If Strings.Right(c.name, 2) = Format(a, "00") Then
                                Input(configFile, Temp)
                                If InStr(UCase(Temp), "FALSE") Then
                                    Temp = "False"
                                Else
                                    Temp = "True"
                                End If
                                Check.Checked = CBool(Temp)
                            End If
                        End If
                    Next
                Next

                'DCF
                Input(configFile, Temp)
                If InStr(UCase(Temp), "FALSE") Then
                    Temp = "False"
                Else : Temp = "True" : End If
                DCFActive.Checked = CBool(Temp)

                'VoorToon1Active
                Input(configFile, Temp)
                If InStr(UCase(Temp), "FALSE") Then
                    Temp = "False"
                Else : Temp = "True" : End If
                VoorToonActive.Checked = CBool(Temp)

                'VoorToon1
                Input(configFile, Temp)
                VoortoonCombo.Text = Temp

                'CalVoorToon1Active
                Input(configFile, Temp)
                If InStr(UCase(Temp), "FALSE") Then
                    Temp = "False"
                Else : Temp = "True" : End If
                CalVoorToonCheck.Checked = CBool(Temp)

                'CalVoorToon1
                Input(configFile, Temp)
                CalVoortoonCombo.Text = Temp

                'MaxGroups
                Input(configFile, Temp)
                MaxGrp.Text = Temp

                'MaxLT
                Input(configFile, Temp)
                MaxLT.Text = Temp

                'SoundCards
                Input(configFile, Temp)
                SoundCardsCombo.Text = Temp
                ' An empty saved sound card falls back to the first list entry; that line throws
                ' if the combo has no items.
                If Temp = "" Then
                    SoundCardsCombo.SelectedIndex = 0
                Else
                    SoundCardsCombo.Text = Temp
                End If

                FileClose(configFile)

            Catch ex As Exception
                FileClose(configFile)
            End Try

        End If

    End Sub
#End Region

#Region "Load Slavelists"
    Public Sub LoadLestijden()
        Dim Temp As String = ""
        Dim configFile As Integer = FreeFile()

        Try
            If My.Computer.FileSystem.FileExists(DataDir & "Lestijden.Dat") Then

                FileOpen(configFile, DataDir & "Lestijden.Dat", OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

                Try

                    ' There are 9 × 8 × 102 = 7344 fields in a fixed nesting order: Groep,
                    ' then Dag, then Rij. The file must be written in the same order.
                    For Groep As Integer = 0 To 8     'LestijdNr
                        For Dag As Integer = 0 To 7
                            For Rij As Integer = 0 To 101
                                Input(configFile, Temp)
                                Temp = Replace(Temp, Chr(129), """")
                                LTGrp(Groep, Dag, Rij) = Trim(Temp)
                            Next
                        Next
                    Next
                    'LT Names

                    Input(configFile, Temp)
                    Temp = Replace(Temp, Chr(129), """")
                    LTDescr1.Text = Temp
                    Input(configFile, Temp)
                    Temp = Replace(Temp, Chr(129), """")
                    LTDescr2.Text = Temp
                    Input(configFile, Temp)
                    Temp = Replace(Temp, Chr(129), """")
                    LTDescr3.Text = Temp
                    Input(configFile, Temp)
                    Temp = Replace(Temp, Chr(129), """")
                    LTDescr4.Text = Temp
                    Input(configFile, Temp)
                    Temp = Replace(Temp, Chr(129), """")
                    LTDescr5.Text = Temp
                    Input(configFile, Temp)
                    Temp = Replace(Temp, Chr(129), """")
                    LTDescr6.Text = Temp
                    Input(configFile, Temp)
                    Temp = Replace(Temp, Chr(129), """")
                    LTDescr7.Text = Temp
                    Input(configFile, Temp)
                    Temp = Replace(Temp, Chr(129), """")
                    LTDescr8.Text = Temp

                    'Holydays
                    HolydayTable.Clear()
                    ' The holiday count is followed by three fields per row: description, from and
                    ' to. A count of 0 or a count that is not a number adds no rows, and the table
                    ' is cleared first so a reload does not duplicate rows.
                    Input(configFile, Temp)
                    For rowNr As Integer = 0 To Val(Temp) - 1
                        Dim NewRow As DataRow
                        NewRow = HolydayTable.NewRow()
                        Input(configFile, Temp)
                        Temp = Replace(Temp, Chr(129), """")
                        NewRow.Item("Omschrijving") = Temp
                        Input(configFile, Temp)
                        Temp = Replace(Temp, Chr(129), """")
                        NewRow.Item("Van") = Temp
                        Input(configFile, Temp)
                        Temp = Replace(Temp, Chr(129), """")
                        NewRow.Item("Tot") = Temp
                        HolydayTable.Rows.Add(NewRow)
                    Next

                    'GridView
                    YearCalender.YearDateGrid.DataSource = HolydayTable

                    ' A trash can image column is appended after the bound columns. The sizing
                    ' below addresses the first three columns by position, giving the description
                    ' the remaining width and both dates 85 pixels.
                    Dim imgColumn As New DataGridViewImageColumn()
                    imgColumn.Image = My.Resources.Trashcan
                    imgColumn.HeaderText = ""
                    imgColumn.Name = "StatPic"
                    imgColumn.ReadOnly = True
                    imgColumn.Resizable = DataGridViewTriState.False
                    imgColumn.Width = 25
                    imgColumn.ImageLayout = DataGridViewImageCellLayout.NotSet
                    YearCalender.YearDateGrid.Columns.Add(imgColumn)

                    YearCalender.YearDateGrid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    YearCalender.YearDateGrid.Columns(1).Width = 85
                    YearCalender.YearDateGrid.Columns(2).Width = 85

                    YearCalender.TestBlocked()
                    FileClose(configFile)

                Catch ex As Exception
                    FileClose(configFile)
                End Try

                ' This runs after the file is closed, even when reading stopped early, so the grid
                ' shows whatever LTGrp holds at that point.
                LoadArrayToLTGrid()

            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

    Public Sub LoadAudioStreaming()
        Dim Temp As String = ""
        Dim configFile As Integer = FreeFile()

        If My.Computer.FileSystem.FileExists(DataDir & "AudioStreaming.Dat") Then

            FileOpen(configFile, DataDir & "AudioStreaming.Dat", OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            Try

                ' The first field is read and discarded; the grid always gets 2 rows regardless of
                ' its value.
                Input(configFile, Temp)
                AudioStreamingGrid.RowCount = 2

                For c As Integer = 0 To AudioStreamingGrid.RowCount - 1
                    For c1 As Integer = 0 To AudioStreamingGrid.ColumnCount - 1
                        Dim type As Type = AudioStreamingGrid.Columns(c1).GetType()
                        ' Columns are told apart by the name of their type: check box columns
                        ' become Booleans, and every other column is taken as text with Chr(129)
                        ' turned back into a quote.
                        If type.Name = "DataGridViewCheckBoxColumn" Then
                            Input(configFile, Temp)
                            If InStr(UCase(Temp), "FALSE") Or Temp = "" Then
                                Temp = "False"
                            Else : Temp = "True" : End If
                            AudioStreamingGrid(c1, c).Value = CBool(Temp)
                        Else
                            Input(configFile, Temp)
                            Temp = Replace(Temp, Chr(129), """")
                            AudioStreamingGrid(c1, c).Value = Temp
                        End If
                    Next
                Next
                FileClose(configFile)

            Catch ex As Exception
                FileClose(configFile)
            End Try

        End If

    End Sub

    Public Sub LoadClients()
        LoadGridFile("Clients.Dat", True, ClientGrid)
    End Sub

    Public Sub LoadABGrid()
        ' Only this file resizes its grid from the stored count, which matches SaveABGrid writing
        ' LokalenGrid.RowCount as its first field.
        LoadGridFile("ABData2.Dat", False, LokalenGrid)
    End Sub

    Public Sub LoadGroups()
        LoadGridFile("GrpData.Dat", True, GrpDescrpGrid)
    End Sub

    Public Sub LoadUsers()
        LoadGridFile("Users.Dat", True, UserGrid)
    End Sub

    ''' <summary>
    ''' Loads both input grids and builds the NO/NC masks from their contact types.
    ''' </summary>
    Public Sub LoadInputs()
        ' As in LoadConfig, StartupFlag keeps the grids' CellValueChanged handlers from switching
        ' functions off while the rows are filled.
        Dim StartupFlagOld As Boolean = StartupFlag
        StartupFlag = True
        ' Both grids come from one file, Int1InputsGrid first and then Int2InputsGrid, each with
        ' its own leading row count.
        LoadGridFile("Inputs.Dat", True, Int1InputsGrid, Int2InputsGrid)
        ' The masks are built only after both grids are filled, because they read the ContactType
        ' column of 8 rows in each grid.
        SetNO_NC_Masks()
        StartupFlag = StartupFlagOld
        ' A reload asks the cards for their inputs again, as a contact type change in the grid does.
        If Not StartupFlag Then SendGetInputs1() : SendGetInputs2()
    End Sub

    ''' <summary>
    ''' Builds the NO/NC masks from the input grids' contact types: position n is "1" when input n
    ''' is NC (inverted), position 9 has no row and stays "0".
    ''' </summary>
    Public Sub SetNO_NC_Masks()
        ' The masks are rebuilt from empty each time. For example, NC on rows 2 and 5 of the first
        ' grid gives "00100100", which becomes "001001000" once the closing "0" is appended.
        InputsInt1_NO_NC_Mask = ""
        InputsInt2_NO_NC_Mask = ""
        For a As Integer = 0 To 7
            InputsInt1_NO_NC_Mask &= If(Int1InputsGrid("Int1ContactType", a).Value = "NC", "1", "0")
            InputsInt2_NO_NC_Mask &= If(Int2InputsGrid("Int2ContactType", a).Value = "NC", "1", "0")
        Next
        InputsInt1_NO_NC_Mask &= "0"
        InputsInt2_NO_NC_Mask &= "0"
    End Sub

    ''' <summary>
    ''' Reads a file of Write fields: for each grid its row count, then every cell row by row in
    ''' column order (the layout of StApp's SaveClients and of SaveABGrid). Check box columns hold
    ''' Booleans, image columns have no field. With KeepRows the grid keeps its row count and the
    ''' count in the file is only skipped, as in StApp's LoadClients.
    ''' </summary>
    Private Sub LoadGridFile(ByVal FileName As String, ByVal KeepRows As Boolean, ByVal ParamArray Grids() As DataGridView)
        Dim Temp As String = ""
        Dim configFile As Integer = FreeFile()

        If My.Computer.FileSystem.FileExists(DataDir & FileName) Then

            FileOpen(configFile, DataDir & FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            Try

                For Each Grid As DataGridView In Grids
                    Input(configFile, Temp)
                    ' The count field is always consumed so the cell fields that follow stay
                    ' aligned, even when KeepRows ignores it.
                    If Not KeepRows Then Grid.RowCount = Val(Temp)
                    For a As Integer = 0 To Grid.RowCount - 1
                        For c As Integer = 0 To Grid.ColumnCount - 1
                            ' Image columns are skipped without reading, so the file holds one
                            ' field per non-image cell.
                            If TypeOf Grid.Columns(c) Is DataGridViewImageColumn Then Continue For
                            Input(configFile, Temp)
                            Temp = Replace(Temp, Chr(129), """")
                            If TypeOf Grid.Columns(c) Is DataGridViewCheckBoxColumn Then
                                ' Any text containing FALSE, or an empty field, gives False. For
                                ' example, "#FALSE#" gives False and "#TRUE#" gives True.
                                Grid(c, a).Value = Not (InStr(UCase(Temp), "FALSE") > 0 Or Temp = "")
                            ElseIf TypeOf Grid.Columns(c) IsNot DataGridViewComboBoxColumn OrElse CType(Grid.Columns(c), DataGridViewComboBoxColumn).Items.Contains(Temp) Then
                                ' A combo box cell only shows a value of its column's Items, so an
                                ' unknown one leaves the cell as it was.
                                Grid(c, a).Value = Temp
                            End If
                        Next
                    Next
                Next
                FileClose(configFile)

            Catch ex As Exception
                FileClose(configFile)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Writes LokalenGrid to ABData2.Dat in the layout LoadABGrid reads. Both callers pass False;
    ''' the files show no other use of the flag.
    ''' </summary>
    Public Sub SaveABGrid(ByVal Unused As Boolean)
        Dim FileNum As Integer = FreeFile()
        Dim Celldata As String
        Try
            ' OpenMode.Output replaces any existing file, so a failure partway leaves a shorter
            ' file that the loader reads only up to its end.
            FileOpen(FileNum, DataDir & "ABData2.Dat", OpenMode.Output)
            Write(FileNum, LokalenGrid.RowCount)
            For i As Integer = 0 To LokalenGrid.RowCount - 1
                For j As Integer = 0 To LokalenGrid.ColumnCount - 1
                    If TypeOf LokalenGrid.Columns(j) Is DataGridViewCheckBoxColumn Then
                        ' Check box cells are written as Booleans, which LoadGridFile reads back
                        ' through its FALSE test.
                        Write(FileNum, CBool(LokalenGrid(j, i).Value))
                    Else
                        'Replace " by an other character because in case of a string " is not saved to disk
                        Celldata = Replace(LokalenGrid(j, i).Value & "", """", Chr(129))
                        ' Appending "" turns a Nothing cell value into an empty string before it
                        ' is written.
                        Write(FileNum, Celldata & "")
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
        ' The file is closed outside the Try, so it is released whether or not writing failed.
        FileClose(FileNum)
    End Sub

End Class
