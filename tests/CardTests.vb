Imports SHP8_Plus_Server

' Interface-card commands, relay builders and card inputs. In network mode the two cards are
' loopback listeners that keep every text the server sends them (one connection per send).
Public Class CardTests

    ''' <summary>The server in network mode with card k1 as interface 1 (and client 1) and k2 as interface 2.</summary>
    Private Shared Function Server(ByVal k1 As Listener, ByVal k2 As Listener) As Config
        Variables.DemoMode = False
        Variables.DataDir = Dialogs.TempDir() & "/"
        Variables.Int1Active = True
        Variables.Int2Active = True
        ' No job runs, no frame waits, all inputs are NO: interface 1's were seen open, interface 2's not yet.
        Variables.AlarmOn = False : Variables.CalAlarmOn = False : Variables.StilAlarmOn = False : Variables.BHVAlarmOn = False
        Variables.CallOn = False : Variables.MusicOn = False : Variables.LTOn = False
        Variables.Ser1Queue.Clear() : Variables.Ser2Queue.Clear()
        Variables.InputMask = New String("0"c, 16) : Variables.InputMask2 = ""
        Variables.InputsInt1_NO_NC_Mask = "000000000" : Variables.InputsInt2_NO_NC_Mask = "000000000"
        Variables.ClientActiveTimer(0) = 30
        PlayMP3.InitializeBackgroundWorker()   ' as Config_Load does
        PlayMP3_2.InitializeBackgroundWorker_2()
        Dim f As New Config
        f.NetwerkRadio.Checked = True
        f.ClientGrid.RowCount = 4
        f.ClientGrid.Item("CLActive", 0).Value = True
        f.ClientGrid.Item("CLIPAdres", 0).Value = "127.0.0.1"
        f.ClientGrid.Item("CLDataPort", 0).Value = k1.Port.ToString
        f.AudioStreamingGrid.RowCount = 2
        For r As Integer = 0 To 1
            f.AudioStreamingGrid.Item("AudioIntActive", r).Value = True
            f.AudioStreamingGrid.Item("AudioIntIP", r).Value = "127.0.0.1"
            f.AudioStreamingGrid.Item("AudioIntDataPort", r).Value = If(r = 0, k1, k2).Port.ToString
        Next
        ' Config_Load makes these columns.
        For Each kolom As String In {"LT2", "Input1", "Input3", "Input9"}
            f.LokalenGrid.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = kolom})
        Next
        Return f
    End Function

    ''' <summary>A room w_ff_r (interface, card, relay), ticked in one column.</summary>
    Private Shared Function Lokaal(ByVal f As Config, ByVal nr As String, ByVal kolom As String, Optional ByVal actief As Boolean = True, Optional ByVal blocked As Boolean = False) As DataGridViewRow
        Dim i As Integer = f.LokalenGrid.Rows.Add()
        f.LokalenGrid("NrCol", i).Value = nr
        f.LokalenGrid("LokActive", i).Value = actief
        f.LokalenGrid("BlockCol", i).Value = blocked
        f.LokalenGrid(kolom, i).Value = True
        Return f.LokalenGrid.Rows(i)
    End Function

    <Fact>
    Public Sub CommandsSendTheirFramesWithXorChecksum()
        Using k1 As New Listener, k2 As New Listener, f As Config = Server(k1, k2)
            f.SendSatReq1()
            f.SendSatReq2()
            f.SendGetInputs1()
            f.SendReset1()
            f.SendStatus1("100000000000000")
            Assert.True(k1.Got("I0400010D0008O"))
            Assert.True(k2.Got("I0400010D0008O"))
            Assert.True(k1.Got("I040001010004O"))
            Assert.True(k1.Got("I0200FEFCO"))
            Assert.EndsWith("      Config fout reset int. 1" & vbNewLine, File.ReadAllText(Variables.DataDir & "Log.txt"))
            Assert.True(k1.Got("CardStatus1" & Chr(255) & f.MyIPCombo.Text & Chr(255) & f.DataServerPort.Text & Chr(255) & "100000000000000"))

            ' A contact type changed on interface 2 re-reads interface 2's inputs.
            Variables.StartupFlag = False
            f.Int1InputsGrid.RowCount = 8
            f.Int2InputsGrid.RowCount = 8
            f.Int2InputsGrid.Item("Int2ContactType", 0).Value = "NC"
            ' A slave ticked and unticked again shows the master's rooms only.
            Lokaal(f, "1_00_1", "Input1")
            Lokaal(f, "1_01_1", "Input1")
            f.CheckBoxInt1_01.Checked = True
            f.CheckBoxInt1_01.Checked = False
            Variables.StartupFlag = True
            Assert.True(k2.Got("I040001010004O"))
            Assert.Equal({"1_00_1"}, Variables.VisibleRows)
            Assert.Equal({0}, Variables.VisibleRowIndex)
        End Using
    End Sub

    <Fact>
    Public Sub InputBuilderSwitchesVisibleActiveUnblockedRoomsOnTickedPresentCards()
        Using k1 As New Listener, k2 As New Listener, f As Config = Server(k1, k2)
            f.SerieleRadio.Checked = True
            Lokaal(f, "1_00_1", "Input3")
            Lokaal(f, "1_00_2", "Input3", blocked:=True)
            Lokaal(f, "1_00_3", "Input3", actief:=False)
            Lokaal(f, "1_00_4", "Input3").Visible = False
            Lokaal(f, "1_00_5", "Input1")
            Lokaal(f, "1_01_2", "Input3")   ' extension card 1 (address 2): ticked and present
            Lokaal(f, "1_02_1", "Input3")   ' card 2: ticked, absent
            Lokaal(f, "1_03_1", "Input3")   ' card 3: present, not ticked
            Lokaal(f, "2_00_3", "Input3")
            f.CheckBoxInt1_01.Checked = True
            f.CheckBoxInt1_02.Checked = True
            Variables.CardStatus1 = "101000000000000"
            Dim PC As String = "I0500030B00020FO" & vbTab
            Assert.Equal("I0600030A0001000EO" & vbTab & "I0602030A0002000FO" & vbTab & PC, f.SetRelaysInputRS232_1(3, True))
            Assert.Equal("I0600030A0004000BO" & vbTab & PC, f.SetRelaysInputRS232_2(3, True))

            ' An Omroep input holds its rooms for the microphone call, which brings its own audio.
            f.SetOmroep(True, 3)
            Assert.Equal("I0600030A0001000EO" & vbTab & "I0602030A0002000FO" & vbTab, f.SetRelaysInputOmroepRS232_1(0))
        End Using
    End Sub

    <Fact>
    Public Sub InputFramesStartMuziekLestijdBHVAndOntruiming()
        Using k1 As New Listener, k2 As New Listener, f As Config = Server(k1, k2)
            Lokaal(f, "1_00_2", "Input1")
            Lokaal(f, "1_00_3", "LT2")
            Lokaal(f, "1_00_4", "Input3")
            Lokaal(f, "1_00_1", "Input9")
            f.SoundsGrid.RowCount = 8
            f.SoundsGrid.Item("SoundsCombo", 1).Value = "Toon 2"
            f.SoundsGrid.Item("RS232Volume", 1).Value = 0.5
            f.Int1InputsGrid.RowCount = 8
            f.Int2InputsGrid.RowCount = 8
            f.Int1InputsGrid.Item("Int1InputActive", 0).Value = True
            f.Int1InputsGrid.Item("Int1InputFunction", 0).Value = "Muziek"
            f.Int1InputsGrid.Item("Int1InputActive", 1).Value = True
            f.Int1InputsGrid.Item("Int1InputFunction", 1).Value = "Lestijd 2"
            f.Int1InputsGrid.Item("Int1InputActive", 2).Value = True
            f.Int1InputsGrid.Item("Int1InputFunction", 2).Value = "BHV 1"
            f.OtherSoundCombo.Items.AddRange({"Toon 1", "Toon 2"})
            f.OtherSoundsGrid.RowCount = 1
            f.OtherSoundsGrid.Item("OtherSoundDescription", 0).Value = "BHV 1"
            f.OtherSoundsGrid.Item("OtherSoundCombo", 0).Value = "Toon 2"
            f.OtherSoundsGrid.Item("OtherSoundVolume", 0).Value = 0.5
            f.Int2InputsGrid.Item("Int2InputActive", 0).Value = True
            f.Int2InputsGrid.Item("Int2InputFunction", 0).Value = "Ontruiming"
            ' Input 9 is made NC in the grid: an open contact is active.
            Variables.StartupFlag = False
            f.Int2InputsGrid.Item("Int2ContactType", 0).Value = "NC"
            Variables.StartupFlag = True

            ' Interface 1, input 1 on: music in the rooms of Input1.
            Variables.Ser1Queue.Enqueue("I0600010100010007O")
            Dialogs.Raise(f, "SerialTimer_Tick")
            Assert.True(Variables.MusicOn)
            Assert.True(k1.Got("I0600030A0002000DO"))

            ' Input 2 on as well: bell 2 rings in the rooms of LT2, on the card's own player.
            Variables.Ser1Queue.Enqueue("I0600010100030005O")
            Dialogs.Raise(f, "SerialTimer_Tick")
            Assert.True(Variables.ManualLT)
            Assert.True(k1.Got("I0600030A0004000BO" & "I0500030B00101DO"))
            Dim until As Date = Now.AddSeconds(20)
            While Variables.LTOn And Now < until
                Variables.LestijdCancel = True
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While

            ' Input 3 on as well: BHV 1 in the rooms of Input3, and its sound on both cards.
            Variables.Ser1Queue.Enqueue("I0600010100070001O")
            Dialogs.Raise(f, "SerialTimer_Tick")
            Assert.True(Variables.BHVAlarmOn)
            Assert.True(k1.Got("I0600030A00080007O"))
            Assert.True(k1.Got("S0010502"))
            Assert.True(k2.Got("S0010502"))

            ' Input 3 off again: the BHV alarm ends and both cards' audio goes off.
            Dim m As String = Nothing
            While k2.Messages.TryDequeue(m)
            End While
            Variables.Ser1Queue.Enqueue("I0600010100030005O")
            Dialogs.Raise(f, "SerialTimer_Tick")
            Assert.False(Variables.BHVAlarmOn)
            Assert.True(k1.Got("I0500030B00000DO"))
            Assert.True(k2.Got("I0500030B00000DO"))

            ' Interface 2, input 1 (input 9) open: evacuation in the rooms of Input9.
            Variables.Ser2Queue.Enqueue("I0600010100000006O")
            Dialogs.Raise(f, "SerialTimer2_Tick")
            Assert.True(Variables.AlarmOn)
            Assert.True(k1.Got("I0600030A0001000EO"))
            Variables.AlarmOn = False
            Variables.MusicOn = False
        End Using
    End Sub

    <Fact>
    Public Sub BellSlotsEmptyAtEachMinuteAndWhileAnAlarmBlocksTheBells()
        Using k1 As New Listener, k2 As New Listener, f As Config = Server(k1, k2)
            ' An alarm blocks the bells: the eight slots 1-8 are emptied, none is kept for later.
            Variables.AlarmOn = True
            Variables.LTPlayList(8) = "Toon 1"
            Dialogs.Raise(f, "LestijdenBackgroundWorker_DoWork", New ComponentModel.DoWorkEventArgs(Nothing))
            Assert.Equal("", Variables.LTPlayList(8) & "")
            Variables.AlarmOn = False

            ' A new minute empties the slots before the groups whose time it is fill them again.
            Variables.ComportCount = My.Computer.Ports.SerialPortNames.Count
            Variables.SoundCardCount = f.CountSoundCards()
            Variables.LTBlockedToday = False
            Variables.MinuteChange = ""
            f.LTTableGrid.RowCount = 8
            Variables.LTPlayList(8) = "Toon 1"
            Dialogs.Raise(f, "SecondTimer_Tick")
            Assert.Equal("", Variables.LTPlayList(8) & "")
        End Using
    End Sub

End Class
