' Stand-in for Windows' sc (service control) command, the subcommands SHP8 Plus uses:
' "sc description NAME TEXT", "sc config NAME depend= A/B", "sc delete NAME".

Module Sc
    Function Run(ByVal args() As String) As Integer
        If args.Length < 2 Then Return Fail(1, "Usage: sc description|config|delete NAME ...")
        Dim keyName As String = Services.KeyName(args(1))
        If keyName Is Nothing Then Return Fail(1060, "[SC] OpenService FAILED 1060:" & vbLf & vbLf & "The specified service does not exist as an installed service.")
        Using key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Services.ServicesKey & "\" & keyName, True)
            Select Case args(0).ToLowerInvariant()
                Case "description"
                    key.SetValue("Description", String.Join(" ", args.Skip(2)))
                    key.Flush()
                    Console.WriteLine("[SC] ChangeServiceConfig2 SUCCESS")
                Case "config"
                    For i = 2 To args.Length - 2 Step 2
                        ' Any option but depend= fails with error 87 here, unlike Windows' sc
                        ' config, which also takes options such as start= and binpath=.
                        If args(i).ToLowerInvariant() <> "depend=" Then Return Fail(87, "[SC] ChangeServiceConfig FAILED 87:" & vbLf & vbLf & "The parameter is incorrect.")
                        key.SetValue("DependOnService", args(i + 1).Split("/"c), Microsoft.Win32.RegistryValueKind.MultiString)
                    Next
                    key.Flush()
                    Console.WriteLine("[SC] ChangeServiceConfig SUCCESS")
                Case "delete"
                    key.Close()
                    DeleteService(keyName)
                    Console.WriteLine("[SC] DeleteService SUCCESS")
                Case Else
                    Return Fail(1, "Usage: sc description|config|delete NAME ...")
            End Select
        End Using
        Return 0
    End Function
End Module
