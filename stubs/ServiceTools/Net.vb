' Stand-in for Windows' net command, the subcommand SHP8 Plus uses: "net stop NAME" ends the
' process that runs the service's program, and unregisters a service marked for deletion.

Module Net
    Function Run(ByVal args() As String) As Integer
        If args.Length <> 2 OrElse args(0).ToLowerInvariant() <> "stop" Then Return Fail(1, "Usage: net stop NAME")
        Dim keyName As String = Services.KeyName(args(1))
        If keyName Is Nothing Then Return Fail(2, "The service name is invalid.")
        Dim imagePath As String = Services.ImagePath(keyName)
        Dim pids = Services.ProcessIds(imagePath)
        If pids.Count = 0 Then Return Fail(2, "The " & keyName & " service is not started.")
        Console.WriteLine("The " & keyName & " service is stopping.")
        For Each pid In pids
            Process.GetProcessById(pid).Kill()
        Next
        While Services.ProcessIds(imagePath).Count > 0
            Threading.Thread.Sleep(100)
        End While
        Services.KeyName(keyName)   ' drops the key if it was marked for deletion
        Console.WriteLine("The " & keyName & " service was stopped successfully.")
        Return 0
    End Function
End Module
