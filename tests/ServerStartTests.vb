Imports System.Net.Sockets
Imports Microsoft.Win32

''' <summary>
''' The server's own start, as StApp's OK leaves it: settings in the registry, a data folder, and the
''' service registered and started by ServiceEx. Config_Load ends the program unless it runs as that
''' service; it ends by logging "Services gestart" after the grids are loaded and the data server listens.
''' </summary>
Public Class ServerStartTests
    <Fact>
    Public Sub TheServerStartsUnderItsServiceAndListens()
        Dim DataDir As String = Dialogs.TempDir()
        Dim Port As Integer = New Random().Next(43100, 43900)
        ' Mono writes a process's registry changes to disk a few seconds later; the server reads them from disk.
        Using Key As RegistryKey = Registry.ClassesRoot.CreateSubKey("SHP8Plus\Registration")
            Key.SetValue("DATADIR", DataDir)
            Key.SetValue("SERVERDATA", "127.0.0.1:" & Port)
            Key.SetValue("INTERFACE_TYPE", "NETWERK")
            Key.Flush()
        End Using
        Dim st As New StApp.MainAutoRun
        st.DirTb.Text = DataDir
        st.ClientGrid.RowCount = 4
        st.SaveClients()
        Dim Bin As String = StApp.My.Application.Info.DirectoryPath
        File.WriteAllText(Path.Combine(Bin, "SHP8PlusServer.ini"), "[ServiceEx]" & vbCrLf & "ServiceExeFullPath = """ & Bin & "\SHP8PlusServer.exe""" & vbCrLf & "StartNow=true" & vbCrLf)

        Using New ServiceTests
            Shell(Bin & "\ServiceEx install SHP8PlusServer", AppWinStyle.Hide, True)
            Dim Log As String = Path.Combine(DataDir, "Log.txt")
            Dim Until As Date = Now.AddSeconds(90)
            While Not (File.Exists(Log) AndAlso File.ReadAllText(Log).Contains("Services gestart")) And Now < Until
                Threading.Thread.Sleep(250)
            End While
            Assert.Contains("Services gestart", File.ReadAllText(Log))
            Using Client As New TcpClient
                Client.Connect("127.0.0.1", Port)
                Assert.True(Client.Connected)
            End Using
        End Using
    End Sub
End Class
