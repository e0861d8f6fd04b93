' Holds the border drawn around the focused cell in one grid, and exposes its line style, weight
' and color. The border starts as a dashed, medium line in ColorManager's default focus color.
' Each setter returns at once when the value is unchanged; otherwise it updates the border and
' asks the owning grid to repaint through RefreshMe.
Imports beldeLio.elriRel

Namespace lbnCommon


''' <summary>
''' Class used to manage the focus in the grid 
''' </summary>
''' <remarks></remarks>
Public Class GridFocus

    Public Sub New(ByVal p_Grid As NetGrid)
        m_Grid = p_Grid
        ' The Border is created here and kept for the life of this object, so every property below
        ' reads and writes this same instance.
        m_FocusBorder = New Border(ColorManager.DefaultFocusColor, Border.LineStyle.Dash, Border.LineWeight.Medium)
    End Sub
    Private m_Grid As NetGrid

    Public ReadOnly Property Grid() As NetGrid
        Get
            Return (m_Grid)
        End Get
    End Property

    ''' <summary>
    ''' Gives code inside the assembly the Border itself; changes made through it skip the repaint
    ''' that the public setters trigger.
    ''' </summary>
    Friend ReadOnly Property ForcusBorder() As Border
        Get
            Return m_FocusBorder
        End Get
    End Property

    Private m_FocusBorder As beldeLio.elriRel.Border
    Public Property LineStyle() As Border.LineStyle
        Get
            Return (m_FocusBorder.Style)
        End Get
        Set(ByVal Value As Border.LineStyle)
            ' Returning early on an equal value avoids a full grid repaint when a caller assigns
            ' the current style again.
            If m_FocusBorder.Style = Value Then Return
            m_FocusBorder.Style = Value
            ' The constructor does not reject a Nothing grid, so the repaint is guarded here and
            ' in the other setters.
            If Not m_Grid Is Nothing Then m_Grid.RefreshMe()
        End Set
    End Property
    Public Property Weight() As Border.LineWeight
        Get
            Return (m_FocusBorder.Weight)
        End Get
        Set(ByVal Value As Border.LineWeight)
            If m_FocusBorder.Weight = Value Then Return
            m_FocusBorder.Weight = Value
            If Not m_Grid Is Nothing Then m_Grid.RefreshMe()
        End Set
    End Property
    Public Property Color() As Color
        Get
            Return (m_FocusBorder.Color)
        End Get
        Set(ByVal Value As Color)
            ' Color is compared with Equals, so a named color and an ARGB color with the same
            ' components may still count as different and cause a repaint.
            If m_FocusBorder.Color.Equals(Value) Then Return
            m_FocusBorder.Color = Value
            If Not m_Grid Is Nothing Then m_Grid.RefreshMe()
        End Set
    End Property
End Class
End Namespace
