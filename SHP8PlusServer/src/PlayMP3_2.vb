Imports System.ComponentModel

''' <summary>
''' The second player, for the looped alarm sounds (evacuation, silent alarm, BHV): an alarm plays on beside the
''' bells and pre-tones of PlayMP3, whose engine it shares.
''' </summary>
Module PlayMP3_2
    Public MP3BackgroundWorker_2 As BackgroundWorker

    Public Sub InitializeBackgroundWorker_2()
        MP3BackgroundWorker_2 = NewPlayWorker()
    End Sub

    Public Sub PlayerMP3_2(ByVal File As String, ByVal Device As Integer, ByVal Volume As Single, ByVal Looping As Boolean)
        StartPlay(MP3BackgroundWorker_2, File, Device, Volume, Looping)
    End Sub

    Public Sub PlayerMP3Stop_2()
        MP3BackgroundWorker_2.CancelAsync()
    End Sub

End Module
