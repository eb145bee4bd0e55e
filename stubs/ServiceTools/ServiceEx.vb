' Stand-in for ServiceEx, the tool that registers a program as a Windows service:
' "ServiceEx install NAME" reads NAME.ini beside it ([ServiceEx] ServiceExeFullPath, Start, StartNow)
' and registers HKLM\SYSTEM\CurrentControlSet\Services\NAME; StartNow=true starts the program.
' "ServiceEx remove NAME" unregisters it.

Module ServiceEx
    Function Run(ByVal args() As String) As Integer
        If args.Length <> 2 Then Return Fail(1, "Usage: ServiceEx install|remove NAME")
        Dim keyName As String = Services.KeyName(args(1))
        Select Case args(0).ToLowerInvariant()
            Case "install"
                If keyName IsNot Nothing Then Return Fail(1073, "The specified service already exists.")
                Dim ini = ReadIni(Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location), args(1) & ".ini"))
                If Not ini.ContainsKey("ServiceExeFullPath") Then Return Fail(2, "ServiceExeFullPath is missing in " & args(1) & ".ini")
                Using key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(Services.ServicesKey & "\" & args(1))
                    key.SetValue("ImagePath", ini("ServiceExeFullPath"))
                    key.SetValue("DisplayName", args(1))
                    key.SetValue("Type", 16)
                    key.SetValue("Start", Array.IndexOf({"boot", "system", "auto", "demand", "disabled"}, If(ini.ContainsKey("Start"), ini("Start").ToLowerInvariant().Replace("manual", "demand"), "demand")))
                    key.Flush()
                End Using
                Console.WriteLine("Service " & args(1) & " installed.")
                If ini.ContainsKey("StartNow") AndAlso ini("StartNow").ToLowerInvariant() = "true" Then StartProgram(ini("ServiceExeFullPath"), ini.ContainsKey("desktop") AndAlso ini("desktop").ToLowerInvariant() = "true")
            Case "remove"
                If keyName Is Nothing Then Return Fail(1060, "The specified service does not exist as an installed service.")
                DeleteService(keyName)
                Console.WriteLine("Service " & args(1) & " removed.")
            Case Else
                Return Fail(1, "Usage: ServiceEx install|remove NAME")
        End Select
        Return 0
    End Function

    ''' <summary>The keys of the [ServiceEx] section, values without surrounding quotes.</summary>
    Private Function ReadIni(ByVal iniFile As String) As Dictionary(Of String, String)
        Dim values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim section As String = ""
        For Each line In File.ReadAllLines(iniFile).Select(Function(l) l.Trim())
            If line.StartsWith("[") Then
                section = line.Trim("["c, "]"c)
            ElseIf line.Contains("=") AndAlso Not line.StartsWith(";") AndAlso section.Equals("ServiceEx", StringComparison.OrdinalIgnoreCase) Then
                values(line.Substring(0, line.IndexOf("=")).Trim()) = line.Substring(line.IndexOf("=") + 1).Trim().Trim(""""c)
            End If
        Next
        Return values
    End Function

    ''' <summary>Starts the program as the service manager would: detached from the caller, under mono,
    ''' in its own folder, without console, with the settings the installation runs under. Without
    ''' desktop (desktop = false) it gets a display of its own, as a service has no user's desktop.
    ''' Windows' service manager sees the caller's registry changes at once, while Mono writes them to
    ''' disk 3 seconds after the first change: the program starts 4 seconds after this command.</summary>
    Private Sub StartProgram(ByVal program As String, ByVal desktop As Boolean)
        Dim psi As New ProcessStartInfo("/bin/sh", "-c '(sleep 4; exec setsid " & If(desktop, "", "xvfb-run -a ") & "mono ""$0"") </dev/null >/dev/null 2>&1 &' '" & Services.UnixPath(program).Replace("'", "'\''") & "'")
        psi.UseShellExecute = False
        psi.WorkingDirectory = Path.GetDirectoryName(Services.UnixPath(program))
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("LANG") = "nl_NL.ISO-8859-1"
        ' sc and net on its PATH, as Windows' System32 is on a service's.
        psi.EnvironmentVariables("PATH") = Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location), "tools") & ":" & psi.EnvironmentVariables("PATH")
        Process.Start(psi).WaitForExit()
    End Sub
End Module
