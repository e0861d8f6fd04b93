' Holds the database error list: each entry carries a numeric ID, a source method name and a
' message. The data methods add entries through the Friend Add overloads, and callers read them by
' index, by LastError or by Count, or clear them.
Namespace lbnDB
Public Class lbcError
    Public ID As Integer
    Public Source As String
    Public Message As String

    Public Sub Clear()
        Me.ID = 0
        Me.Source = ""
        Me.Message = ""
    End Sub

    Public Sub New(nID As Integer, sSource As String, sMessage As String)
        Me.ID = nID
        Me.Source = sSource
        Me.Message = sMessage
    End Sub

End Class

Public Class lbcErrors
    Private m_ObjList As List(Of lbcError)

    Public Sub New()
        m_ObjList = New List(Of lbcError)
    End Sub

    Public Function Count() As Integer
        Return m_ObjList.Count()
    End Function

    Default Public ReadOnly Property Item(nIndex As Integer) As lbcError
        Get
            Return m_ObjList(nIndex)
        End Get
    End Property

    Public Sub Clear()
        m_ObjList.Clear()
    End Sub

    Friend Sub Add(oError As lbcError)
        m_ObjList.Add(oError)
    End Sub

    ''' <summary>
    ''' Builds the entry, appends it to the end of the list and returns it, so the new entry is also
    ''' what LastError returns next.
    ''' </summary>
    Friend Function Add(nID As Integer, sSource As String, sMessage As String) As lbcError
        Dim oError As New lbcError(nID, sSource, sMessage)
        Add(oError)
        Return oError
    End Function

    Public ReadOnly Property LastError As lbcError
        Get
            ' Returns Nothing on an empty list instead of throwing an index error.
            If Count() > 0 Then
                Return Item(Count() - 1)
            Else
                Return Nothing
            End If
        End Get
    End Property

End Class
End Namespace
