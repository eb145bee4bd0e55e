' Stands in for Dart.Sockets.Tcp (a commercial TCP client component): connect, send, close over System.Net.Sockets.

''' <summary>Socket settings the designer sets on a Tcp component.</summary>
Public Class SocketOption
    Public Property KeepAliveInterval As Integer
    Public Property KeepAliveTime As Integer
    ''' <summary>Milliseconds a send may take; 0 waits without limit.</summary>
    Public Property SendTimeout As Integer
    ''' <summary>Bytes; 0 keeps the system's size.</summary>
    Public Property SendBufferSize As Long
End Class

Public Class Tcp
    Inherits Component

    Private Sock As Socket

    Public Sub New()
    End Sub

    Public Sub New(ByVal container As IContainer)
        container.Add(Me)
    End Sub

    Public Property SynchronizingObject As ISynchronizeInvoke
    Public ReadOnly Property SocketOption As New SocketOption
    ''' <summary>Milliseconds Connect waits for the peer.</summary>
    Public Property ConnectTimeout As Integer = 2000

    ''' <summary>Connects to host:port; throws a SocketException when refused or not answered in time.</summary>
    Public Sub Connect(ByVal host As String, ByVal port As Integer)
        Close()
        Sock = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Sock.SendTimeout = SocketOption.SendTimeout
        If SocketOption.SendBufferSize > 0 Then Sock.SendBufferSize = CInt(SocketOption.SendBufferSize)
        Dim ar As IAsyncResult = Sock.BeginConnect(host, port, Nothing, Nothing)
        If Not ar.AsyncWaitHandle.WaitOne(ConnectTimeout) Then
            Close()
            Throw New SocketException(SocketError.TimedOut)
        End If
        Sock.EndConnect(ar)
    End Sub

    ''' <summary>Sends all bytes on the open connection.</summary>
    Public Sub Send(ByVal data As Byte())
        Dim sent As Integer = 0
        While sent < data.Length
            sent += Sock.Send(data, sent, data.Length - sent, SocketFlags.None)
        End While
    End Sub

    ''' <summary>Ends the connection after the data sent so far; never throws.</summary>
    Public Sub Close()
        If Sock Is Nothing Then Exit Sub
        Try
            If Sock.Connected Then Sock.Shutdown(SocketShutdown.Send)
        Catch ex As Exception
        End Try
        Sock.Close()
        Sock = Nothing
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then Close()
        MyBase.Dispose(disposing)
    End Sub
End Class
