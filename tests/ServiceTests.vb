Imports System.Management
Imports Microsoft.Win32
Imports StApp

''' <summary>
''' The server's Windows service through the stand-ins (stubs/ServiceTools, ServiceProcess, WMI):
''' StApp's OK registers and starts it, StApp's start stops and removes it, the server sees whether it runs.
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
    Public Sub OKWritesTheSettingsAndRegistersAndStartsTheServer()
        ' A fresh installation: none of the settings are on disk, where the server reads them.
        Using Key As RegistryKey = Registry.ClassesRoot.CreateSubKey("SHP8Plus\Registration")
            For Each Name As String In {"DATADIR", "SERVERDATA", "INTERFACE_TYPE"}
                Key.DeleteValue(Name, False)
            Next
            Key.Flush()
        End Using
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\install_VCX", False)
        Dim f As New MainAutoRun
        Dialogs.Answering(Function(d) Dialogs.Reply(d, "OK"), Sub() Dialogs.Raise(f, "MainAutoRun_Load"))
        ' The data folder is chosen with NewDir, whose tree reaches the folders under the home folder;
        ' the files it holds are backed up on OK.
        Dim DataDir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), Path.GetRandomFileName())
        Directory.CreateDirectory(DataDir)
        Try
            File.WriteAllText(Path.Combine(DataDir, "Lestijden.Dat"), "")
            Dialogs.Answering(Function(d)
                                  Dim Tree As TreeView = Dialogs.All(Of TreeView)(d).FirstOrDefault()
                                  If Tree Is Nothing Then Return False
                                  CallByName(Tree, "SelectedPath", CallType.Let, DataDir)
                                  Return Dialogs.Click(d, "OK")
                              End Function, Sub() Dialogs.Raise(f, "NewDir_Click"))
            Assert.Equal(DataDir, f.DirTb.Text)
            f.LastBackupDir = DataDir & "\"
            Dim Port As Integer = New Random().Next(43100, 43900)
            f.DataServerPort.Text = Port.ToString
            ' The server and its client on this machine's loopback address.
            f.MyIPCombo.SelectedIndex = f.MyIPCombo.Items.Add("127.0.0.1")
            f.ClientGrid.Item("CLIPAdres", 0).Value = "127.0.0.1"
            f.RadioNetwerk.Checked = True
            f.SoftwareActivated = True
            Dialogs.Answering(Function(d) Dialogs.Reply(d, "OK"), Sub() Dialogs.Raise(f, "OKButton_Click"))
            Assert.Empty(Dialogs.Messages)
            Assert.Equal(DataDir, Registry.GetValue(RegKey, "DATADIR", Nothing))
            Assert.Equal("127.0.0.1:" & Port, Registry.GetValue(RegKey, "SERVERDATA", Nothing))
            Assert.Equal("NETWERK", Registry.GetValue(RegKey, "INTERFACE_TYPE", Nothing))
            Assert.True(File.Exists(Path.Combine(DataDir, "Clients.Dat")))
            Assert.Single(Directory.GetFiles(DataDir, "*.bck"))
            Assert.Equal(Bin & "\VCProX.ocx", Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\install_VCX\VCProX.ocx", "Path", Nothing))
            Assert.Contains("StartNow=true", File.ReadAllText(Path.Combine(Bin, "SHP8PlusServer.ini")))
            Assert.True(Eventually(Function() Registered()?("Description") IsNot Nothing))
            Assert.Equal(Bin & "\SHP8PlusServer.exe", Registered()("PathName"))

            ' "direct starten": the server starts under its service, loads the data folder and listens.
            Dim Log As String = Path.Combine(DataDir, "Log.txt")
            Dim Until As Date = Now.AddSeconds(90)
            While Not (File.Exists(Log) AndAlso File.ReadAllText(Log).Contains("Services gestart")) And Now < Until
                Threading.Thread.Sleep(250)
            End While
            Assert.Contains("Services gestart", File.ReadAllText(Log))
            Using Client As New Net.Sockets.TcpClient
                Client.Connect("127.0.0.1", Port)
                Assert.True(Client.Connected)
            End Using
        Finally
            Dispose()
            Directory.Delete(DataDir, True)
        End Try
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
