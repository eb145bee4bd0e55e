Imports System.Net
Imports System.Net.Sockets
Imports SHP8_Plus_Server

' The time server query (DNSIP) against an SNTP server that the test plays on 127.0.0.1, and the
' player of the bells on this machine, which has no WaveOut device.
Public Class SoundTimeTests

    <Fact>
    Public Sub GetNTPTimeReadsTheServerTimeAndGivesAnOldDateWithoutAnswer()
        Dim sent As New Date(2030, 5, 17, 8, 30, 15, DateTimeKind.Utc)
        Dim request() As Byte = Nothing
        Using server As New UdpClient(New IPEndPoint(IPAddress.Loopback, 123))
            Dim answer As Threading.Tasks.Task = Threading.Tasks.Task.Run(
                Sub()
                    Dim client As IPEndPoint = Nothing
                    request = server.Receive(client)
                    Dim reply(47) As Byte
                    reply(0) = &H1C ' version 3, mode 4 (server)
                    ' Transmit time: whole seconds since 1900 big-endian in bytes 40-43, then half a second.
                    BitConverter.GetBytes(CUInt((sent - New Date(1900, 1, 1, 0, 0, 0, DateTimeKind.Utc)).TotalSeconds)).Reverse().ToArray().CopyTo(reply, 40)
                    reply(44) = &H80
                    server.Send(reply, reply.Length, client)
                End Sub)
            Assert.Equal(sent.AddSeconds(0.5).ToLocalTime(), DNSIP.GetNTPTime("127.0.0.1"))
            answer.Wait()
            Assert.Equal(48, request.Length)
            Assert.Equal(3, request(0) And 7) ' mode 3: client
            ' The server answers no more: the query times out.
            Assert.True(DNSIP.GetNTPTime("127.0.0.1").Year <= 2000)
        End Using
    End Sub

    <Fact>
    Public Sub PlayerEndsQuietlyWithoutWaveOutAndSignalsTheEnd()
        Dim done As Boolean = False
        Dim handler As EventHandler = Sub() done = True
        Dim tone As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Geluiden", "Toon 1.mp3")
        Assert.True(File.Exists(tone))
        PlayMP3.InitializeBackgroundWorker()
        AddHandler PlayMP3.DonePlay, handler
        Try
            PlayMP3.PlayerMP3(tone, -1, 0.5, False)
            Dim until As Date = Now.AddSeconds(10)
            While Not done And Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            End While
            Assert.True(done)
            Assert.False(PlayMP3.MP3BackgroundWorker.IsBusy)
        Finally
            RemoveHandler PlayMP3.DonePlay, handler
        End Try
    End Sub

End Class
