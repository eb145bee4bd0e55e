' Holds the Config form's state flags, per-index boolean tables, fixed command strings and machine
' identifiers that the rest of the partial class reads and updates, plus its constructor and
' disposal.
Partial Public Class Config
    Inherits System.Windows.Forms.Form

    Dim EscFlag As Boolean = False

    Private LTDagClipbord(0) As String
    Private FirstGetStatus1 As Boolean = True
    Private FirstGetStatus2 As Boolean = True

    ''' <summary>
    ''' Declared with upper bound 242, so each of these three arrays has 243 elements, indexed 0 to
    ''' 242, all starting False.
    ''' </summary>
    Private InpOmroepCheck(242) As Boolean
    Private InpOmroepCheckMic1(242) As Boolean
    Private InpOmroepCheckMic2(242) As Boolean

    Private LTInput As Integer = -1
    Public MicCall As Integer = -1
    Public MicLed1On As Boolean = False
    Public MicLed2On As Boolean = False
    Public MicLed3On As Boolean = False
    Public MicLed4On As Boolean = False
    Public Reset1Done As Integer = 0
    Public Reset2Done As Integer = 0
    Public TempStatus1 As Integer = 5
    Public TempStatus2 As Integer = 5

    Public AudioIntPC = "I0500030B00020FO"
    Public AudioIntLineIn = "I0500030B00010CO"
    Public AudioIntMic1 = "I0500030B000409O"
    Public AudioIntMic2 = "I0500030B000805O"
    Public AudioIntIpam = "I0500030B00101DO"
    Public AudioIntAllOff = "I0500030B00000DO"
    Public PlayAudio2Loop As Boolean = False

    ''' <summary>
    ''' Field initializers run before the constructor body, so both identifier lookups happen before
    ''' InitializeComponent builds the controls.
    ''' </summary>
    Private CPUserial As String = GetCPUId()
    Private HDserial As String = GetHDSerial()
    Private AppNaam As String = "SHP8PLUS2718179"

    'Required by the Windows Form Designer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally, so the base form is disposed even if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
