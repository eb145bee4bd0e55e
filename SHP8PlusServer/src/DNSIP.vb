Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Time from a time server (SNTP) for Config.GetNTPTime, which tries each entry of "Time servers.txt".
''' </summary>
Public Class DNSIP

    ''' <summary>
    ''' Asks Server (a name or address) on UDP port 123 for the time and returns its transmit time as local
    ''' time. With no answer within 3 seconds, an empty name or any other error it returns Date.MinValue, a
    ''' year the caller skips (it takes only Year > 2000).
    ''' </summary>
    Public Shared Function GetNTPTime(ByVal Server As String) As Date
        Dim ntpData(47) As Byte
        Dim remote As IPEndPoint = Nothing
        Dim seconds As Double = 0
        ' Leap indicator 0, version 3, mode 3 (client).
        ntpData(0) = &H1B
        Try
            Using udp As New UdpClient
                udp.Client.ReceiveTimeout = 3000
                udp.Connect(Server, 123)
                udp.Send(ntpData, ntpData.Length)
                ntpData = udp.Receive(remote)
            End Using
            ' Transmit timestamp, bytes 40-47: seconds since 1-1-1900 UTC, 32 bits whole and 32 bits fraction.
            For i As Integer = 40 To 47
                seconds = seconds * 256 + ntpData(i)
            Next
            Return New Date(1900, 1, 1, 0, 0, 0, DateTimeKind.Utc).AddSeconds(seconds / 4294967296.0).ToLocalTime()
        Catch ex As Exception
            Return Date.MinValue
        End Try
    End Function

End Class
