Imports System.Net
Imports System.Net.Sockets
Imports SHP8_Plus_Server

' The data server, its clients and a network-mode card over loopback. Clients are listeners on
' 127.0.0.1 that keep every message they get; the card is the SHP8Card stand-in on 127.0.0.2.
Public Class NetworkTests

    ''' <summary>
    ''' Chr(255) separates the fields of every message between the server, its clients and the card.
    ''' </summary>
    Private Shared ReadOnly Y As String = Chr(255)

    Private Shared Function FreePort() As Integer
        ' Port 0 lets the OS pick a free port, which is read and released for the caller.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    ' Sends msg to the data server as a client would.
    Private Shared Sub Send(ByVal f As Config, ByVal msg As String)
        ' Each message uses its own connection, and Encoding.Default matches how Listener decodes
        ' what the server sends.
        Using c As New TcpClient("127.0.0.1", CInt(f.DataServerPort.Text))
            Dim b As Byte() = System.Text.Encoding.Default.GetBytes(msg)
            c.GetStream().Write(b, 0, b.Length)
        End Using
    End Sub

    ' The server as Config_Load leaves it, with the given clients ticked in ClientGrid slots 0..n.
    Private Shared Function StartServer(ByVal ParamArray clients() As Listener) As Config
        ' These shared Variables keep their values between tests, so they are reset before each
        ' server starts.
        Variables.DemoMode = False
        Variables.DataDir = Dialogs.TempDir() & "/"
        Variables.AlarmOn = False
        Variables.Int1Active = False
        Variables.NetwStringQueue.Clear()
        ' All four client slots start at 0; a test that needs clients counted as active sets their
        ' slots to 30 itself.
        Array.Clear(Variables.ClientActiveTimer, 0, 4)
        Dim f As New Config
        ' Reading Handle creates the form's window without showing it.
        Dim h As IntPtr = f.Handle
        f.MyIPCombo.Items.Add("127.0.0.1")
        f.MyIPCombo.SelectedIndex = 0
        f.DataServerPort.Text = FreePort().ToString
        ' The start handler is run as its button would be, on the address picked from MyIPCombo
        ' and the free port.
        Dialogs.Raise(f, "DataServerStart_Click")
        f.ClientGrid.RowCount = 4
        f.UserGrid.RowCount = 5
        f.AudioStreamingGrid.RowCount = 2
        ' Client i takes ClientGrid row i, with loopback and its listener's port.
        For i As Integer = 0 To clients.Length - 1
            f.ClientGrid.Item("CLActive", i).Value = True
            f.ClientGrid.Item("CLIPAdres", i).Value = "127.0.0.1"
            f.ClientGrid.Item("CLDataPort", i).Value = clients(i).Port.ToString
        Next
        Return f
    End Function

    ' A network-mode card as interface 1; present: its status bits (bit a = card at address a).
    Private Shared Function StartCard(ByVal f As Config, Optional ByVal present As Integer = 1) As SHP8Card.Card
        Dim card As New SHP8Card.Card("127.0.0.2", FreePort(), "127.0.0.1", CInt(f.DataServerPort.Text))
        card.Present = present
        ' Network mode makes row 0 of AudioStreamingGrid interface 1, reached at the card's
        ' address and port.
        f.NetwerkRadio.Checked = True
        f.AudioStreamingGrid.Item("AudioIntActive", 0).Value = True
        f.AudioStreamingGrid.Item("AudioIntIP", 0).Value = "127.0.0.2"
        f.AudioStreamingGrid.Item("AudioIntDataPort", 0).Value = card.DataPort.ToString
        card.Start()
        Return card
    End Function

    ' Runs the form's timers (ReceiveTimer_Tick by hand, the others on the message loop) until done.
    Private Shared Function Pump(ByVal f As Config, ByVal done As Func(Of Boolean)) As Boolean
        ' Each pass runs ReceiveTimer_Tick directly and lets the other timers fire through
        ' DoEvents. After 15 seconds the loop stops, and the last done() result shows whether the
        ' condition was reached.
        Dim until As Date = Now.AddSeconds(15)
        While Not done() And Now < until
            Dialogs.Raise(f, "ReceiveTimer_Tick")
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return done()
    End Function

    Private Shared Function Header(ByVal name As String, ByVal f As Config) As String
        ' Every message the server sends begins with its name, then the server's IP and data port,
        ' each followed by the separator.
        Return name & Y & "127.0.0.1" & Y & f.DataServerPort.Text & Y
    End Function

    <Fact>
    Public Sub ClientActiveGetsAllDataFiles()
        Using a As New Listener, f As Config = StartServer(a)
            Dim files As String() = {"Clients.Dat", "Config.Dat", "ABData2.Dat", "AudioStreaming.Dat", "GrpData.Dat", "Users.Dat", "Lestijden.Dat", "Inputs.Dat"}
            For Each n As String In files
                ' Each file holds distinct text with an é and a separator, so the assert below can
                ' match each file's message byte for byte.
                IO.File.WriteAllBytes(Variables.DataDir & n, System.Text.Encoding.Default.GetBytes("5," & n & ",é" & Y & vbCrLf))
            Next
            ' The client announces itself with its own address and port. The reply lists DemoMode,
            ' each of the eight files with its header, and AllClientsActive with 1000 while only
            ' ClientGrid row 0 holds a client.
            Send(f, "ClientActive" & Y & "127.0.0.1" & Y & a.Port & Y & "ClientTrue" & Y & "x" & Y & "0000")
            Assert.True(Pump(f, Function() a.Has(Header("AllClientsActive", f))))
            Assert.Contains("DemoMode" & Y & "False", a.Messages)
            For Each n As String In files
                Assert.Contains(Header(n, f) & "5," & n & ",é" & Y & vbCrLf, a.Messages)
            Next
            Assert.Contains(Header("AllClientsActive", f) & "1000", a.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub ClientUsersDatIsSavedLoadedAndSentOn()
        Using a As New Listener, b As New Listener, f As Config = StartServer(a, b)
            ' Both clients are marked active, so the Users.Dat sent by client a reaches client b
            ' too.
            Variables.ClientActiveTimer(0) = 30
            Variables.ClientActiveTimer(1) = 30
            Dim users As String = "5" & vbCrLf & "#TRUE#,""Jan de Vries"",""wachtwoord é""" & vbCrLf
            Send(f, "Users.Dat" & Y & "127.0.0.1" & Y & a.Port & Y & users)
            Assert.True(Pump(f, Function() b.Has(Header("Users.Dat", f))))
            ' The file on disk matches the bytes the client sent, and the grid is reloaded from
            ' it.
            Assert.Equal(System.Text.Encoding.Default.GetBytes(users), IO.File.ReadAllBytes(Variables.DataDir & "Users.Dat"))
            Assert.Equal("Jan de Vries", CStr(f.UserGrid.Item("FullName", 0).Value))
            Assert.Contains(Header("Users.Dat", f) & users, b.Messages)

            ' Two changes in a row, with the timer on and due: the later one is kept.
            Dim later As String = "5" & vbCrLf & "#TRUE#,""Piet Jansen"",""geheim""" & vbCrLf
            ' Both messages are put straight into NetwStringQueue in the form the receiver stores
            ' them; after processing, the grid and the file hold the later list.
            Variables.NetwStringQueue.Enqueue("127.0.0.1" & Y & Y & Y & "Users.Dat" & Y & "127.0.0.1" & Y & a.Port & Y & users)
            Variables.NetwStringQueue.Enqueue("127.0.0.1" & Y & Y & Y & "Users.Dat" & Y & "127.0.0.1" & Y & a.Port & Y & later)
            Threading.Thread.Sleep(100)
            Assert.True(Pump(f, Function() Variables.NetwStringQueue.Count = 0))
            Assert.Equal("Piet Jansen", CStr(f.UserGrid.Item("FullName", 0).Value))
            Assert.Equal(System.Text.Encoding.Default.GetBytes(later), IO.File.ReadAllBytes(Variables.DataDir & "Users.Dat"))
        End Using
    End Sub

    <Fact>
    Public Sub ClientSetAlarmSwitchesCardRelaysAndMarksBusy()
        Using a As New Listener, b As New Listener, f As Config = StartServer(a, b)
            Dim card As SHP8Card.Card = StartCard(f)
            Try
                ' With Int1Active set and both clients active, the alarm goes to the card and both
                ' clients get SystemBusy True.
                Variables.Int1Active = True
                Variables.ClientActiveTimer(0) = 30
                Variables.ClientActiveTimer(1) = 30
                ' Relays 1 and 3 of the master card (address 00).
                Send(f, "SetAlarm" & Y & "127.0.0.1" & Y & a.Port & Y & "I0600030A0005000AO" & "TALNODEX" & Y & "True" & Y & "1")
                Assert.True(Pump(f, Function() a.Has(Header("SystemBusy", f) & "True") And b.Has(Header("SystemBusy", f) & "True")))
                ' Relays 1 and 3 of the master card give bits 1 and 4 in its first relay byte: 1 +
                ' 4 = 5.
                Assert.Equal(5, card.Relays(0))
                Assert.True(card.BusyLeds)
            Finally
                ' The card is stopped in Finally so its sockets close even when an assert fails.
                card.Stop()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CardStatusFrameMakesInt1ActiveAndGoesToClients()
        Using a As New Listener, f As Config = StartServer(a)
            Variables.ClientActiveTimer(0) = 30
            ' The card reports its status at once: the master and an extension card at address 2.
            Dim card As SHP8Card.Card = StartCard(f, 1 Or 4)
            Try
                Assert.True(Pump(f, Function() a.Has(Header("CardStatus1", f))))
                Assert.True(Variables.Int1Active)
                ' The card's status sets Int1Active and reaches the client as CardStatus1 with a
                ' 15-character flag string.
                Assert.Contains(Header("CardStatus1", f) & "100000000000000", a.Messages)
            Finally
                card.Stop()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SendToClosedPortReturnsFalse()
        Using f As New Config
            ' Nothing listens on the freshly released port, so the send fails and SendTCPClient
            ' returns False.
            Assert.False(f.SendTCPClient("127.0.0.1", FreePort(), "ClientTest"))
        End Using
    End Sub

End Class
