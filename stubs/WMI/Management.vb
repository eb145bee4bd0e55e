' Stand-in for System.Management (WMI) with the members SHP8 Plus calls. The classes are answered
' from this machine: Win32_Processor and Win32_LogicalDisk from /proc/cpuinfo and /etc/machine-id,
' Win32_SoundDevice from /proc/asound, Win32_PnPEntity from the serial ports in /dev, Win32_Service
' from the registered services in HKLM\SYSTEM\CurrentControlSet\Services.

Public Class ManagementException
    Inherits SystemException
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class

Public Class PropertyData
    Public ReadOnly Property Name As String
    Public ReadOnly Property Value As Object
    Public Sub New(ByVal name As String, ByVal value As Object)
        Me.Name = name
        Me.Value = value
    End Sub
End Class

Public Class ManagementObject
    Private ReadOnly values As Dictionary(Of String, Object)

    ''' <summary>An object path such as Win32_LogicalDisk.DeviceID="C:".</summary>
    Public Sub New(ByVal path As String)
        ' Only a path of the form Class.Key="value" is accepted, unlike System.Management, which
        ' also takes a namespace prefix and several keys.
        Dim m = Text.RegularExpressions.Regex.Match(path, "^(\w+)\.(\w+)=""(.*)""$")
        If Not m.Success Then Throw New ManagementException("Invalid object path")
        values = Wmi.Instances(m.Groups(1).Value).FirstOrDefault(Function(i) String.Equals(CStr(i(m.Groups(2).Value)), m.Groups(3).Value, StringComparison.OrdinalIgnoreCase))
        ' The lookup happens and throws here in the constructor, while System.Management binds the
        ' object lazily and throws only when a property is first read.
        If values Is Nothing Then Throw New ManagementException("Not found")
    End Sub

    Friend Sub New(ByVal values As Dictionary(Of String, Object))
        Me.values = values
    End Sub

    Public ReadOnly Property Properties(ByVal propertyName As String) As PropertyData
        Get
            Return New PropertyData(propertyName, Me(propertyName))
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
        Get
            If Not values.ContainsKey(propertyName) Then Throw New ManagementException("Not found")
            Return values(propertyName)
        End Get
    End Property

    Public Function GetPropertyValue(ByVal propertyName As String) As Object
        Return Me(propertyName)
    End Function
End Class

Public Class ManagementObjectCollection
    Inherits ObjectModel.ReadOnlyCollection(Of ManagementObject)
    Friend Sub New(ByVal className As String, Optional ByVal whereName As String = Nothing, Optional ByVal whereValue As String = Nothing)
        MyBase.New(Wmi.Instances(className).Where(Function(i) whereName Is Nothing OrElse String.Equals(CStr(i(whereName)), whereValue, StringComparison.OrdinalIgnoreCase)).Select(Function(i) New ManagementObject(i)).ToList())
    End Sub
End Class

Public Class ManagementClass
    Private ReadOnly className As String
    Public Sub New(ByVal path As String)
        className = path
    End Sub
    Public Function GetInstances() As ManagementObjectCollection
        Return New ManagementObjectCollection(className)
    End Function
End Class

Public Class ManagementObjectSearcher
    Inherits ComponentModel.Component
    Private ReadOnly query As String
    Public Sub New(ByVal queryString As String)
        query = queryString
    End Sub

    ''' <summary>Answers "SELECT ... FROM class [WHERE prop = 'value']" (WQL string escapes \\ and \').</summary>
    Public Function [Get]() As ManagementObjectCollection
        ' The select list is ignored, so every property comes back, and only one equality test is
        ' understood; System.Management returns just the selected properties and takes full WQL
        ' conditions.
        Dim m = Text.RegularExpressions.Regex.Match(query, "^\s*select\s+.+?\s*from\s+(\w+)(?:\s+where\s+(\w+)\s*=\s*'((?:[^'\\]|\\.)*)')?\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase)
        If Not m.Success Then Throw New ManagementException("Invalid query")
        If Not m.Groups(2).Success Then Return New ManagementObjectCollection(m.Groups(1).Value)
        Return New ManagementObjectCollection(m.Groups(1).Value, m.Groups(2).Value, Text.RegularExpressions.Regex.Replace(m.Groups(3).Value, "\\(.)", "$1"))
    End Function
End Class

Friend Module Wmi
    ''' <summary>The instances of a WMI class, each a property table, read from this machine now.</summary>
    Function Instances(ByVal className As String) As List(Of Dictionary(Of String, Object))
        Dim result As New List(Of Dictionary(Of String, Object))
        Select Case className.ToLowerInvariant()
            Case "win32_processor"
                For Each cpu In CpuInfo()
                    result.Add(Row("DeviceID", "CPU" & result.Count, "Name", Field(cpu, "model name"), "Manufacturer", Field(cpu, "vendor_id"), "ProcessorId", ProcessorId(cpu)))
                Next
            Case "win32_logicaldisk"
                ' The one disk is the system drive, named as the program's SystemDrive names it.
                Dim id As String = File.ReadAllText("/etc/machine-id").Trim()
                ' Only one disk is returned, unlike Win32_LogicalDisk on Windows, which has an
                ' instance for each drive.
                result.Add(Row("DeviceID", Environment.GetEnvironmentVariable("SystemDrive") & "", "VolumeSerialNumber", id.Substring(0, 8).ToUpperInvariant()))
            Case "win32_sounddevice"
                If File.Exists("/proc/asound/cards") Then
                    For Each line In File.ReadAllLines("/proc/asound/cards")
                        Dim c = Text.RegularExpressions.Regex.Match(line, "^\s*(\d+)\s+\[(\S+)\s*\]:\s*(.*?)\s+-\s+(.*)$")
                        If c.Success Then result.Add(Row("Name", c.Groups(4).Value, "Manufacturer", c.Groups(3).Value, "DeviceID", "card" & c.Groups(1).Value, "Status", "OK"))
                    Next
                End If
            Case "win32_pnpentity"
                ' Only serial ports are listed, while Win32_PnPEntity on Windows has an instance
                ' for every Plug and Play device.
                For Each port In Directory.GetFiles("/dev", "ttyS*").Concat(Directory.GetFiles("/dev", "ttyUSB*"))
                    result.Add(Row("Name", "Communications Port (" & port & ")", "Caption", "Communications Port (" & port & ")", "DeviceID", port))
                Next
            Case "win32_service"
                Services.ForgetCachedKeys()
                Using registered = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Services.ServicesKey)
                    If registered IsNot Nothing Then
                        For Each name In registered.GetSubKeyNames()
                            Using key = registered.OpenSubKey(name)
                                ' Only these four properties exist, so reading others such as
                                ' State or StartMode throws, unlike Win32_Service on Windows.
                                result.Add(Row("Name", name, "DisplayName", key.GetValue("DisplayName", name), "PathName", key.GetValue("ImagePath"), "Description", key.GetValue("Description")))
                            End Using
                        Next
                    End If
                End Using
            Case Else
                Throw New ManagementException("Invalid class")
        End Select
        Return result
    End Function

    Private Function Row(ByVal ParamArray nameValues() As Object) As Dictionary(Of String, Object)
        Dim d As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For i = 0 To nameValues.Length - 1 Step 2
            d(CStr(nameValues(i))) = nameValues(i + 1)
        Next
        Return d
    End Function

    Private Function CpuInfo() As List(Of String)
        Return File.ReadAllText("/proc/cpuinfo").Split({vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(b) b.Contains("processor")).ToList()
    End Function

    Private Function Field(ByVal block As String, ByVal name As String) As String
        Dim m = Text.RegularExpressions.Regex.Match(block, "^" & name & "\s*:\s*(.*)$", Text.RegularExpressions.RegexOptions.Multiline)
        Return If(m.Success, m.Groups(1).Value.Trim(), "")
    End Function

    ''' <summary>As Windows: CPUID leaf 1 EDX (feature flags) then EAX (signature), 16 hex digits.</summary>
    Private Function ProcessorId(ByVal cpu As String) As String
        Dim edxFlags() As String = {"fpu", "vme", "de", "pse", "tsc", "msr", "pae", "mce", "cx8", "apic", "", "sep", "mtrr", "pge", "mca", "cmov", "pat", "pse36", "pn", "clflush", "", "dts", "acpi", "mmx", "fxsr", "sse", "sse2", "ss", "ht", "tm", "ia64", "pbe"}
        Dim flags = Field(cpu, "flags").Split(" "c)
        Dim edx As UInteger = 0
        For bit = 0 To 31
            If edxFlags(bit) <> "" AndAlso flags.Contains(edxFlags(bit)) Then edx = edx Or (1UI << bit)
        Next
        Dim family = Val(Field(cpu, "cpu family")), model = Val(Field(cpu, "model")), stepping = Val(Field(cpu, "stepping"))
        Dim eax As UInteger = CUInt(stepping) Or CUInt(model Mod 16) << 4 Or CUInt(Math.Min(family, 15)) << 8 Or CUInt(model \ 16) << 16 Or CUInt(Math.Max(family - 15, 0)) << 20
        Return edx.ToString("X8") & eax.ToString("X8")
    End Function
End Module
