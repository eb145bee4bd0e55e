Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Plays the user for the modal dialogs that the programs open while a test runs: every form
''' that opens is handed to the answer, and the text of each message box is kept.
''' </summary>
Module Dialogs
    Public Messages As New List(Of String)

    Sub Answering(ByVal answer As Func(Of Form, Boolean), ByVal action As Action)
        Messages.Clear()
        Dim Seen As New HashSet(Of Form)
        Dim Tick As New Timer With {.Interval = 50}
        AddHandler Tick.Tick, Sub()
                                  For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                      If f.Visible AndAlso f.Modal AndAlso Not Seen.Contains(f) AndAlso answer(f) Then Seen.Add(f)
                                  Next
                              End Sub
        Tick.Start()
        Try
            action()
        Finally
            Tick.Stop()
            Tick.Dispose()
        End Try
    End Sub

    ''' <summary>Keeps a message box's text and clicks its button with the given text (OK, Yes, No).</summary>
    Function Reply(ByVal f As Form, ByVal button As String) As Boolean
        If f.GetType.Name <> "MessageBoxForm" Then Return False
        Messages.Add(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
        Return Click(f, button)
    End Function

    Function Click(ByVal c As Control, ByVal text As String) As Boolean
        For Each b As Button In All(Of Button)(c)
            If b.Text.Replace("&", "") = text Then b.PerformClick() : Return True
        Next
        Return False
    End Function

    Function All(Of T As Control)(ByVal c As Control) As List(Of T)
        Dim Found As New List(Of T)
        For Each child As Control In c.Controls
            If TypeOf child Is T Then Found.Add(child)
            Found.AddRange(All(Of T)(child))
        Next
        Return Found
    End Function

    ''' <summary>Runs a Private handler of a form, as its control's event would.</summary>
    Sub Raise(ByVal target As Object, ByVal handler As String, Optional ByVal e As EventArgs = Nothing)
        target.GetType.GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, {Nothing, If(e, EventArgs.Empty)})
    End Sub

    Function TempDir() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(d)
        Return d
    End Function
End Module
