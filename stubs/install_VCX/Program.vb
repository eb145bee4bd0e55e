' Stand-in for install_VCX.exe, the installer that registers the audio ActiveX control:
' "install_VCX CONTROL.ocx "/i:LICENSEE|KEY" [/q]". An ActiveX control cannot be loaded here, so it
' records the registration it is asked for in HKLM\SOFTWARE\install_VCX\<control file name>
' (Path, License); /q: no messages.

Module Program
    Function Main(ByVal args() As String) As Integer
        ' A switch is "/" and one letter (/q, /i:...); a path here may start with "/" too.
        Dim control As String = args.FirstOrDefault(Function(a) Not (a.StartsWith("/") AndAlso (a.Length = 2 OrElse a(2) = ":"c)))
        Dim quiet As Boolean = args.Contains("/q")
        If control Is Nothing Then Return Say(1, "Usage: install_VCX CONTROL.ocx [/i:LICENSE] [/q]", False)
        Dim keyName As String = "SOFTWARE\install_VCX\" & IO.Path.GetFileName(control.Replace("\"c, "/"c))
        Using key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(keyName)
            key.SetValue("Path", control)
            key.SetValue("License", If(args.FirstOrDefault(Function(a) a.StartsWith("/i:")), "/i:").Substring(3))
        End Using
        Return Say(0, control & " registered.", quiet)
    End Function

    Private Function Say(ByVal code As Integer, ByVal message As String, ByVal quiet As Boolean) As Integer
        If Not quiet Then Console.WriteLine(message)
        Return code
    End Function
End Module
