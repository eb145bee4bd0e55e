' Stands in for Dart.Sockets.Server (a commercial TCP listener component) over System.Net.Sockets.
' Each accepted connection is read to its end; its bytes are raised as one Receive event.

Public Class ReceiveEventArgs
    Inherits EventArgs
    Public Sub New(ByVal remoteEndPoint As IPEndPoint, ByVal data As Byte())
        Me.RemoteEndPoint = remoteEndPoint
        Me.Data = data
    End Sub
    Public ReadOnly Property RemoteEndPoint As IPEndPoint
    Public ReadOnly Property Data As Byte()
End Class

Public Class Server
    Inherits Component

    Public Sub New()
        _Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
    End Sub

    Public Sub New(ByVal container As IContainer)
        Me.New()
        container.Add(Me)
    End Sub

    Public Property Backlog As Integer = 5
    ''' <summary>Events are raised through it (e.g. on the form's thread) when set.</summary>
    Public Property SynchronizingObject As ISynchronizeInvoke
    ''' <summary>The listening socket; never Nothing, also before Listen and after Close.</summary>
    Public ReadOnly Property Socket As Socket
    Public ReadOnly Property Active As Boolean

    Public Event [Error] As EventHandler(Of ErrorEventArgs)
    Public Event Receive As EventHandler(Of ReceiveEventArgs)

    ''' <summary>Starts listening; throws (and stays closed) when the address cannot be bound.</summary>
    Public Sub Listen(ByVal localEndPoint As IPEndPoint)
        Try
            _Socket.Bind(localEndPoint)
            _Socket.Listen(Backlog)
        Catch
            Close()
            Throw
        End Try
        _Active = True
        _Socket.BeginAccept(AddressOf Accepted, _Socket)
    End Sub

    ''' <summary>Stops listening; a new unbound Socket takes the old one's place.</summary>
    Public Sub Close()
        Dim old As Socket = _Socket
        _Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        _Active = False
        old.Close()
    End Sub

    Private Sub Accepted(ByVal ar As IAsyncResult)
        Dim listener As Socket = ar.AsyncState
        Dim conn As Socket
        Try
            conn = listener.EndAccept(ar)
        Catch ex As Exception
            If listener Is _Socket Then Raise(New ErrorEventArgs(ex), False)
            Exit Sub
        Finally
            Try
                If listener Is _Socket Then listener.BeginAccept(AddressOf Accepted, listener)
            Catch ex As Exception
            End Try
        End Try
        Try
            Dim remote As IPEndPoint = conn.RemoteEndPoint
            Dim data As New MemoryStream
            Dim buffer(65535) As Byte
            Dim n As Integer = conn.Receive(buffer)
            While n > 0
                data.Write(buffer, 0, n)
                n = conn.Receive(buffer)
            End While
            Raise(New ReceiveEventArgs(remote, data.ToArray()), True)
        Catch ex As Exception
            Raise(New ErrorEventArgs(ex), False)
        Finally
            conn.Close()
        End Try
    End Sub

    Private Sub Raise(ByVal e As EventArgs, ByVal isReceive As Boolean)
        Dim d As Action = Sub()
                              If isReceive Then
                                  RaiseEvent Receive(Me, e)
                              Else
                                  RaiseEvent [Error](Me, e)
                              End If
                          End Sub
        Try
            If SynchronizingObject IsNot Nothing AndAlso SynchronizingObject.InvokeRequired Then
                SynchronizingObject.BeginInvoke(d, Nothing)
                Exit Sub
            End If
            d()
        Catch ex As Exception
        End Try
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then Close()
        MyBase.Dispose(disposing)
    End Sub
End Class
