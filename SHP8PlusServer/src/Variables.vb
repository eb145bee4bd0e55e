''' <summary>
''' State shared by the Config form, its background workers and the other forms and modules.
''' </summary>
Module Variables
    'Alarmen, omroep en lestijden
    Public AlarmOn As Boolean
    Public BHVAlarmOn As Boolean
    Public StilAlarmOn As Boolean
    Public CalAlarmOn As Boolean
    Public LTOn As Boolean
    Public CallOn As Boolean
    Public MusicOn As Boolean
    Public PCCallOn As Boolean
    Public SystemBusy As Boolean
    Public DemoMode As Boolean
    Public LicenseActivated As Boolean
    ''' <summary>
    ''' Starts True, while every other Boolean here starts False.
    ''' </summary>
    Public StartupFlag As Boolean = True
    Public SendToAllBusy As Boolean
    Public StartSelftestPeriod As Boolean
    ''' <summary>
    ''' YearCalender.TestBlocked resets this to False and then sets it to True when today lies in
    ''' any HolydayTable row's Van to Tot range, both ends included.
    ''' </summary>
    Public LTBlockedToday As Boolean
    Public ManualLT As Boolean
    Public Int1Active As Boolean
    Public Int2Active As Boolean
    'Stopverzoeken en relais commando's voor de workers
    Public CallCancel As Boolean
    Public CalamiteitenCancel As Boolean
    Public LestijdCancel As Boolean
    Public CallBuffer As String = ""
    Public CalamiteitenBuffer As String = ""
    Public MusicOnBuf1 As String = ""
    Public MusicOnBuf2 As String = ""
    'Wachtrijen en tellers
    Public NetwStringQueue As New Queue(Of String)
    Public Ser1Queue As New Queue(Of String)
    Public Ser2Queue As New Queue(Of String)
    ''' <summary>
    ''' VB array bounds are upper indices, so this holds four entries, 0 to 3.
    ''' </summary>
    Public ClientActiveTimer(3) As Integer
    Public StatusTimer1 As Integer
    Public StatusTimer2 As Integer
    Public WatchdogCounter1 As Integer
    Public WatchdogCounter2 As Integer
    Public WatchdogCounter3 As Integer
    Public ComportCount As Integer
    Public SoundCardCount As Integer
    'Interface en relais status
    Public CardStatus1 As String = ""
    Public CardStatus2 As String = ""
    Public InputMask As String = ""
    Public InputMask2 As String = ""
    ''' <summary>
    ''' An upper bound of 16 gives 17 entries, 0 to 16.
    ''' </summary>
    Public InputChanged1(16) As Boolean
    Public InputChanged2(16) As Boolean
    Public InputsInt1_NO_NC_Mask As String = ""
    Public InputsInt2_NO_NC_Mask As String = ""
    ''' <summary>
    ''' Upper bounds of 2, 14 and 9 give 3 by 15 by 10 entries.
    ''' </summary>
    Public RelayBits(2, 14, 9) As Boolean
    Public RelayBytes1(14) As Integer
    Public RelaisBits1 As Integer
    Public RelaisBits2 As Integer
    Public DCFTimeDate As Date
    'Lestijden, tonen en vakanties
    Public LTGrp(8, 7, 101) As String
    Public LTPlayList(8) As String
    Public GroupsActive(7) As Boolean
    Public ToonDescription As New List(Of String)
    ''' <summary>
    ''' TestBlocked reads the Van and Tot columns of each row through CDate and compares only their
    ''' date parts with Today, so a one-day period has Van equal to Tot.
    ''' </summary>
    Public HolydayTable As New DataTable
    Public MinuteChange As String
    'Paden, netwerk en licentie
    Public DataDir As String = ""
    Public LastBackupDir As String
    Public LicentieCode As String
    Public CurrentIP As String
    Public CurrentNTP As String = ""
    Public AllComPorts As String
    Public SoundCardList As New List(Of String)
    Public VisibleRows As New List(Of String)
    Public VisibleRowIndex As New List(Of Integer)
    ''' <summary>
    ''' Starts at -1, a value no zero-based index takes.
    ''' </summary>
    Public ClientCall As Integer = -1
End Module
