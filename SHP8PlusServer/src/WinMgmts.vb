' Stands in for the VB run-time's GetObject("winmgmts:"), WMI's scripting service (SWbemServices),
' which fails under Mono ("Cannot create ActiveX component"). ExecQuery answers through
' System.Management (stubs/WMI); each object found shows the properties the code reads as members.
Module WinMgmts
    Public Function GetObject(ByVal PathName As String) As Object
        If PathName <> "winmgmts:" Then Return Interaction.GetObject(PathName)
        Return New SWbemServices
    End Function
End Module

Public Class SWbemServices
    Public Function ExecQuery(ByVal Query As String) As Object
        Dim found As New List(Of SWbemObject)
        For Each mo As Management.ManagementObject In New Management.ManagementObjectSearcher(Query).Get()
            found.Add(New SWbemObject(mo))
        Next
        Return found
    End Function
End Class

Public Class SWbemObject
    Private ReadOnly mo As Management.ManagementObject
    Public Sub New(ByVal mo As Management.ManagementObject)
        Me.mo = mo
    End Sub
    Public ReadOnly Property Name As String
        Get
            Return mo("Name")
        End Get
    End Property
End Class
