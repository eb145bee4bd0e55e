' Helpers for the configuration form: listing sound devices through WMI, setting the system clock
' from a list of NTP servers, converting between integers and binary text, and pausing by
' busy-waiting. The sound device query fills a detail list box and the shared SoundCardList, which
' then feeds SoundCardsCombo. GetNTPTime reads servers from NTPListBox and writes the chosen
' server and sync moment back to form fields.
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports System.Text
Imports System.Security.Permissions
Imports System.Net.Sockets
Imports System.IO.Ports

Partial Public Class Config
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Haal alle aanwezige Soundcards op.
    ''' </summary>
    Private Sub listSoundcards()
        ListBox1.Items.Clear()
        Using searcher As New System.Management.ManagementObjectSearcher( _
            "SELECT * FROM Win32_SoundDevice")
            For Each device As System.Management.ManagementObject In searcher.Get()
                ListBox1.Items.Add("Name - " & device.GetPropertyValue("Name").ToString())
                ' Manufacturer and Status are joined without ToString, so a null property value
                ' shows as empty text.
                ListBox1.Items.Add("Manufacturer - " & device.GetPropertyValue("Manufacturer"))
                ListBox1.Items.Add("DeviceID - " & device.GetPropertyValue("DeviceID").ToString())
                ListBox1.Items.Add("Status - " & device.GetPropertyValue("Status"))
                ListBox1.Items.Add("---------------------------------------")
            Next
        End Using
        ' A second query over the same class collects only names into SoundCardList, which this
        ' method does not clear, and the combo is then filled from that whole list.
        Using searchsoundcards As New System.Management.ManagementObjectSearcher( _
          "SELECT * FROM Win32_SoundDevice")
            For Each searchsoundcard As System.Management.ManagementObject In searchsoundcards.Get()
                SoundCardList.Add(searchsoundcard.GetPropertyValue("Name").ToString())

            Next
        End Using

        For i = 0 To SoundCardList.Count - 1
            SoundCardsCombo.Items.Add(SoundCardList.Item(i))
        Next
    End Sub

    ''' <summary>
    ''' Haal de NTP Tijd van de NTP server.
    ''' </summary>
    Public Function GetNTPTime() As String
        CurrentNTP = ""
        ' Servers are tried in list order. The first whose time has a year above 2000 is accepted,
        ' and assigning Today and TimeOfDay sets the system date and time.
        For i = 0 To NTPListBox.Items.Count - 1
            NTPTime = (DNSIP.GetNTPTime(NTPListBox.Items.Item(i)))
            If NTPTime.Year > 2000 Then
                CurrentNTP = NTPListBox.Items.Item(i)
                Today = NTPTime
                TimeOfDay = NTPTime
                Exit For
            End If
        Next
        ' If no server qualifies, CurrentNTP stays empty and an empty string is returned, yet
        ' LastSync still shows the current moment.
        TimeserverTxt.Text = CurrentNTP
        LastSync.Text = Format(Now, "dd-MM-yy  HH:mm:ss")
        Return CurrentNTP
    End Function

    ''' <summary>
    ''' Integer naar binair
    ''' </summary>
    ''' <param name="intValue">The integer value.</param>
    Public Shared Function IntToBin(ByVal intValue As Integer) As String
        Dim objStringBuilder As StringBuilder = New StringBuilder()
        Dim intTemp As Integer = intValue
        ' Repeated halving prepends each remainder: 6 gives 0, then 1, then 1, so "110". An input
        ' of 0 returns an empty string.
        Do Until intTemp = 0
            objStringBuilder.Insert(0, (intTemp Mod 2).ToString())
            intTemp = intTemp \ 2
        Loop
        Return objStringBuilder.ToString()
    End Function

    ''' <summary>
    ''' Binair naar Decimaal.
    ''' </summary>
    Public Function BinToDec(ByVal ans As String) As Double
        Dim total As Double, temp As Double, exp As Integer, bin As Double
        Dim digit As String
        exp = 0
        ' Digits are read right to left with weight 2^exp, so "101" gives 1 + 0 + 4 = 5. Any other
        ' character shows a message and returns 0.
        For i = ans.Length - 1 To 0 Step -1
            digit = ans.Substring(i, 1)
            If Not (digit = "0" Or digit = "1") Then
                total = 0
                MessageBox.Show("Incorrect entry.  ")
                Exit For
            Else
                Double.TryParse(digit, temp)
                bin = temp * Math.Pow(2, exp)
                total += bin
                exp += 1
            End If
        Next
        Return total
    End Function

    ''' <summary>
    ''' Timer Function Met Doevents.
    ''' </summary>
    Function WaitDoevents(ByVal Msec As Integer)
        Dim startTime As DateTime = Now
        Dim endTime As DateTime = startTime.AddMilliseconds(Msec)
        ' Spins until the clock passes the end time while DoEvents keeps the form responsive. A
        ' zero or negative Msec returns at once.
        Do While endTime > Now
            Application.DoEvents()
        Loop
    End Function

    Function WaitDoeventsBackground(ByVal Msec As Integer)
        Dim startTime As DateTime = Now
        Dim endTime As DateTime = startTime.AddMilliseconds(Msec)
        Do While endTime > Now
            Application.DoEvents()
        Loop
    End Function

    ''' <summary>
    ''' Timer Function Met Noevents.
    ''' </summary>
    Function WaitNoevents(ByVal Msec As Integer) As Integer
        Dim startTime As DateTime = Now
        Dim endTime As DateTime = startTime.AddMilliseconds(Msec)
        ' The empty loop spins without pumping messages, so the form stops responding for Msec.
        Do While endTime > Now
        Loop
        Return 0
    End Function

End Class
