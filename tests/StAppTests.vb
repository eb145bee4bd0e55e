Imports Microsoft.Win32
Imports StApp

Public Class StAppTests
    ''' <summary>
    ''' Registry.GetValue path of the registration key; the Serial test reads CDCODE here before and
    ''' after the dialog to prove a refused code is never written.
    ''' </summary>
    Const RegKey As String = "HKEY_CLASSES_ROOT\SHP8Plus\Registration"

    ''' <summary>
    ''' Raises the form's Load handler with every dialog answered OK, then points DirTb at the given
    ''' data folder or, when none is passed, at a fresh temporary folder.
    ''' </summary>
    Private Shared Function Loaded(ByVal f As MainAutoRun, Optional ByVal DataDir As String = Nothing) As MainAutoRun
        Dialogs.Answering(Function(d) Dialogs.Reply(d, "OK"), Sub() Dialogs.Raise(f, "MainAutoRun_Load"))
        f.DirTb.Text = If(DataDir, Dialogs.TempDir())
        Return f
    End Function

    <Fact>
    Public Sub BackupThenRestoreRoundTripsTheSectionsAndTheClients()
        ' A folder without AudioStreaming.Dat, the last section.
        Dim Names() As String = {"ABData2", "Clients", "Config", "Inputs", "Lestijden", "GrpData", "Lokaal", "Users"}
        ' Two separate folders, so every .Dat file found in Target after the restore can only have
        ' come from the backup.
        Dim Source As String = Dialogs.TempDir(), Target As String = Dialogs.TempDir()
        Dim f As MainAutoRun = Loaded(StApp.My.MyProject.Forms.MainAutoRun, Source)
        For Each n As String In Names
            ' Each file holds its own name three times, such as "Users,Users,Users", so a section
            ' restored under the wrong name shows up in the comparisons below.
            File.WriteAllText(Path.Combine(Source, n & ".Dat"), String.Join(",", Enumerable.Repeat(n, 3)))
        Next
        f.ClientGrid.Item("CLIPAdres", 1).Value = "127.0.0.5"
        f.SaveClients()
        ' The trailing backslash makes the backup land in Source itself, where the single .bck
        ' file is then looked up; Single also fails if Backup wrote more than one.
        f.LastBackupDir = Source & "\"
        Assert.True(f.Backup(True, False))
        Dim Bck As String = Directory.GetFiles(Source, "*.bck").Single()

        ' The restore ends in OK, which saves the grid's clients: the grid holds others until then.
        f.ClientGrid.Item("CLIPAdres", 1).Value = "127.0.0.6"
        f.DirTb.Text = Target
        f.SoftwareActivated = True
        f.RadioNetwerk.Checked = True
        f.AutoStart.Checked = False
        Dim Shown As New List(Of String)
        ' ServiceTests puts the tools folder on PATH and stops and removes SHP8PlusServer both on
        ' construction and on Dispose, so the restore's OK starts from, and leaves behind, no
        ' registered service.
        Using New ServiceTests
            Dialogs.Answering(Function(d)
                                  If d.Text = "Open" Then
                                      ' The exact type check skips controls derived from ComboBox;
                                      ' the empty one is taken as the file name box and given the
                                      ' backup's path.
                                      Dialogs.All(Of ComboBox)(d).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.Text = "").Text = Bck
                                      Return Dialogs.Click(d, "Open")
                                  ElseIf TypeOf d Is RestoreConfig Then
                                      ' Records the sections the restore dialog offers and
                                      ' preselects, by the names of its visible checked boxes.
                                      Shown.AddRange(Dialogs.All(Of CheckBox)(d).Where(Function(c) c.Visible And c.Checked).Select(Function(c) c.Name))
                                      Return Dialogs.Click(d, "OK")
                                  End If
                                  ' Any other question raised during the restore is declined.
                                  Return Dialogs.Reply(d, "No")
                              End Function, Sub() f.Restore())
        End Using

        ' One checked box for each of the eight sections written to Source; AudioStreaming has no
        ' file in the backup.
        Assert.Equal(8, Shown.Count)
        ' Under 12500 items the rooms section comes back as ABData.Dat.
        Assert.Equal(File.ReadAllText(Path.Combine(Source, "ABData2.Dat")), File.ReadAllText(Path.Combine(Target, "ABData.Dat")))
        ' ABData2 is skipped here because it was compared above under its restored name.
        For Each n As String In Names.Skip(1)
            Assert.Equal(File.ReadAllText(Path.Combine(Source, n & ".Dat")), File.ReadAllText(Path.Combine(Target, n & ".Dat")))
        Next
        Assert.False(File.Exists(Path.Combine(Target, "AudioStreaming.Dat")))
    End Sub

    <Fact>
    Public Sub SaveClientsThenLoadClientsKeepsTheGrid()
        Dim f As MainAutoRun = Loaded(New MainAutoRun)
        ' The embedded quotes and the non-ASCII letter check that the client file keeps such text
        ' intact through save and load.
        f.ClientGrid.Item("CLDescription", 1).Value = "Conciërge ""A"""
        f.ClientGrid.Item("CLIPAdres", 1).Value = "127.0.0.2"
        f.ClientGrid.Item("CLActive", 1).Value = True
        f.SaveClients()
        ' Emptying the grid means every value asserted below must come back from LoadClients.
        f.ClientGrid.Rows.Clear()
        f.LoadClients()
        ' LoadClients rebuilds four rows; row 2 was never edited, so its CLActive cell stays
        ' False.
        Assert.Equal(4, f.ClientGrid.RowCount)
        Assert.Equal("Conciërge ""A""", f.ClientGrid.Item("CLDescription", 1).Value)
        Assert.Equal("127.0.0.2", f.ClientGrid.Item("CLIPAdres", 1).Value)
        Assert.True(f.ClientGrid.Item("CLActive", 1).Value)
        Assert.False(f.ClientGrid.Item("CLActive", 2).Value)
        Assert.Equal("43000", f.ClientGrid.Item("DataPort", 3).Value)
    End Sub

    <Fact>
    Public Sub AnInvalidAddressOrPortStopsOK()
        Dim f As MainAutoRun = Loaded(New MainAutoRun)
        f.SoftwareActivated = True
        ' 300 is outside the 0–255 range of an IPv4 octet.
        f.ClientGrid.Item("CLIPAdres", 1).Value = "300.1.1.1"
        Dialogs.Answering(Function(d) Dialogs.Reply(d, "OK"), Sub() Dialogs.Raise(f, "OKButton_Click"))
        Assert.Equal({"Er is een ongeldig client IP adres ingevoerd"}, Dialogs.Messages)
        Assert.False(f.OKPressed)

        f.ClientGrid.Item("CLIPAdres", 1).Value = "127.0.0.1"
        ' 70000 is above 65535, the largest TCP port.
        f.ClientGrid.Item("DataPort", 1).Value = "70000"
        Dialogs.Answering(Function(d) Dialogs.Reply(d, "OK"), Sub() Dialogs.Raise(f, "OKButton_Click"))
        Assert.Equal({"Er is een ongeldige client poort ingevoerd"}, Dialogs.Messages)
        Assert.False(f.OKPressed)

        ' A port that is no number at all.
        f.ClientGrid.Item("DataPort", 1).Value = "poort"
        Dialogs.Answering(Function(d) Dialogs.Reply(d, "OK"), Sub() Dialogs.Raise(f, "OKButton_Click"))
        Assert.Equal({"Er is een ongeldige client poort ingevoerd"}, Dialogs.Messages)
        ' With the client port valid again, only the server port can fail.
        f.ClientGrid.Item("DataPort", 1).Value = "43000"
        f.DataServerPort.Text = "poort"
        Dialogs.Answering(Function(d) Dialogs.Reply(d, "OK"), Sub()
                                                                  ' Both the Leave handler and OK report the bad
                                                                  ' server port, which gives the two identical
                                                                  ' messages expected below.
                                                                  Dialogs.Raise(f, "DataServerPort_Leave")
                                                                  Dialogs.Raise(f, "OKButton_Click")
                                                              End Sub)
        Assert.Equal({"Er is een ongeldige server poort ingevoerd", "Er is een ongeldige server poort ingevoerd"}, Dialogs.Messages)
        Assert.False(f.OKPressed)
    End Sub

    <Fact>
    Public Sub TheSerialDialogRefusesAWrongCDCode()
        ' Snapshot of CDCODE; the refused code must leave it unchanged.
        Dim Before As Object = Registry.GetValue(RegKey, "CDCODE", Nothing)
        Dim s As New Serial
        For Each t As TextBox In {s.Seg1CDcode, s.Seg2CDcode, s.Seg3CDcode, s.Seg4CDcode, s.Seg5CDcode}
            t.Text = "12345"
        Next
        Dialogs.Answering(Function(d) Dialogs.Reply(d, "OK"), Sub() Dialogs.Raise(s, "Button1_Click"))
        Assert.StartsWith("De ingevoerde CD code is incorrect!", Dialogs.Messages.Single())
        ' After a refusal the dialog stays open for another try.
        Assert.False(s.IsDisposed)
        Assert.Equal(Before, Registry.GetValue(RegKey, "CDCODE", Nothing))
    End Sub

    <Fact>
    Public Sub TheActivationRefusesAWrongLicenceCode()
        Dim f As New MainAutoRun
        For Each t As TextBox In {f.TextBox2, f.TextBox3, f.TextBox4, f.TextBox5, f.TextBox6}
            t.Text = "AAAAA"
        Next
        Dialogs.Answering(Function(d) Dialogs.Reply(d, "OK"), Sub() Dialogs.Raise(f, "Button2_Click"))
        Assert.StartsWith("De ingevoerde licentiecode is ongeldig.", Dialogs.Messages.Single())
        Assert.False(f.SoftwareActivated)
        ' A refused licence neither activates the software nor writes Reg.cob next to the program.
        Assert.False(File.Exists(Path.Combine(StApp.My.Application.Info.DirectoryPath, "Reg.cob")))
    End Sub

    <Fact>
    Public Sub RetrieveLicentieRefusesAWrongLengthOrChecksum()
        Dim f As New MainAutoRun
        ' RetrieveLicentie returns 0 when it refuses a code; 71 characters is one short of the
        ' 72-character length tested next.
        Assert.Equal(0, f.RetrieveLicentie(New String("A"c, 71)))
        ' 72 characters whose positions 40, 43, 46 and 49 do not hold the sum of the others.
        Assert.Equal(0, f.RetrieveLicentie(New String("A"c, 72)))
    End Sub
End Class
