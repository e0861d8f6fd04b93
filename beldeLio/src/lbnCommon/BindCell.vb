' A cell that never keeps a value: Value always reads as Nothing and any assignment to it is
' dropped, while CellImage is stored in its own field.
Namespace lbnCommon
''' <summary>
''' used by grid to adjust it's drawing style
''' </summary>
Public Class BindCell
    Inherits CellBase


    Private m_CellImage As Object = Nothing

    Public Overrides Property Value() As Object
        Get
            Return Nothing
        End Get
        Set(ByVal value As Object)

        End Set
    End Property

    Public Sub New(ByVal p_Grid As NetGrid)
        MyBase.New(p_Grid)

    End Sub

    Public Overrides Property CellImage() As Object
        Get
            Return m_CellImage
        End Get
        Set(ByVal value As Object)
            ' The image is the only state this cell holds, so it is unaffected by writes to Value.
            m_CellImage = value
        End Set
    End Property





End Class
End Namespace
