' Describes a circle as an ellipse whose bounding box lives in the inherited rectangle. The
' centre-and-radius setters turn into corner coordinates, and Radius reads half the box width
' back.
Namespace lbDrawEngine.dorteVel.Maths
''' <summary>
''' 圆形的一些数学函数
''' </summary>
''' <remarks></remarks>
Partial Public Class MathCircle
    Inherits MathEllipse

#Region "属性"
    ''' <summary>
    ''' One shared instance that MathLine.ContainsByMouse reshapes with SetValues on each
    ''' sloped-line test, so its values change at run time.
    ''' </summary>
    Public Shared ReadOnly DefaultCircle As MathCircle = New MathCircle(0, 0, 0)
#End Region

    Public Sub New(ByVal tCenterPT As Point, ByVal fRadius As Double)
        Me.New(tCenterPT.X, tCenterPT.Y, fRadius)
    End Sub

    Public Overloads Sub SetValues(ByVal CenterX As Integer, ByVal CenterY As Integer, ByVal fRadius As Double)
        ' CInt rounds half to even, so centre (10,10) with radius 2.5 gives corners (8,8) and
        ' (12,12), and Radius then reads 2.
        SetValues(CInt(CenterX - fRadius), CInt(CenterY - fRadius), CInt(CenterX + fRadius), CInt(CenterY + fRadius))
    End Sub

    Public Overloads Sub SetValues(ByVal tCenterPT As Point, ByVal fRadius As Double)
        SetValues(tCenterPT.X, tCenterPT.Y, fRadius)
    End Sub

    Public ReadOnly Property Radius() As Double
        Get
            Return Me.Width / 2
        End Get
    End Property

End Class
End Namespace
