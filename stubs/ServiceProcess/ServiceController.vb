' Stand-in for System.ServiceProcess.ServiceController (Windows' service manager), with the members
' SHP8 Plus calls. A service is registered when HKLM\SYSTEM\CurrentControlSet\Services\<name>
' exists, and runs while a process runs its ImagePath (see Services.vb).

Public Enum ServiceControllerStatus
    Stopped = 1
    StartPending = 2
    StopPending = 3
    Running = 4
    ContinuePending = 5
    PausePending = 6
    Paused = 7
End Enum

Public Class ServiceController
    Inherits ComponentModel.Component

    Public ReadOnly Property ServiceName As String

    Public Sub New(ByVal name As String)
        ServiceName = name
    End Sub

    Public ReadOnly Property Status As ServiceControllerStatus
        Get
            Dim imagePath As String = Services.ImagePath(ServiceName)
            If imagePath Is Nothing Then Throw New InvalidOperationException("Service " & ServiceName & " was not found on computer '.'.", New ComponentModel.Win32Exception(1060, "The specified service does not exist as an installed service"))
            Return If(Services.ProcessIds(imagePath).Count > 0, ServiceControllerStatus.Running, ServiceControllerStatus.Stopped)
        End Get
    End Property
End Class
