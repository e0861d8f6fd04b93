Imports System.IO

Namespace valtaTia
''' <summary>
''' Marker written before and after the records of a CUserAccessInfo file.
''' </summary>
Public Class CFileHeadEnd
    Implements IReadWrite
    Public Msg3 As String = ""

    Public Function ReadAll(ByVal rd As BinaryReader) As Boolean Implements IReadWrite.ReadAll
        Msg3 = rd.ReadString
        Return True
    End Function

    Public Function WriteAll(ByVal wt As BinaryWriter) As Boolean Implements IReadWrite.WriteAll
        wt.Write(Msg3)
        Return True
    End Function
End Class
End Namespace
