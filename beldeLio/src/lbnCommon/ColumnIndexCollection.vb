' Keeps an ID per column position on top of an integer array, assigning IDs on first request and
' swapping them when two columns trade places.
Namespace lbnCommon
    Public Class ColumnIndexCollection
        Inherits MyIntArray

        ''' <summary>
        ''' A value below 1 counts as unassigned; the first request stores a newly allocated ID, so
        ''' later calls for that position return it.
        ''' </summary>
        Public Function GetColumnID(ByVal nIndex As Integer) As Integer
            If Me.ColumnID(nIndex) < 1 Then
                Me.ColumnID(nIndex) = AllocID()
            End If
            Return Me.ColumnID(nIndex)
        End Function

        Default Public Property ColumnID(ByVal nIndex As Integer) As Integer
            Get
                Return Item(nIndex)
            End Get
            Set(ByVal Value As Integer)
                Item(nIndex) = Value
            End Set
        End Property

        Public Sub New(ByVal nDefColumnCount As Integer)
            MyBase.New(nDefColumnCount)
        End Sub

        Friend Sub ExchangeTwoColumns(ByVal ColumnA As Integer, ByVal ColumnB As Integer)
            Dim nTemp As Integer
            nTemp = ColumnID(ColumnA)
            ColumnID(ColumnA) = ColumnID(ColumnB)
            ColumnID(ColumnB) = nTemp

        End Sub
    End Class
End Namespace
