' Once the call background worker completes, any pending music-on text is sent to each interface.
' A DataGridView extension turns its double buffering on or off through reflection.
Imports System.Xml.XPath
Imports System.ComponentModel
Imports System.ServiceProcess
Imports System.Reflection
Imports Dart.Sockets

Partial Public Class Config
    Inherits System.Windows.Forms.Form

    Public Delegate Sub UiDelegate(ByVal [text] As String)
    Private Sub CallBackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles CallBackgroundWorker.RunWorkerCompleted
        ' An empty buffer means nothing is pending for that interface, and the two checks run
        ' independently.
        If MusicOnBuf1 <> "" Then SendToInt1(MusicOnBuf1)
        If MusicOnBuf2 <> "" Then SendToInt2(MusicOnBuf2)
    End Sub
End Class
Module ExtendedMethods
    <System.Runtime.CompilerServices.Extension()> Public Sub DoubleBuffered(ByVal dgv As DataGridView, ByVal [setting] As Boolean)
        Dim dgvType As Type = dgv.[GetType]()
        ' DoubleBuffered is protected on DataGridView, so it is reached by reflection with the
        ' Instance and NonPublic flags.
        Dim pi As PropertyInfo = dgvType.GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic)
        pi.SetValue(dgv, [setting], Nothing)
    End Sub
End Module
