' Models an ellipse by the rectangle spanned by two corner points PT1 and PT2, which may come in
' any order, so Width and Height can be negative. All geometry reads that rectangle through the
' corner properties: a and b give the semi-axes, CenterPT the middle, and K, KAngle and Length
' treat the two corners as the ends of a line. globalCrossPoint intersects the ellipse with a
' MathLine and returns a crossing that lies inside that line's box. Contains tests whether a point
' lies near the outline.
Namespace lbDrawEngine.dorteVel.Maths
''' <summary>
''' 椭圆
''' </summary>
''' <remarks></remarks>
Public Class MathEllipse
    ''' <summary>
    ''' Location is PT1 and Right/Bottom is PT2; when PT2 lies left of or above PT1 the width or
    ''' height is stored negative rather than swapped.
    ''' </summary>
    Protected m_ClientRect As Rectangle

#Region "属性"
    Public Shared ReadOnly DefaultEllipse As MathEllipse = New MathEllipse(0, 0, 0, 0)
#End Region

    Public Sub New(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
        SetValues(X1, Y1, X2, Y2)
    End Sub

    Public Sub New(ByVal PT1 As Point, ByVal PT2 As Point)
        Me.New(PT1.X, PT1.Y, PT2.X, PT2.Y)
    End Sub

    Public Sub SetValues(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
        ' FromLTRB keeps the corners as given, so SetValues(10,0,0,5) stores X 10 with width -10.
        m_ClientRect = Rectangle.FromLTRB(X1, Y1, X2, Y2)
    End Sub

    Public Sub New(ByVal tClientRect As Rectangle)
        m_ClientRect = tClientRect
    End Sub

    Public Property ClientRect() As Rectangle
        Get
            Return m_ClientRect
        End Get
        Set(ByVal value As Rectangle)
            If Equals(value, m_ClientRect) = False Then
                m_ClientRect = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds a rectangle from the corner values after passing the X pair and the Y pair through
    ''' SortAB, leaving the stored rectangle untouched.
    ''' </summary>
    Public Function GetValidRect() As Rectangle
        Dim tLeft As Integer = X1
        Dim tRight As Integer = X2
        Dim tTop As Integer = Y1
        Dim tBottom As Integer = Y2
        SortAB(tLeft, tRight)
        SortAB(tTop, tBottom)
        Return Rectangle.FromLTRB(tLeft, tTop, tRight, tBottom)
    End Function

    ''' <summary>
    ''' Half of the larger of Width and Height, compared after Abs; a 10×4 box gives a = 5 and b =
    ''' 2.
    ''' </summary>
    Public Function a() As Double
        If Math.Abs(Width) < Math.Abs(Height) Then
            Return Math.Abs(Height) / 2
        Else
            Return Math.Abs(Width) / 2
        End If
    End Function

    ''' <summary>
    ''' Half of the smaller of the absolute Width and Height; a square box gives a and b the same
    ''' value.
    ''' </summary>
    Public Function b() As Double
        If Math.Abs(Width) < Math.Abs(Height) Then
            Return Math.Abs(Width) / 2
        Else
            Return Math.Abs(Height) / 2
        End If
    End Function

    Public Property X1() As Integer
        Get
            Return m_ClientRect.X
        End Get
        Set(ByVal value As Integer)
            ' Moving X keeps Width, so X2 shifts too: with X1 0 and X2 10, setting X1 to 3 makes
            ' X2 13. Set X1 before X2 when placing both ends.
            m_ClientRect.X = value
        End Set
    End Property

    Public Property Y1() As Integer
        Get
            Return m_ClientRect.Y
        End Get
        Set(ByVal value As Integer)
            m_ClientRect.Y = value
        End Set
    End Property

    Public Property X2() As Integer
        Get
            Return m_ClientRect.Right
        End Get
        Set(ByVal value As Integer)
            ' Width is stored relative to the current X, so an X2 left of X1 gives a negative
            ' width.
            m_ClientRect.Width = value - m_ClientRect.X
        End Set
    End Property


    Public Property Y2() As Integer
        Get
            Return m_ClientRect.Bottom
        End Get
        Set(ByVal value As Integer)
            m_ClientRect.Height = value - m_ClientRect.Y
        End Set
    End Property

    Public Property PT1() As Point
        Get
            Return m_ClientRect.Location
        End Get
        Set(ByVal value As Point)
            ' Moves the whole rectangle, so PT2 moves by the same offset.
            m_ClientRect.Location = value
        End Set
    End Property
    Public Property PT2() As Point
        Get
            Return New Point(X2, Y2)
        End Get
        Set(ByVal value As Point)
            ' Goes through the X2 and Y2 setters, so only the size changes and PT1 stays where it
            ' is.
            X2 = value.X
            Y2 = value.Y
        End Set
    End Property

    Public Property Width() As Integer
        Get
            Return m_ClientRect.Width
        End Get
        Set(ByVal value As Integer)
            m_ClientRect.Width = value
        End Set
    End Property

    Public Property Height() As Integer
        Get
            Return m_ClientRect.Height
        End Get
        Set(ByVal value As Integer)
            m_ClientRect.Height = value
        End Set
    End Property

    Public Function KIsValid() As Boolean
        ' False when both corners share an X; K then has no finite value and returns 0.
        Return (X2 - X1) <> 0
    End Function

    Public ReadOnly Property K() As Single
        Get
            If (X2 - X1) = 0 Then
                Return 0.0F
            Else
                ' The Integer operands divide as Double and narrow to Single: (0,0)-(4,2) gives
                ' 0.5.
                Return (Y2 - Y1) / (X2 - X1)
            End If
        End Get
    End Property
    ''' <summary>
    ''' 将度数转动画成弧度表示
    ''' </summary>
    ''' <param name="fAngle">度数表示</param>
    ''' <returns></returns>
    ''' <remarks>PI=180度</remarks>
    Public Shared Function ToAnglePI(ByVal fAngle As Double) As Double
        Return fAngle / 180 * Math.PI
    End Function
    ''' <summary>
    ''' 将弧度表示转为度数表示
    ''' </summary>
    ''' <param name="fAnglePI">Angle(PI)</param>
    ''' <returns></returns>
    ''' <remarks>PI=180度</remarks>
    Public Shared Function ToAngle(ByVal fAnglePI As Double) As Double
        Return fAnglePI / Math.PI * 180
    End Function
    ''' <summary>
    ''' 直线与X轴夹角
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property KAngle() As Single
        Get
            ' Axis-aligned cases are handled first; a single point falls
            ' into the vertical branch and yields -90.
            If X1 = X2 Then
                If Y2 > Y1 Then
                    Return 90.0F
                Else
                    Return -90.0F
                End If
            ElseIf Y1 = Y2 Then
                If X2 > X1 Then
                    Return 0.0F
                Else
                    Return 180.0F
                End If
            Else
                ' Atan2 keeps the direction, so (0,0)-(4,4) gives 45 and (4,4)-(0,0) gives -135.
                Return CSng(Math.Atan2(Y2 - Y1, X2 - X1) / Math.PI * 180)
            End If
        End Get
    End Property

    Public Sub Draw(ByVal g As Graphics)
        ' Draws the stored rectangle as is, not the one from GetValidRect.
        g.DrawEllipse(Pens.Black, ClientRect)
    End Sub

    Public Function Length() As Single
        ' Diagonal of the box by Pythagoras, kept as Single: a 3 by 4 box gives 5.
        Dim tLenSQ As Single = ((X2 - X1) ^ 2) + ((Y2 - Y1) ^ 2)
        Length = Math.Sqrt(tLenSQ)
    End Function

    Public Overridable Function CenterPT() As Point
        ' CInt rounds half to even: X1 0 with Width 5 gives X 2, and X1 10 with Width -4 gives X
        ' 8.
        Return New Point(CInt(X1 + Width / 2), CInt(Y1 + Height / 2))
    End Function
    ''' <summary>
    ''' 获取椭圆和直线的交点
    ''' </summary>
    ''' <param name="oEllipse">椭圆</param>
    ''' <param name="oLine">直线</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function globalCrossPoint(ByVal oEllipse As MathEllipse, ByVal oLine As MathLine) As Point
        ' Works in coordinates centred on the ellipse, with A = (half width)² taken along X and
        ' B = (half height)² along Y.
        Dim ptCenter As Point = oEllipse.CenterPT
        ' Both candidates start at (0,0) and each branch fills them in. After a failure inside the
        ' Try, the checks after the If see whatever values were already set.
        Dim ptCross1 As New Point, ptCross2 As New Point
        Dim dx As Integer = ptCenter.X
        Dim dy As Integer = ptCenter.Y
        ' Abs lets a box with reversed corners give the same axes.
        Dim nA As Double = (Math.Abs(oEllipse.Width) / 2) ^ 2
        Dim nB As Double = (Math.Abs(oEllipse.Height) / 2) ^ 2

        If oLine.X1 = oLine.X2 Then
            Dim fx As Integer = oLine.X1
            ' From x²/A + y²/B = 1 with x fixed relative to the centre: y² = B(1 − x²/A).
            Dim fy2 As Double = (1 - (fx - dx) ^ 2 / nA) * nB
            ' A negative value means the line passes outside the ellipse, so there is no
            ' crossing.
            If fy2 < 0 Then Return Point.Empty
            ptCross1.Y = Math.Sqrt(Math.Abs(fy2)) + dy
            ptCross2.Y = -Math.Sqrt(Math.Abs(fy2)) + dy
            ptCross1.X = fx
            ptCross2.X = fx
        ElseIf oLine.Y1 = oLine.Y2 Then
            Dim fy As Integer = oLine.Y1
            Dim fx2 As Double = (1 - (fy - dy) ^ 2 / nB) * nA
            If fx2 < 0 Then Return Point.Empty
            ptCross1.X = Math.Sqrt(Math.Abs(fx2)) + dx
            ptCross2.X = -Math.Sqrt(Math.Abs(fx2)) + dx
            ptCross1.Y = fy
            ptCross2.Y = fy
        Else
            ' Writes the line as y = K·x + L in centred coordinates and substitutes it into the
            ' ellipse equation, giving M·x² + N·x − P = 0. nK1 is N/(2M) and nK2 is the
            ' discriminant over 4M², so the roots are −nK1 ± √nK2.
            Dim nK As Double = oLine.K
            Dim nL As Double = nK * dx + oLine.B - dy
            Dim nM As Double = nB + nA * nK ^ 2
            Dim nN As Double = 2 * nA * nK * nL
            Dim nP As Double = nA * nB - nA * nL ^ 2
            Dim nK1 As Double = nN / (2 * nM)
            Dim nK2 As Double = nP / nM + nN ^ 2 / (4 * nM ^ 2)

            ' Zero or negative means the line only touches or misses the ellipse; both count as no
            ' crossing.
            If nK2 <= 0 Then Return Point.Empty

            ' Converting a Double outside the Integer range throws OverflowException. The empty
            ' Catch swallows it, and control falls to the checks after End If.
            Try
                '以不同步骤进行处理，防止拆分后的数超出内存范围
                ptCross1.X = Math.Sqrt(nK2) - nK1
                ptCross1.Y = nK * ptCross1.X + nL
                ptCross2.X = -Math.Sqrt(nK2) - nK1
                ptCross2.Y = nK * ptCross2.X + nL

                '偏移到具体坐标值
                ptCross1.X += dx
                ptCross1.Y += dy
                ptCross2.X += dx
                ptCross2.Y += dy
                ' Returns the first candidate inside the line's bounding box, as tested by
                ' MathLine.Contains, so a segment ending inside the ellipse still gets its single
                ' crossing.
                If oLine.Contains(ptCross1) Then
                    Return ptCross1
                End If
                If oLine.Contains(ptCross2) Then
                    Return ptCross2
                End If
            Catch ex As Exception

            End Try
        End If
        ' Reached from the axis-aligned branches and after a swallowed exception. Point.Empty
        ' doubles as the no-crossing result, which callers such as MathLine.ContainsByMouse test
        ' with IsEmpty.
        If oLine.Contains(ptCross1) Then
            Return ptCross1
        End If
        If oLine.Contains(ptCross2) Then
            Return ptCross2
        End If
        Return Point.Empty
    End Function
    ''' <summary>
    ''' 判断是否点击了本元素
    ''' </summary>
    ''' <param name="pt">测试点</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function Contains(ByVal pt As Point) As Boolean
        ' nTest is the ellipse equation: 1 on the outline, below 1 inside. For a circle box
        ' (0,0)-(10,10), point (10,5) gives 1 and is a hit, while the centre gives 0 and is not.
        Dim x As Double = CenterPT.X
        Dim y As Double = CenterPT.Y
        Dim nTest As Double = (pt.X - x) ^ 2 / ((Math.Abs(Width) / 2) ^ 2) + (pt.Y - y) ^ 2 / ((Math.Abs(Height) / 2) ^ 2)
        ' CInt rounds, so True only for nTest between 0.5 and 1.5: a band around the outline, not
        ' the interior. A zero width or height makes nTest non-finite, which counts as a miss.
        If Double.IsNaN(nTest) OrElse Double.IsInfinity(nTest) Then Return False
        Dim nTestResult As Integer = CInt(nTest)
        If nTestResult = 1 Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
End Namespace
