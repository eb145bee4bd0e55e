''' <summary>
''' The year calendar (toolbar button Jaarcalender): the holiday periods of Lestijden.Dat, which
''' LoadLestijden puts in HolydayTable and binds to YearDateGrid. The server has no writer for
''' Lestijden.Dat, so the grid is read-only; the client program edits the periods.
''' </summary>
Public Class YearCalender

    ''' <summary>
    ''' Sets LTBlockedToday when today lies in a holiday period, Van to Tot inclusive, so that
    ''' SecondTimer plays no scheduled bells today.
    ''' </summary>
    Public Sub TestBlocked()
        LTBlockedToday = False
        For Each Row As DataRow In HolydayTable.Rows
            If Today >= CDate(Row("Van")).Date And Today <= CDate(Row("Tot")).Date Then LTBlockedToday = True
        Next
    End Sub

End Class
