Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' A loopback listener on 127.0.0.1 (a free port) in place of a client or a network-mode card:
''' it keeps every message the server sends it, one message per connection.
''' </summary>
Friend Class Listener
    Implements IDisposable
    Private ReadOnly Tcp As New TcpListener(IPAddress.Loopback, 0)
    Public ReadOnly Messages As New Concurrent.ConcurrentQueue(Of String)
    Public ReadOnly Port As Integer

    Public Sub New()
        Tcp.Start()
        Port = CType(Tcp.LocalEndpoint, IPEndPoint).Port
        Dim t As New Threading.Thread(Sub()
                                          Try
                                              Do
                                                  Using c As TcpClient = Tcp.AcceptTcpClient(), ms As New IO.MemoryStream
                                                      c.GetStream().CopyTo(ms)
                                                      Messages.Enqueue(System.Text.Encoding.Default.GetString(ms.ToArray()))
                                                  End Using
                                              Loop
                                          Catch ex As Exception
                                          End Try
                                      End Sub)
        t.IsBackground = True
        t.Start()
    End Sub

    ''' <summary>Whether a message starting with start came in already.</summary>
    Public Function Has(ByVal start As String) As Boolean
        Return Messages.Any(Function(m) m.StartsWith(start))
    End Function

    ''' <summary>Waits (up to 5 seconds, running the message loop) for exactly this message.</summary>
    Public Function Got(ByVal message As String) As Boolean
        Dim until As Date = Now.AddSeconds(5)
        While Not Messages.Contains(message) And Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return Messages.Contains(message)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Tcp.Stop()
    End Sub
End Class
