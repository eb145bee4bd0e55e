Imports SHP8_Plus_Server

Public Class HandlerTests

    ''' <summary>Group 1 on screen: Monday 08:00 and 08:50 (3 grid rows with the empty new row).</summary>
    Private Shared Function Lestijden() As Config
        ' LTGrp is shared between tests and is cleared first. It is indexed group, day, row, and
        ' slot 101 of day 0 holds the group's grid row count as text: two times plus the empty new
        ' row gives 3.
        Dim f As New Config
        Array.Clear(Variables.LTGrp, 0, Variables.LTGrp.Length)
        Variables.LTGrp(1, 0, 0) = "08:00"
        Variables.LTGrp(1, 0, 1) = "08:50"
        Variables.LTGrp(1, 0, 101) = "3"
        ' The grid is filled from LTGrp for the group on screen, group 1.
        f.LoadArrayToLTGrid()
        Return f
    End Function

    ''' <summary>Clicks an item of the lesson-time grid's own context menu on a cell.</summary>
    Private Shared Sub Menu(ByVal f As Config, ByVal item As String, ByVal dag As Integer, ByVal rij As Integer)
        ' The menu items act on the grid's current cell (column = day, row = time row), so that
        ' cell is set before the click.
        f.LestijdGrid.CurrentCell = f.LestijdGrid(dag, rij)
        f.LestijdGrid.ContextMenuStrip.Items(item).PerformClick()
    End Sub

    <Fact>
    Public Sub DagKopierenEnPlakkenZetDeTijdenInEenAndereDagEnInLTGrp()
        Dim f As Config = Lestijden()
        ' Copying takes the whole day whatever row is clicked. Pasting into Wednesday (column 2)
        ' fills rows 0 and 1 and leaves row 2 Nothing, so the empty new row is not pasted as a
        ' time.
        Menu(f, "DagKopieren", 0, 1)
        Menu(f, "DagPlakken", 2, 0)
        Assert.Equal({"08:00", "08:50", Nothing}, {Variables.LTGrp(1, 2, 0), Variables.LTGrp(1, 2, 1), Variables.LTGrp(1, 2, 2)})
        Assert.Equal("08:50", f.LestijdGrid(2, 1).Value)

        ' Knippen empties Monday; pasted into group 2, whose grid is shorter, the grid grows.
        Menu(f, "DagKnippen", 0, 0)
        Assert.Null(Variables.LTGrp(1, 0, 0))
        f.LRGrp2.Checked = True
        ' LRGrp_Click reloads the grid for the group whose radio button is checked.
        Dialogs.Raise(f, "LRGrp_Click")
        Menu(f, "DagPlakken", 4, 0)
        ' Group 2 had no rows, so the paste raises its count in slot 101 of day 0 to 3.
        Assert.Equal({"08:00", "08:50", "3"}, {Variables.LTGrp(2, 4, 0), Variables.LTGrp(2, 4, 1), Variables.LTGrp(2, 0, 101)})
    End Sub

    <Fact>
    Public Sub KnippenSchuiftDeDagOpEnPlakkenZetDeTijdInEenCel()
        Dim f As Config = Lestijden()
        ' Cutting Monday's first time moves 08:50 up into row 0 and empties row 1.
        Menu(f, "LTKnippen", 0, 0)
        Assert.Equal({"08:50", Nothing}, {Variables.LTGrp(1, 0, 0), Variables.LTGrp(1, 0, 1)})
        ' Pasted below Tuesday's empty cells, the time moves up to Tuesday's first row.
        Menu(f, "LTPlakken", 1, 1)
        Assert.Equal({"08:00", Nothing}, {Variables.LTGrp(1, 1, 0), Variables.LTGrp(1, 1, 1)})
    End Sub

    <Fact>
    Public Sub GroupCopyKopieertDeWeekVanDeGroepOpHetSchermNaarDeGekozenGroep()
        Dim f As Config = Lestijden()
        Variables.LTGrp(4, 3, 0) = "12:00"
        ' The whole week of the group on screen replaces group 4's: its 12:00 on day 3 is cleared
        ' and the row count is copied, while group 1 is left intact.
        f.RMGrpCopy.Items("GroupCopy4").PerformClick()
        Assert.Equal({"08:00", "08:50", "3", Nothing}, {Variables.LTGrp(4, 0, 0), Variables.LTGrp(4, 0, 1), Variables.LTGrp(4, 0, 101), Variables.LTGrp(4, 3, 0)})
        Assert.Equal("08:00", Variables.LTGrp(1, 0, 0))
    End Sub

    <Fact>
    Public Sub SelecteerKolomVinktDeKolomAanOpElkeZichtbareRij()
        Dim f As New Config
        f.LokalenGrid.RowCount = 3
        f.LokalenGrid.Rows(1).Visible = False
        f.LokalenGrid.CurrentCell = f.LokalenGrid("LokActive", 2)
        ' Selecting ticks the current cell's checkbox column on visible rows only, so hidden row 1
        ' stays Nothing; deselecting writes False.
        f.LokalenGrid.ContextMenuStrip.Items("SelecteerKolomToolStripMenuItem").PerformClick()
        Assert.Equal({True, Nothing, True}, {f.LokalenGrid("LokActive", 0).Value, f.LokalenGrid("LokActive", 1).Value, f.LokalenGrid("LokActive", 2).Value})
        f.LokalenGrid.ContextMenuStrip.Items("DeselecteerKolomToolStripMenuItem").PerformClick()
        Assert.Equal(False, f.LokalenGrid("LokActive", 0).Value)

        ' A text column is left alone.
        f.LokalenGrid.CurrentCell = f.LokalenGrid("DescriptionCol", 0)
        f.LokalenGrid.ContextMenuStrip.Items("SelecteerKolomToolStripMenuItem").PerformClick()
        Assert.Null(f.LokalenGrid("DescriptionCol", 0).Value)
    End Sub

    <Fact>
    Public Sub TijdpakkerEnterSchrijftDeTijdEnEscapeLaatDeCelStaan()
        Dim f As Config = Lestijden()
        ' On Monday's new row the picker starts at the time above plus the interval (50).
        Menu(f, "LTWijzigen", 0, 2)
        ' For the empty new row the picker starts at the time above plus 50 minutes: 08:50 + 50 =
        ' 09:40.
        Assert.Equal("09:40", Format(f.Tijdpakker.Value, "HH:mm"))
        Dialogs.Raise(f, "Tijdpakker_KeyPress", New KeyPressEventArgs(Chr(13)))
        ' Enter (Chr 13) stores the time in LTGrp and in the grid, and the row count grows from 3
        ' to 4.
        Assert.Equal({"09:40", "4"}, {Variables.LTGrp(1, 0, 2), Variables.LTGrp(1, 0, 101)})
        Assert.Equal("09:40", f.LestijdGrid(0, 2).Value)

        Menu(f, "LTWijzigen", 0, 0)
        f.Tijdpakker.Value = f.Tijdpakker.Value.AddMinutes(-30)
        ' Escape (Chr 27) drops the picker's 30-minute change, so 08:00 stays in LTGrp and in the
        ' grid.
        Dialogs.Raise(f, "Tijdpakker_KeyPress", New KeyPressEventArgs(Chr(27)))
        Assert.Equal("08:00", Variables.LTGrp(1, 0, 0))
        Assert.Equal("08:00", f.LestijdGrid(0, 0).Value)
    End Sub

End Class
