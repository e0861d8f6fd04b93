' Models a line segment by the rectangle its two endpoints span, with the same corner accessors as
' MathEllipse, and derives slope K and intercept B for y = K·x + B. These feed globalCrossPoint
' for two lines, GetPtByLength for walking a given distance along the line, and the sloped case of
' ContainsByMouse. Hit testing runs in two steps: Contains checks the endpoint box, then
' ContainsByMouse asks MathEllipse.globalCrossPoint whether a small circle around the click
' crosses the line. RotateAt and RotateAtByPath rotate a point about a centre, one by formula and
' one through a GDI+ matrix.
Namespace lbDrawEngine.dorteVel.Maths
''' <summary>
''' 直线
''' </summary>
''' <remarks></remarks>
Public Class MathLine
    ''' <summary>
    ''' Location is PT1 and Right/Bottom is PT2, so a line drawn right to left or upward stores a
    ''' negative width or height.
    ''' </summary>
    Protected m_ClientRect As Rectangle

#Region "属性"
    Public Shared ReadOnly DefaultLine As MathLine = New MathLine(0, 0, 0, 0)
#End Region

    Public Sub New(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
        SetValues(X1, Y1, X2, Y2)
    End Sub

    Public Sub New(ByVal PT1 As Point, ByVal PT2 As Point)
        Me.New(PT1.X, PT1.Y, PT2.X, PT2.Y)
    End Sub

    Public Sub SetValues(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
        m_ClientRect = Rectangle.FromLTRB(X1, Y1, X2, Y2)
    End Sub

    Public Sub SetValues(ByVal PT1 As Point, ByVal PT2 As Point)
        SetValues(PT1.X, PT1.Y, PT2.X, PT2.Y)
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

    Public Function GetValidRect() As Rectangle
        Dim tLeft As Integer = X1
        Dim tRight As Integer = X2
        Dim tTop As Integer = Y1
        Dim tBottom As Integer = Y2
        SortAB(tLeft, tRight)
        SortAB(tTop, tBottom)
        Return Rectangle.FromLTRB(tLeft, tTop, tRight, tBottom)
    End Function

    Public Property X1() As Integer
        Get
            Return m_ClientRect.X
        End Get
        Set(ByVal value As Integer)
            ' Keeps Width, so X2 moves along with X1; set X1 before X2 when placing both ends.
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
            ' Width is stored relative to the current X, so X2 left of X1 gives a negative width.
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
            m_ClientRect.Location = value
        End Set
    End Property
    Public Property PT2() As Point
        Get
            Return New Point(X2, Y2)
        End Get
        Set(ByVal value As Point)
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
        Return (X2 - X1) <> 0
    End Function

    ''' <summary>
    ''' Slope from PT1 to PT2, narrowed to Single. It is 0 for a vertical line, so check KIsValid
    ''' before relying on it.
    ''' </summary>
    Public ReadOnly Property K() As Single
        Get
            If (X2 - X1) = 0 Then
                Return 0.0F
            Else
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
                ' Atan of the slope only spans −90 to 90, so (0,0)-(4,4) and (4,4)-(0,0) both give
                ' 45, unlike MathEllipse.KAngle, which uses Atan2.
                Return CSng(Math.Atan(K) / Math.PI * 180)
            End If
        End Get
    End Property

    Public Function B() As Single
        If KIsValid() Then
            ' Intercept taken through PT2: (0,1)-(2,5) has K 2 and B = 5 − 4 = 1. Vertical lines
            ' return 0.
            Return Y2 - K * X2
        Else
            Return 0.0F
        End If
    End Function

    Public Sub Draw(ByVal g As Graphics)
        g.DrawLine(Pens.Black, X1, Y1, X2, Y2)
    End Sub

    Public Function Length() As Single
        Dim tLenSQ As Single = ((X2 - X1) ^ 2) + ((Y2 - Y1) ^ 2)
        ' Pythagoras on the endpoint offsets: (0,0)-(3,4) gives 5.
        Length = Math.Sqrt(tLenSQ)
    End Function

    Public Function CenterPT() As Point
        Return New Point(CInt(X1 + Width / 2), CInt(Y1 + Height / 2))
    End Function
    ''' <summary>
    ''' 获取两个直线的焦点
    ''' </summary>
    ''' <param name="oLine1">直线1</param>
    ''' <param name="oLine2">直线2</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function globalCrossPoint(ByVal oLine1 As MathLine, ByVal oLine2 As MathLine) As Point
        ' Treats both as infinite lines, so the result can lie beyond either segment. Lines y = x
        ' and y = −x + 4 meet at x = (4 − 0)/(1 + 1) = 2, giving (2,2); the Single values are
        ' rounded into the Point.
        Dim fx, fy As Single
        If oLine1.KIsValid AndAlso oLine2.KIsValid Then
            ' Equal slopes mean parallel or identical lines, both reported as Point.Empty; the
            ' comparison is exact on Single values.
            If oLine1.K - oLine2.K = 0 Then
                Return Point.Empty
            End If
            fx = (oLine2.B - oLine1.B) / (oLine1.K - oLine2.K)
            fy = oLine1.K * fx + oLine1.B
            Return New Point(fx, fy)
        ElseIf oLine1.KIsValid = False AndAlso oLine2.KIsValid Then
            fx = oLine1.X1
            fy = oLine2.K * fx + oLine2.B
            Return New Point(fx, fy)
        ElseIf oLine1.KIsValid AndAlso oLine2.KIsValid = False Then
            fx = oLine2.X1
            fy = oLine1.K * fx + oLine1.B
            Return New Point(fx, fy)
        Else
            ' Both lines are vertical, so there is no single crossing.
            Return Point.Empty
        End If
    End Function
    ''' <summary>
    ''' 获取离起始端点指定长度的坐标点
    ''' </summary>
    ''' <param name="pt">起始端点</param>
    ''' <param name="nlength">长度</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetPtByLength(ByVal pt As Point, ByVal nlength As Single) As Point
        ' In the sloped case the result sits on y = K·x + B at the chosen X, so pt is assumed to
        ' lie on the line.
        Dim fx As Single = pt.X, fy As Single = pt.Y
        If X2 = X1 Then
            '垂直线
            fx = X1
            ' Moves toward smaller Y when pt lies below PT1 on screen (greater Y); otherwise it
            ' moves toward greater Y.
            If pt.Y > Y1 Then
                fy = pt.Y - nlength
            Else
                fy = pt.Y + nlength
            End If
        ElseIf Y2 = Y1 Then
            fy = Y1
            ' Moves toward smaller X when pt lies right of PT1; otherwise it moves toward greater
            ' X.
            If pt.X > X1 Then
                fx = pt.X - nlength
            Else
                fx = pt.X + nlength
            End If
        Else
            Dim fK As Single = K, fB As Single = B
            Dim fTestLen As Single
            If X2 > X1 Then
                ' Walks one X unit at a time from PT2's side toward PT1's; distance grows linearly
                ' in i, so scaling i by nlength/fTestLen lands on nlength. Slope 1, pt (10,10),
                ' nlength 3: distance 4.24 at i 3 gives x ≈ 7.88. The bound is rounded up so a
                ' shallow line still reaches nlength.
                For i As Integer = 0 To CInt(Math.Ceiling(nlength))
                    fx = pt.X - i '简单处理为 -1,X=X-i
                    fy = fK * fx + fB
                    fTestLen = Math.Sqrt((fy - pt.Y) ^ 2 + (fx - pt.X) ^ 2)
                    If fTestLen > 0 AndAlso fTestLen >= nlength Then
                        fx = pt.X - i * (nlength / fTestLen)
                        fy = fK * fx + fB
                        Return New Point(fx, fy)
                    End If
                Next
            Else
                ' Mirror of the loop above for lines whose PT2 lies left of PT1; it walks toward
                ' greater X.
                For i As Integer = 0 To CInt(Math.Ceiling(nlength))
                    fx = pt.X + i
                    fy = fK * fx + fB
                    fTestLen = Math.Sqrt((fy - pt.Y) ^ 2 + (fx - pt.X) ^ 2)
                    If fTestLen > 0 AndAlso fTestLen >= nlength Then
                        fx = pt.X + i * (nlength / fTestLen)
                        fy = fK * fx + fB
                        Return New Point(fx, fy)
                    End If
                Next
            End If
        End If
        ' Reached by the axis branches and when the loop ends without reaching nlength. An nlength
        ' of 0 gives pt.X with the line's Y at that X.
        Return New Point(fx, fy)
    End Function
    ''' <summary>
    ''' 依据指定顺时针角度，旋转一定角度
    ''' </summary>
    ''' <param name="tPoint">指定要旋转的点</param>
    ''' <param name="tRotateAt">旋转的中心点</param>
    ''' <param name="fRotateAngle">顺时针旋转角度</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RotateAt(ByVal tPoint As Point, ByVal tRotateAt As Point, ByVal fRotateAngle As Double) As Point
        ' The sign and the matrix together turn clockwise on a y-down screen: (10,0) rotated 90
        ' about (0,0) becomes (0,10), below the centre.
        Dim fAnglePI As Double = -ToAnglePI(fRotateAngle)
        Dim tPTResult As Point
        Dim fXTemp As Double = tPoint.X - tRotateAt.X
        Dim fYTemp As Double = tPoint.Y - tRotateAt.Y
        ' CInt rounds each coordinate half to even before the centre is added back.
        tPTResult.X = CInt((fXTemp * Math.Cos(fAnglePI)) + (fYTemp * Math.Sin(fAnglePI)))
        tPTResult.Y = CInt((-fXTemp * Math.Sin(fAnglePI)) + (fYTemp * Math.Cos(fAnglePI)))
        tPTResult.X += tRotateAt.X
        tPTResult.Y += tRotateAt.Y
        Return tPTResult
    End Function
    ''' <summary>
    ''' 依据指定顺时针角度，旋转一定角度
    ''' </summary>
    ''' <param name="tPoint">指定要旋转的点</param>
    ''' <param name="tRotateAt">旋转的中心点</param>
    ''' <param name="fRotateAngle">顺时针旋转角度</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RotateAtByPath(ByVal tPoint As Point, ByVal tRotateAt As Point, ByVal fRotateAngle As Double) As Point
        ' GDI+ rotates the segment from the centre to tPoint with Matrix.RotateAt, whose positive
        ' angles turn clockwise on a y-down surface. The far end of the transformed path is the
        ' rotated point.
        Dim tPathPoint As PointF
        Dim tMatrix As Drawing2D.Matrix
        With New Drawing2D.GraphicsPath
            tMatrix = New Drawing2D.Matrix
            tMatrix.RotateAt(CSng(fRotateAngle), tRotateAt)
            .AddLine(tRotateAt, tPoint)
            .Transform(tMatrix)
            ' The matrix is released once applied, and the path right after its last point is
            ' read.
            tMatrix.Dispose()
            tPathPoint = .GetLastPoint()          ' 这儿取得线段另外一端的坐标
            .Dispose()
        End With
        Return New Point(CInt(tPathPoint.X), CInt(tPathPoint.Y))
    End Function
    ''' <summary>
    ''' 判断是否点击了本元素
    ''' </summary>
    ''' <param name="pt">测试点</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function Contains(ByVal pt As Point) As Boolean
        ' Inclusive test against the endpoint box. For a sloped line this covers the whole box, so
        ' (0,0)-(10,10) contains (10,0).
        Dim tValidRect As Rectangle = GetValidRect()
        If pt.X >= tValidRect.Left AndAlso pt.X <= tValidRect.Right Then
            If pt.Y >= tValidRect.Top AndAlso pt.Y <= tValidRect.Bottom Then
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' 判断是否点击了本元素
    ''' </summary>
    ''' <param name="pt">测试点</param>
    ''' <param name="fZoom">放大或缩小比例</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function ContainsByMouse(ByVal pt As Point, Optional ByVal fZoom As Single = 1) As Boolean
        ' Axis-aligned lines use a fixed 4-pixel band that ignores fZoom; sloped lines use a
        ' circle of radius 4·fZoom.
        If X2 = X1 Then
            '垂直线
            If Math.Abs(pt.X - X1) < 4 Then
                Dim nMin As Integer = Y1
                Dim nMax As Integer = Y2
                SortAB(nMin, nMax)
                If pt.Y >= nMin AndAlso pt.Y <= nMax Then
                    Return True
                End If
            End If
        ElseIf Y1 = Y2 Then
            '水平线
            If Math.Abs(pt.Y - Y1) < 4 Then
                Dim nMin As Integer = X1
                Dim nMax As Integer = X2
                SortAB(nMin, nMax)
                If pt.X >= nMin AndAlso pt.X <= nMax Then
                    Return True
                End If
            End If
        Else
            ' The box check comes first, so clicks just outside the endpoint box miss even when
            ' they are near the line.
            If Contains(pt) Then
                ' Reshapes the shared DefaultCircle in place rather than creating a new circle, so
                ' every reader of MathCircle.DefaultCircle sees the values set here.
                Dim oCircle As MathCircle = MathCircle.DefaultCircle
                Dim fRadius As Double = 4 * fZoom
                oCircle.SetValues(pt, fRadius)
                Dim ptPeng As Point = MathEllipse.globalCrossPoint(oCircle, Me)
                ' Empty means no crossing inside this line's box. Line (0,0)-(10,10) clicked at
                ' (5,6) is crossed by the circle at (8,8), so this returns True.
                Return Not ptPeng.IsEmpty
            End If
        End If
        Return False
    End Function
End Class
End Namespace
