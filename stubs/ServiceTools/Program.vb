' Stand-in for Windows' service commands ServiceEx, sc and net: this one program acts as the command
' whose name it is started under. Their shared state is the service's registry key, see
' stubs/ServiceProcess/Services.vb.

Module Program
    Function Main(ByVal args() As String) As Integer
        Using TakeLock()
            Select Case Path.GetFileNameWithoutExtension(Reflection.Assembly.GetEntryAssembly().Location).ToLowerInvariant()
                Case "sc" : Return Sc.Run(args)
                Case "net" : Return Net.Run(args)
                Case Else : Return ServiceEx.Run(args)
            End Select
        End Using
    End Function

    ''' <summary>Mono keeps a registry key in one file that a change rewrites whole, and the programs
    ''' start these commands without waiting (sc description and sc config at once): one command at a
    ''' time changes the services. A lock left by a killed command is taken over after 30 seconds.</summary>
    Private Function TakeLock() As FileStream
        Dim lockFile As String = Path.Combine(Path.GetTempPath(), "ServiceTools.lock")
        Do
            Try
                Return New FileStream(lockFile, FileMode.CreateNew, FileAccess.Write, FileShare.None, 1, FileOptions.DeleteOnClose)
            Catch ex As IOException
                If File.Exists(lockFile) AndAlso File.GetLastWriteTimeUtc(lockFile) < Date.UtcNow.AddSeconds(-30) Then File.Delete(lockFile)
                Threading.Thread.Sleep(50)
            End Try
        Loop
    End Function

    ''' <summary>Unregisters a service. A running one is only marked for deletion (DeleteFlag), as on
    ''' Windows: its key goes when its program stops.</summary>
    Sub DeleteService(ByVal keyName As String)
        Dim running As Boolean = Services.ProcessIds(Services.ImagePath(keyName)).Count > 0
        Using allServices = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Services.ServicesKey, True)
            If Not running Then
                allServices.DeleteSubKeyTree(keyName)
            Else
                Using key = allServices.OpenSubKey(keyName, True)
                    key.SetValue("DeleteFlag", 1)
                    key.Flush()
                End Using
            End If
        End Using
    End Sub

    Function Fail(ByVal code As Integer, ByVal message As String) As Integer
        Console.Error.WriteLine(message)
        Return code
    End Function
End Module
