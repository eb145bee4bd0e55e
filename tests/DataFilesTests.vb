Imports System.Reflection
Imports SHP8_Plus_Server

''' <summary>
''' The server's .Dat loaders, SaveABGrid and the year calendar's holiday test. The data folder is
''' DataDir, which Config_Load takes from the registry (DATADIR); the tests set it to a new folder.
''' </summary>
Public Class DataFilesTests

    Private Shared Function Server() As Config
        ' Loaders and WriteDat join DataDir and a file name directly, so the fresh temp folder
        ' needs the trailing backslash; StartupFlag is left True here, and only the room-count
        ' test turns it off around its combo change.
        Variables.DataDir = Dialogs.TempDir() & "\"
        Variables.StartupFlag = True
        Return New Config
    End Function

    ''' <summary>Writes one .Dat file field by field, as the client program and StApp do.</summary>
    Private Shared Sub WriteDat(ByVal Name As String, ByVal Fields As List(Of Object))
        ' FreeFile hands out the next unused VB file number. Write then puts the fields on one
        ' line, comma-separated, with strings in quotes and booleans as #TRUE#/#FALSE#, which is
        ' the layout the loaders read back.
        Dim f As Integer = FreeFile()
        FileOpen(f, Variables.DataDir & Name, OpenMode.Output)
        Write(f, Fields.ToArray())
        ' The file is closed before any loader opens it, so the full content is on disk.
        FileClose(f)
    End Sub

    <Fact>
    Public Sub ServerLoadsTheClientsThatStAppSaves()
        Dim s As Config = Server()
        Dim st As New StApp.MainAutoRun
        ' StApp's folder box holds the folder without the trailing backslash that DataDir carries.
        st.DirTb.Text = Variables.DataDir.TrimEnd("\"c)
        st.ClientGrid.RowCount = 4
        ' Only row 2 is filled, so row 1 shows how an untouched row comes back (CLActive False).
        st.ClientGrid.Item("CLActive", 2).Value = True
        st.ClientGrid.Item("CLDescription", 2).Value = "Conciërge ""A"""
        st.ClientGrid.Item("DataPort", 2).Value = "43000"
        st.SaveClients()
        s.ClientGrid.RowCount = 4
        s.LoadClients()
        Assert.True(s.ClientGrid("CLActive", 2).Value)
        Assert.False(s.ClientGrid("CLActive", 1).Value)
        Assert.Equal("Conciërge ""A""", s.ClientGrid("CLDescription", 2).Value)
        ' StApp's port column is DataPort while the server's is CLDataPort; the value still lands
        ' in the same row.
        Assert.Equal("43000", s.ClientGrid("CLDataPort", 2).Value)
    End Sub

    <Fact>
    Public Sub ConfigGroupsUsersAndInputsLoadIntoTheirGridsAndMasks()
        Dim s As Config = Server()
        s.GrpDescrpGrid.RowCount = 15
        s.UserGrid.RowCount = 5
        s.Int1InputsGrid.RowCount = 8
        s.Int2InputsGrid.RowCount = 8
        ' GrpData.Dat is a count (15) followed by four fields per group; only group 3 is selected,
        ' so grid row 2 reads True and row 3 False.
        Dim Grp As New List(Of Object) From {15}
        For r As Integer = 1 To 15
            Grp.AddRange({r.ToString, "Groep " & r, False, r = 3})
        Next
        WriteDat("GrpData.Dat", Grp)
        Dim Usr As New List(Of Object) From {5}
        For r As Integer = 1 To 5
            ' Only user 2 is active (grid row 1). The Chr(129) around "de" comes back in the grid
            ' as double quotes, as the FullName assert shows.
            Usr.AddRange({r = 2, "Jan " & Chr(129) & "de" & Chr(129) & " Vries", "geheim" & r})
        Next
        WriteDat("Users.Dat", Usr)
        ' Two sections of 8 rows; the status image column has no field. NC on inputs 2 and 8, and 11.
        Dim Inp As New List(Of Object)
        ' Inputs.Dat has two sections, for inputs 1 to 8 and 9 to 16, each led by its row count 8
        ' and five fields per row.
        For Each First As Integer In {1, 9}
            Inp.Add(8)
            For r As Integer = 0 To 7
                Dim Nr As Integer = First + r
                ' Input 9 is row 0 of the second section: active and set to Ontruiming. Every
                ' other row gets Onbekend, which the combo lacks.
                Inp.AddRange({Nr.ToString, Nr = 9, "Ingang " & Nr, If(Nr = 9, "Ontruiming", "Onbekend"), If(Nr = 2 Or Nr = 8 Or Nr = 11, "NC", "NO")})
            Next
        Next
        WriteDat("Inputs.Dat", Inp)
        ' Config.Dat up to its RS232 table: eight timetables, then two ports.
        Dim Cfg As New List(Of Object) From {8}
        For r As Integer = 1 To 8
            Cfg.AddRange({True, "Lestijd " & r})
        Next
        Cfg.AddRange({2, True, "Kaart " & Chr(129) & "hal" & Chr(129), "", False, "", ""})
        WriteDat("Config.Dat", Cfg)

        s.LoadConfig()
        s.LoadGroups()
        s.LoadUsers()
        s.LoadInputs()

        Assert.Equal("Kaart ""hal""", s.RS232Grid("RS232Discryption", 0).Value)
        Assert.Equal("Groep 15", s.GrpDescrpGrid("GrpDescr", 14).Value)
        Assert.True(s.GrpDescrpGrid("GroupSelected", 2).Value)
        Assert.False(s.GrpDescrpGrid("GroupSelected", 3).Value)
        Assert.Equal("Jan ""de"" Vries", s.UserGrid("FullName", 4).Value)
        Assert.Equal("geheim5", s.UserGrid("Password", 4).Value)
        Assert.True(s.UserGrid("UserActive", 1).Value)
        Assert.Equal("Ingang 16", s.Int2InputsGrid("Int2Description", 7).Value)
        Assert.True(s.Int2InputsGrid("Int2InputActive", 0).Value)
        Assert.Equal("Ontruiming", s.Int2InputsGrid("Int2InputFunction", 0).Value)
        ' A function the combo does not list leaves the cell as it was.
        Assert.Null(s.Int1InputsGrid("Int1InputFunction", 0).Value)
        ' Each mask has one character per input of its interface, with input n at position n-1 and
        ' a trailing 0. NC on inputs 2 and 8 gives 010000010, and NC on input 11 (third input of
        ' interface 2) gives 001000000.
        Assert.Equal("010000010", Variables.InputsInt1_NO_NC_Mask)
        Assert.Equal("001000000", Variables.InputsInt2_NO_NC_Mask)
    End Sub

    <Fact>
    Public Sub SaveABGridThenLoadABGridKeepsLokalenGrid()
        Dim s As Config = Server()
        s.LokalenGrid.RowCount = 3
        s.LokalenGrid("NrCol", 1).Value = "1_00_2"
        s.LokalenGrid("DescriptionCol", 1).Value = "Lokaal ""B"""
        s.LokalenGrid("BlockCol", 1).Value = True
        s.LokalenGrid("LokActive", 2).Value = True
        ' After saving, the grid is emptied so that everything checked afterwards, the row count 3
        ' included, has to come from the file.
        s.SaveABGrid(False)
        s.LokalenGrid.Rows.Clear()
        s.LoadABGrid()
        Assert.Equal(3, s.LokalenGrid.RowCount)
        Assert.Equal("1_00_2", s.LokalenGrid("NrCol", 1).Value)
        Assert.Equal("Lokaal ""B""", s.LokalenGrid("DescriptionCol", 1).Value)
        Assert.True(s.LokalenGrid("BlockCol", 1).Value)
        ' Row 2's BlockCol was never set, yet it reads back False rather than Nothing.
        Assert.False(s.LokalenGrid("BlockCol", 2).Value)
        Assert.True(s.LokalenGrid("LokActive", 2).Value)
    End Sub

    <Fact>
    Public Sub ANewRoomCountNumbersTheRoomsAsTheRelayBuildersReadThem()
        Dim s As Config = Server()
        ' The MaxAB combo only rebuilds the room grid while StartupFlag is False; Finally puts the
        ' flag back even if the setter throws, so later tests still start with True.
        Variables.StartupFlag = False
        Try
            ' MaxAB is not public, so it is reached by reflection as an instance property.
            CType(GetType(Config).GetProperty("MaxAB", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(s), ComboBox).SelectedItem = "16"
        Finally
            Variables.StartupFlag = True
        End Try
        ' Sixteen rooms give 17 rows. Row 8 is 1_00_9 with description VTR, and rows after it
        ' restart under 1_01, so row 16 is 1_01_8.
        Assert.Equal(17, s.LokalenGrid.RowCount)
        Assert.Equal("1_00_1", s.LokalenGrid("NrCol", 0).Value)
        Assert.Equal("1_00_9", s.LokalenGrid("NrCol", 8).Value)
        Assert.Equal("VTR", s.LokalenGrid("DescriptionCol", 8).Value)
        Assert.Equal("1_01_8", s.LokalenGrid("NrCol", 16).Value)
    End Sub

    <Fact>
    Public Sub TestBlockedBlocksADayInsideAHolidayNotTheDayAfter()
        ' HolydayTable is shared by all tests, so it is swapped for a fresh table and restored in
        ' Finally.
        Dim Saved As DataTable = Variables.HolydayTable
        Variables.HolydayTable = New DataTable
        Try
            ' SetupHolydayData gives the empty table its columns, which Rows.Add with three values
            ' and the Tot column need.
            GetType(Config).GetMethod("SetupHolydayData", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(New Config, Nothing)
            ' Tot is the last day of the holiday and still blocked.
            Variables.HolydayTable.Rows.Add("Kerstvakantie", Today.AddDays(-3), Today)
            Dim y As New YearCalender
            y.TestBlocked()
            Assert.True(Variables.LTBlockedToday)
            ' Moving Tot to yesterday makes today the first day after the holiday, which must not
            ' be blocked.
            Variables.HolydayTable.Rows(0)("Tot") = Today.AddDays(-1)
            y.TestBlocked()
            Assert.False(Variables.LTBlockedToday)
        Finally
            Variables.HolydayTable = Saved
        End Try
    End Sub
End Class
