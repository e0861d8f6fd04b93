' Event data for an index change, carrying the old and new index. The Changing subclass adds a
' Cancel flag that a handler can set to refuse the change.
Namespace lbDrawEngine.dorteVel.Shapes

    Public Class RptIndexChangedArgs
        Protected m_OldIndex As Integer
        Public ReadOnly Property OldIndex() As Integer
            Get
                Return Me.m_OldIndex
            End Get
        End Property

        Protected m_Index As Integer
        Public ReadOnly Property Index() As Integer
            Get
                Return Me.m_Index
            End Get
        End Property

        Public Sub New(ByVal nOldIndex As Integer, ByVal nIndex As Integer)
            MyBase.New()
            Me.m_OldIndex = nOldIndex
            Me.m_Index = nIndex
        End Sub
    End Class
    Public Class RptIndexChangingArgs
        Inherits RptIndexChangedArgs

        ''' <summary>
        ''' Starts False, and a handler sets it to True to stop the index change.
        ''' </summary>
        Public Cancel As Boolean = False
        Public Sub New(ByVal nOldIndex As Integer, ByVal nIndex As Integer)
            MyBase.New(nOldIndex, nIndex)

        End Sub

    End Class

End Namespace
