' Stands in for the SHP8 interface card (a device) on its network link, as the server's
' NETWERK mode uses it: the card listens on its IP and data port for the server's commands
' (frames "I" + hex byte pairs + XOR checksum + "O", and the words BUSYLEDSON, BUSYLEDSOFF,
' BLINKLED1, BLINKLED2, S<sound 3><volume 3><mode 1>), keeps its relays, audio source and LEDs,
' and sends its own frames to the server's data port, one per connection, from its own IP, as
' "<data port>:" & Chr(254) & Chr(254) & frame: status "D" (by itself every StatusInterval ms
' and on request), inputs "1" (on a change and on request) and DCF time "E" (on request).

Public Class Card
    Public ReadOnly IP As IPAddress
    Public ReadOnly DataPort As Integer
    Public ReadOnly ServerIP As String
    Public ReadOnly ServerPort As Integer
    Public Property StatusInterval As Integer = 5000

    ''' <summary>Relay bits per card address 0..15: bit r - 1 is relay r (1..9).</summary>
    Public ReadOnly Relays(15) As Integer
    ''' <summary>Bit a: a card answers at address a (0 = this master, 2..15 = extension cards).</summary>
    Public Property Present As Integer = 1
    ''' <summary>Bits 0..8: inputs 1..9; bits 9 and 10: microphones 1 and 2.</summary>
    Public Property Inputs As Integer
    Public Property Source As Integer
    Public Property Leds As Integer
    Public Property BusyLeds As Boolean
    Public Property BlinkLed As Integer
    Public Property Sound As String = ""

    Public Event Log(ByVal text As String)

    Private Listener As TcpListener
    Private StatusTimer As Threading.Timer
    Private Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)

    Public Sub New(ByVal ip As String, ByVal dataPort As Integer, ByVal serverIP As String, ByVal serverPort As Integer)
        Me.IP = IPAddress.Parse(ip)
        Me.DataPort = dataPort
        Me.ServerIP = serverIP
        Me.ServerPort = serverPort
    End Sub

    Public Sub Start()
        Listener = New TcpListener(IP, DataPort)
        Listener.Start()
        Dim t As New Threading.Thread(AddressOf AcceptLoop)
        t.IsBackground = True
        t.Start()
        StatusTimer = New Threading.Timer(Sub() ReportStatus(), Nothing, 0, StatusInterval)
    End Sub

    Public Sub [Stop]()
        If StatusTimer IsNot Nothing Then StatusTimer.Dispose()
        If Listener IsNot Nothing Then Listener.Stop()
    End Sub

    Private Sub AcceptLoop()
        Do
            Dim client As TcpClient
            Try
                client = Listener.AcceptTcpClient()
            Catch ex As Exception
                Exit Sub
            End Try
            Try
                Dim data As New IO.MemoryStream
                client.GetStream().CopyTo(data)
                Handle(Latin1.GetString(data.ToArray()))
            Catch ex As Exception
                RaiseEvent Log("fout: " & ex.Message)
            Finally
                client.Close()
            End Try
        Loop
    End Sub

    ''' <summary>Carries out one message of the server: frames and words, in order.</summary>
    Public Sub Handle(ByVal text As String)
        RaiseEvent Log("<- " & text)
        Dim i As Integer = 0
        While i < text.Length
            Dim rest As String = text.Substring(i)
            Dim word As String = Array.Find({"BUSYLEDSON", "BUSYLEDSOFF", "BLINKLED1", "BLINKLED2"}, Function(w) rest.StartsWith(w))
            If word IsNot Nothing Then
                SyncLock Me
                    If word = "BUSYLEDSON" Then BusyLeds = True
                    If word = "BUSYLEDSOFF" Then BusyLeds = False : BlinkLed = 0
                    If word.StartsWith("BLINKLED") Then BlinkLed = Val(Right(word, 1))
                End SyncLock
                i += word.Length
            ElseIf rest.StartsWith("I") AndAlso rest.Contains("O") Then
                Dim frame As String = rest.Substring(0, rest.IndexOf("O"c) + 1)
                DoFrame(frame)
                i += frame.Length
            ElseIf rest.Length >= 8 AndAlso rest.StartsWith("S") AndAlso IsNumeric(rest.Substring(1, 7)) Then
                Sound = rest.Substring(0, 8)
                RaiseEvent Log("   geluid " & Mid(Sound, 2, 3) & ", volume " & Mid(Sound, 5, 3) & ", modus " & Mid(Sound, 8, 1))
                i += 8
            Else
                i += 1
            End If
        End While
    End Sub

    Private Sub DoFrame(ByVal frame As String)
        Dim hex As String = frame.Substring(1, frame.Length - 2)
        If hex.Length < 6 OrElse hex.Length Mod 2 = 1 Then RaiseEvent Log("   onbekend frame") : Exit Sub
        Dim b As New List(Of Integer)
        For p As Integer = 0 To hex.Length - 1 Step 2
            b.Add(Convert.ToInt32(hex.Substring(p, 2), 16))
        Next
        Dim cs As Integer = 0
        For p As Integer = 0 To b.Count - 2
            cs = cs Xor b(p)
        Next
        If cs <> b(b.Count - 1) Then RaiseEvent Log("   checksum fout") : Exit Sub
        Dim addr As Integer = b(1)
        If b(2) = &HFE Then
            SyncLock Me
                Array.Clear(Relays, 0, Relays.Length)
                Source = 0 : Leds = 0 : BusyLeds = False : BlinkLed = 0 : Sound = ""
            End SyncLock
            RaiseEvent Log("   reset")
            ReportStatus()
        ElseIf b(2) = 1 And b.Count >= 5 Then
            If b(3) = &HD Then ReportStatus()
            If b(3) = 1 Then ReportInputs()
            If b(3) = &HE Then ReportTime(Now)
        ElseIf b(2) = 3 And b.Count >= 7 Then
            SyncLock Me
                If b(3) = &HA Then
                    If (Present And (1 << addr)) = 0 Then RaiseEvent Log("   geen kaart op adres " & addr) : Exit Sub
                    Relays(addr) = b(5) Or If(b.Count >= 8 AndAlso b(6) = 1, &H100, 0)
                    RaiseEvent Log("   relais adres " & addr.ToString("00") & ": " & RelayList(addr))
                End If
                If b(3) = &HB Then Source = b(5) : RaiseEvent Log("   audiobron " & Source.ToString("X2"))
                If b(3) = &HC Then Leds = b(5) : RaiseEvent Log("   leds " & Leds.ToString("X2"))
            End SyncLock
        End If
    End Sub

    Public Function RelayList(ByVal addr As Integer) As String
        Dim list As New List(Of String)
        For r As Integer = 1 To 9
            If (Relays(addr) And (1 << (r - 1))) <> 0 Then list.Add(r.ToString)
        Next
        Return If(list.Count = 0, "uit", String.Join(",", list))
    End Function

    ''' <summary>Sets input 1..9 or microphone 10..11 and reports the inputs.</summary>
    Public Sub SetInput(ByVal n As Integer, ByVal active As Boolean)
        SyncLock Me
            If active Then Inputs = Inputs Or (1 << (n - 1)) Else Inputs = Inputs And Not (1 << (n - 1))
        End SyncLock
        ReportInputs()
    End Sub

    Public Sub ReportStatus()
        Send("0800010D00" & Bytes(Present, 4))
    End Sub

    Public Sub ReportInputs()
        Send("0600010100" & Bytes(Inputs, 2))
    End Sub

    Public Sub ReportTime(ByVal t As Date)
        Send("0800010E00" & Bytes(t.Hour << 23 Or t.Minute << 17 Or t.Day << 12 Or t.Month << 8 Or t.Year Mod 100, 4))
    End Sub

    ''' <summary>Hex pairs of value, least significant byte first.</summary>
    Private Shared Function Bytes(ByVal value As Integer, ByVal count As Integer) As String
        Dim s As String = ""
        For p As Integer = 0 To count - 1
            s &= ((value >> (8 * p)) And &HFF).ToString("X2")
        Next
        Return s
    End Function

    ''' <summary>"I" + hex + XOR checksum of the pairs + "O".</summary>
    Public Shared Function Frame(ByVal hex As String) As String
        Dim cs As Integer = 0
        For p As Integer = 0 To hex.Length - 1 Step 2
            cs = cs Xor Convert.ToInt32(hex.Substring(p, 2), 16)
        Next
        Return "I" & hex & cs.ToString("X2") & "O"
    End Function

    Private Sub Send(ByVal hex As String)
        Dim f As String = Frame(hex)
        Try
            Using c As New TcpClient(New IPEndPoint(IP, 0))
                c.Connect(ServerIP, ServerPort)
                Dim data As Byte() = Latin1.GetBytes(DataPort & ":" & Chr(254) & Chr(254) & f)
                c.GetStream().Write(data, 0, data.Length)
            End Using
            RaiseEvent Log("-> " & f)
        Catch ex As Exception
            RaiseEvent Log("-> " & f & " niet verzonden: " & ex.Message)
        End Try
    End Sub
End Class
