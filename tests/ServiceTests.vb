Imports System.Management
Imports Microsoft.Win32
Imports StApp

''' <summary>
''' The server's Windows service through the stand-ins (stubs/ServiceTools, ServiceProcess, WMI):
''' StApp's OK registers it, StApp's start stops and removes it, the server sees whether it runs.
''' The service key is left to ServiceEx, sc and net, and read through WMI's Win32_Service: Mono keeps
''' the registry keys a process has used in memory, while those commands change them from outside.
''' </summary>
Public Class ServiceTests
    Implements IDisposable

    Const RegKey As String = "HKEY_CLASSES_ROOT\SHP8Plus\Registration"
    Shared ReadOnly Bin As String = StApp.My.Application.Info.DirectoryPath

    Public Sub New()
        ' sc and net are looked up on PATH, as the start commands set it.
        Dim Tools As String = Path.Combine(Bin, "tools")
        If Not Environment.GetEnvironmentVariable("PATH").Split(":"c).Contains(Tools) Then Environment.SetEnvironmentVariable("PATH", Tools & ":" & Environment.GetEnvironmentVariable("PATH"))
        Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Shell("net stop SHP8PlusServer", AppWinStyle.Hide, True)
        Shell(Bin & "\ServiceEx remove SHP8PlusServer", AppWinStyle.Hide, True)
    End Sub

    Private Shared Function Registered() As ManagementObject
        Return New ManagementObjectSearcher("SELECT * FROM Win32_Service WHERE Name = 'SHP8PlusServer'").Get().FirstOrDefault()
    End Function

    ''' <summary>The programs start ServiceEx, sc and net without waiting for them.</summary>
    Private Shared Function Eventually(ByVal condition As Func(Of Boolean)) As Boolean
        For i As Integer = 1 To 100
            If condition() Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    ''' <summary>A program of its own path that runs for a minute, registered as the service by ServiceEx.</summary>
    Private Shared Function StartRegisteredProgram() As Process
        Dim Exe As String = Path.Combine(Dialogs.TempDir(), "SHP8PlusServer.exe")
        File.Copy("/bin/sleep", Exe)
        File.WriteAllText(Path.Combine(Bin, "SHP8PlusServer.ini"), "[ServiceEx]" & vbCrLf & "ServiceExeFullPath = """ & Exe & """" & vbCrLf)
        Shell(Bin & "\ServiceEx install SHP8PlusServer", AppWinStyle.Hide, True)
        Return Process.Start(Exe, "60")
    End Function

    <Fact>
    Public Sub OKWritesTheSettingsAndRegistersTheService()
        Dim DataDir As String = Dialogs.TempDir()
        Dim f As New MainAutoRun
        Dialogs.Answering(Function(d) Dialogs.Reply(d, "OK"), Sub() Dialogs.Raise(f, "MainAutoRun_Load"))
        f.DirTb.Text = DataDir
        f.DataServerPort.Text = "43001"
        f.RadioNetwerk.Checked = True
        f.AutoStart.Checked = False
        f.SoftwareActivated = True
        Dialogs.Answering(Function(d) Dialogs.Reply(d, "OK"), Sub() Dialogs.Raise(f, "OKButton_Click"))
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(DataDir, Registry.GetValue(RegKey, "DATADIR", Nothing))
        Assert.Equal(f.MyIPCombo.Text & ":43001", Registry.GetValue(RegKey, "SERVERDATA", Nothing))
        Assert.Equal("NETWERK", Registry.GetValue(RegKey, "INTERFACE_TYPE", Nothing))
        Assert.True(File.Exists(Path.Combine(DataDir, "Clients.Dat")))
        Assert.Contains("StartNow=false", File.ReadAllText(Path.Combine(Bin, "SHP8PlusServer.ini")))
        Assert.True(Eventually(Function() Registered()?("Description") IsNot Nothing))
        Assert.Equal(Bin & "\SHP8PlusServer.exe", Registered()("PathName"))
    End Sub

    <Fact>
    Public Sub StAppsStartStopsAndRemovesTheService()
        Using p As Process = StartRegisteredProgram()
            ' The start ends the program without a CD code after the Serial dialog: the test stands
            ' behind that check with a code that the dialog refuses, and takes it away again.
            Registry.SetValue(RegKey, "CDCODE", "A0000-B0000-C0000-D0000-E0000")
            Try
                Dialogs.Answering(Function(d) Dialogs.Reply(d, "OK"), Sub() Dialogs.Raise(New MainAutoRun, "MainAutoRun_Activated"))
            Finally
                Registry.ClassesRoot.OpenSubKey("SHP8Plus\Registration", True).DeleteValue("CDCODE", False)
            End Try
            Assert.StartsWith("De service SHP8PlusServer is nog gestart", Dialogs.Messages.First())
            Assert.True(Eventually(Function() p.HasExited AndAlso Registered() Is Nothing))
        End Using
    End Sub

    <Fact>
    Public Sub TheServerSeesItsServiceOnlyWhileItsProgramRuns()
        Dim c As New SHP8_Plus_Server.Config
        Assert.False(c.CheckIfServiceIsRunning("SHP8Plusserver"))
        Using p As Process = StartRegisteredProgram()
            Assert.True(Eventually(Function() c.CheckIfServiceIsRunning("SHP8Plusserver")))
            Assert.True(GetType(SHP8_Plus_Server.Config).GetMethod("CheckService", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {"SHP8Plusserver"}))
            p.Kill()
            p.WaitForExit()
        End Using
        Assert.False(c.CheckIfServiceIsRunning("SHP8Plusserver"))
    End Sub
End Class
