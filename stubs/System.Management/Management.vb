' Stand-in for WMI (System.Management), a Windows service this machine lacks. It holds only what
' Module1.GetCpuID calls: Win32_Processor gives one processor whose ProcessorId is the first 16
' hex characters of /etc/machine-id, upper-cased, so it is the same on every run on this machine.
Public Class ManagementClass
    Private ReadOnly path As String

    Public Sub New(path As String)
        Me.path = path
    End Sub

    Public Function GetInstances() As ManagementObjectCollection
        Dim moc As New ManagementObjectCollection()
        If path = "Win32_Processor" Then
            Dim cpu As New ManagementObject()
            cpu.Properties("ProcessorId") = New PropertyData(Left(IO.File.ReadAllText("/etc/machine-id").Trim(), 16).ToUpperInvariant())
            moc.Add(cpu)
        End If
        Return moc
    End Function
End Class

Public Class ManagementObjectCollection
    Inherits Collections.ObjectModel.Collection(Of ManagementObject)
End Class

Public Class ManagementObject
    Public ReadOnly Properties As New Collections.Generic.Dictionary(Of String, PropertyData)
End Class

Public Class PropertyData
    Public ReadOnly Value As Object

    Public Sub New(value As Object)
        Me.Value = value
    End Sub
End Class
