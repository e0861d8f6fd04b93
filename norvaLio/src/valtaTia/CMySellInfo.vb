Imports System.IO

Namespace valtaTia
''' <summary>
''' The seller's part of a CUserAccessInfo file. No caller sets any of its data, so it holds none.
''' </summary>
Public Class CMySellInfo
    Implements IReadWrite

    Public Function ReadAll(ByVal rd As BinaryReader) As Boolean Implements IReadWrite.ReadAll
        Return True
    End Function

    Public Function WriteAll(ByVal wt As BinaryWriter) As Boolean Implements IReadWrite.WriteAll
        Return True
    End Function
End Class
End Namespace
