Imports System.ComponentModel
Imports NAudio.Wave

''' <summary>
''' The player of the bells and pre-tones: plays a sound file of Geluiden\ with NAudio on a WaveOut device in
''' MP3BackgroundWorker, once or looped; DonePlay tells that a sound ended without PlayerMP3Stop. PlayMP3_2 plays
''' the looped alarms with the same engine (NewPlayWorker, StartPlay).
''' </summary>
Module PlayMP3
    Public WithEvents MP3BackgroundWorker As BackgroundWorker

    ''' <summary>
    ''' A sound ended by itself (or could not be played); Config_Load hands it to PlayAudio_DonePlayEvent.
    ''' </summary>
    Public Event DonePlay As EventHandler

    Public Sub InitializeBackgroundWorker()
        MP3BackgroundWorker = NewPlayWorker()
    End Sub

    ''' <summary>
    ''' Stops what still plays, then plays File on WaveOut device Device (-1: the default device) at Volume (0-1),
    ''' again and again while Looping.
    ''' </summary>
    Public Sub PlayerMP3(ByVal File As String, ByVal Device As Integer, ByVal Volume As Single, ByVal Looping As Boolean)
        StartPlay(MP3BackgroundWorker, File, Device, Volume, Looping)
    End Sub

    Public Sub PlayerMP3Stop()
        MP3BackgroundWorker.CancelAsync()
    End Sub

    Private Sub MP3BackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles MP3BackgroundWorker.RunWorkerCompleted
        If Not e.Cancelled Then RaiseEvent DonePlay(sender, EventArgs.Empty)
    End Sub

    Friend Function NewPlayWorker() As BackgroundWorker
        Dim worker As New BackgroundWorker
        worker.WorkerSupportsCancellation = True
        AddHandler worker.DoWork, AddressOf PlayWork
        Return worker
    End Function

    ''' <summary>
    ''' Cancels the sound the worker still plays and waits until it has stopped (DoEvents lets its end come in
    ''' when it was started on the UI thread), then starts the new one.
    ''' </summary>
    Friend Sub StartPlay(ByVal worker As BackgroundWorker, ByVal File As String, ByVal Device As Integer, ByVal Volume As Single, ByVal Looping As Boolean)
        worker.CancelAsync()
        While worker.IsBusy
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        worker.RunWorkerAsync(New Object() {File, Device, Volume, Looping})
    End Sub

    ''' <summary>
    ''' Plays until the end (or, looped, until cancelled). A missing file (a row without a sound) or no WaveOut
    ''' device ends at once. WaveOut.DeviceCount throws where winmm is missing; it is asked before any player
    ''' is made, since a NAudio player made there can end the program from its finalizer.
    ''' </summary>
    Private Sub PlayWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim worker As BackgroundWorker = sender
        Dim args() As Object = e.Argument
        Dim File As String = args(0)
        If IO.File.Exists(File) AndAlso WaveOutPresent() Then
            Using reader As New Mp3FileReader(File), output As New WaveOutEvent
                output.DeviceNumber = args(1)
                output.Init(reader)
                output.Volume = args(2)
                Do
                    reader.Position = 0
                    output.Play()
                    While output.PlaybackState = PlaybackState.Playing And Not worker.CancellationPending
                        Threading.Thread.Sleep(50)
                    End While
                Loop While args(3) And Not worker.CancellationPending
                output.Stop()
            End Using
        End If
        e.Cancel = worker.CancellationPending
    End Sub

    Private Function WaveOutPresent() As Boolean
        Try
            Return WaveOut.DeviceCount > 0
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
