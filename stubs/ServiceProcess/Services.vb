' Stand-in for the state Windows' service manager keeps: the registered services are the keys under
' HKLM\SYSTEM\CurrentControlSet\Services, and a service runs while a process runs its ImagePath
' (the program itself, or mono running it). Shared by System.ServiceProcess, stubs/ServiceTools and
' stubs/WMI (Win32_Service).

Friend Module Services
    Public Const ServicesKey As String = "SYSTEM\CurrentControlSet\Services"

    ''' <summary>The registered key name of a service (service names ignore case), or Nothing. A key
    ''' marked for deletion (DeleteFlag) goes once its program no longer runs, as on Windows.</summary>
    Public Function KeyName(ByVal name As String) As String
        ForgetCachedKeys()
        Using services = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ServicesKey, True)
            If services Is Nothing Then Return Nothing
            Dim found = services.GetSubKeyNames().FirstOrDefault(Function(k) String.Equals(k, name, StringComparison.OrdinalIgnoreCase))
            If found Is Nothing Then Return Nothing
            Using key = services.OpenSubKey(found)
                If CInt(key.GetValue("DeleteFlag", 0)) = 0 OrElse ProcessIds(CStr(key.GetValue("ImagePath", ""))).Count > 0 Then Return found
            End Using
            services.DeleteSubKeyTree(found)
            Return Nothing
        End Using
    End Function

    ''' <summary>Mono keeps each registry key a process has read in memory for the life of the process
    ''' (Microsoft.Win32.KeyHandler), while the services are changed by other processes (ServiceEx, sc,
    ''' net): their keys are read afresh, as Windows' service manager answers.</summary>
    Public Sub ForgetCachedKeys()
        Dim handler As Type = GetType(Microsoft.Win32.RegistryKey).Assembly.GetType("Microsoft.Win32.KeyHandler")
        If handler Is Nothing Then Return
        Dim dirs = CType(handler.GetField("dir_to_handler", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), Collections.IDictionary)
        SyncLock handler
            For Each cached In dirs.Keys.Cast(Of String)().Where(Function(d) d.ToLowerInvariant().Contains("/currentcontrolset/services/")).ToList()
                dirs.Remove(cached)
            Next
        End SyncLock
    End Sub

    ''' <summary>The registered ImagePath of a service, or Nothing when it is not registered.</summary>
    Public Function ImagePath(ByVal name As String) As String
        Dim found As String = KeyName(name)
        If found Is Nothing Then Return Nothing
        Using key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ServicesKey & "\" & found)
            Return CStr(key.GetValue("ImagePath", ""))
        End Using
    End Function

    ''' <summary>A Windows path as this machine names it: no quotes, / for \ (as MONO_IOMAP=all).</summary>
    Public Function UnixPath(ByVal path As String) As String
        Return path.Trim().Trim(""""c).Replace("\"c, "/"c)
    End Function

    ''' <summary>The ids of the processes that run the program at imagePath: the program itself, or
    ''' mono with it as its assembly. Names compare without case, as under MONO_IOMAP=all.</summary>
    Public Function ProcessIds(ByVal imagePath As String) As List(Of Integer)
        Dim result As New List(Of Integer)
        Dim program As String = UnixPath(imagePath)
        If program = "" Then Return result
        For Each procDir In Directory.GetDirectories("/proc")
            Dim pid As Integer
            If Not Integer.TryParse(Path.GetFileName(procDir), pid) Then Continue For
            Try
                Dim args = File.ReadAllText(procDir & "/cmdline").Split(ChrW(0))
                Dim exe As String = args(0)
                If Path.GetFileName(exe).StartsWith("mono") OrElse Path.GetFileName(exe) = "cli" Then exe = args.Skip(1).FirstOrDefault(Function(a) Not a.StartsWith("-"))
                If exe Is Nothing OrElse exe = "" Then Continue For
                If Not exe.StartsWith("/") Then exe = Path.Combine(ReadLink(procDir & "/cwd"), exe)
                If String.Equals(Path.GetFullPath(UnixPath(exe)), Path.GetFullPath(program), StringComparison.OrdinalIgnoreCase) Then result.Add(pid)
            Catch ex As Exception
                ' The process ended while it was read, or is not ours to read.
            End Try
        Next
        Return result
    End Function

    Private Declare Function unix_readlink Lib "libc" Alias "readlink" (ByVal path As String, ByVal buf As Byte(), ByVal size As IntPtr) As IntPtr

    Private Function ReadLink(ByVal link As String) As String
        Dim buf(4095) As Byte
        Dim n As Integer = unix_readlink(link, buf, New IntPtr(buf.Length)).ToInt32()
        If n < 0 Then Throw New IOException("readlink " & link)
        Return Text.Encoding.UTF8.GetString(buf, 0, n)
    End Function
End Module
