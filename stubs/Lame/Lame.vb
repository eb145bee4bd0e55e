' Stands in for Lame.exe, the LAME MP3 encoder's Windows command-line program that the server starts beside
' itself to turn custom .wav sounds into .mp3 (Configuratie.LestijdGrid.vb, ConvertWavToMP3). It hands its arguments on
' to Debian's lame (/usr/bin/lame), with the Windows path separator "\" turned into "/", and ends with lame's
' exit code; lame writes to this program's standard output and error.
Module Lame

    Function Main(ByVal args() As String) As Integer
        Dim encoder As New Process
        encoder.StartInfo.FileName = "/usr/bin/lame"
        encoder.StartInfo.Arguments = String.Join(" ", args.Select(Function(a) """" & a.Replace("\", "/") & """"))
        encoder.StartInfo.UseShellExecute = False
        encoder.Start()
        encoder.WaitForExit()
        Return encoder.ExitCode
    End Function

End Module
