' A plain cell that keeps its value and its cached image in two private fields, with no conversion
' on get or set; the text and boolean views it inherits from CellBase all read through Value.
Namespace lbnCommon
''' <summary>
''' Small number of properites to save time and memories
''' </summary>
Public Class Cell
    Inherits CellBase
    Private m_Value As Object = Nothing
    Private m_CellImage As Object = Nothing

    Public Sub New(ByVal p_Grid As NetGrid)
        MyBase.New(p_Grid)

    End Sub

    Public Overrides Property Value() As Object
        Get
            Return m_Value
        End Get
        Set(ByVal value As Object)
            m_Value = value
        End Set
    End Property


    Public Overrides Property CellImage() As Object
        Get
            Return m_CellImage
        End Get
        Set(ByVal value As Object)
            m_CellImage = value
        End Set
    End Property
End Class
End Namespace
