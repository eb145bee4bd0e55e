' Stands in for CoreAudioApi, the Windows Core Audio (MMDevice API) wrapper through which the server reads and
' sets the master volume of the default playback device (Configuratie.vb, SetVol and GetVol). Core Audio is a
' Windows COM API; here the default playback device is one device of this process that keeps its volume and
' never throws.
Namespace Global.CoreAudioApi

    Public Enum EDataFlow
        eRender
    End Enum

    Public Enum ERole
        eMultimedia
    End Enum

    Public Class MMDeviceEnumerator
        Private Shared ReadOnly DefaultDevice As New MMDevice

        Public Function GetDefaultAudioEndpoint(ByVal dataFlow As EDataFlow, ByVal role As ERole) As MMDevice
            Return DefaultDevice
        End Function
    End Class

    Public Class MMDevice
        Public ReadOnly Property AudioEndpointVolume As New AudioEndpointVolume
    End Class

    Public Class AudioEndpointVolume
        ' 0 to 1, as Core Audio gives it; a device starts at full volume.
        Public Property MasterVolumeLevelScalar As Single = 1
    End Class

End Namespace
