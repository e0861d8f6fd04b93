' Stand-in for the host's WMI (System.Management), which CpuInfo asks for the processor id and
' which does not work under Mono. It answers the one query CpuInfo makes, Win32_Processor, with
' one processor whose ProcessorId is the first 16 hex digits of the MD5 of the machine name.
' Declared in norvaLio.melvaRix, so CpuInfo's names resolve here before its System.Management import.
Namespace melvaRix
Public Class ManagementObjectSearcher
    Implements System.IDisposable
    Public Sub New(ByVal sQuery As String)
    End Sub
    Public Sub Dispose() Implements System.IDisposable.Dispose
    End Sub
    Public Function [Get]() As ManagementObjectCollection
        Dim oProcessor As New ManagementObject
        Dim sId As String = valtaTia.lbcMD5.GetMd5Hash(Environment.MachineName).Substring(0, 16).ToUpper
        oProcessor.Properties.Add(New PropertyData With {.Name = "ProcessorId", .Value = sId})
        Return New ManagementObjectCollection From {oProcessor}
    End Function
End Class
Public Class ManagementObjectCollection
    Inherits System.Collections.Generic.List(Of ManagementObject)
    Implements System.IDisposable
    Public Sub Dispose() Implements System.IDisposable.Dispose
    End Sub
End Class
Public Class ManagementObject
    Public ReadOnly Properties As New System.Collections.Generic.List(Of PropertyData)
End Class
Public Class PropertyData
    Public Name As String
    Public Value As Object
End Class
End Namespace
