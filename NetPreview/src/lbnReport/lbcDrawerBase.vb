' Maps report paper coordinates onto a zoomed, scrolled drawing surface and draws shapes, text,
' images and clips through that mapping. Each page point goes through AX/AY, which scale by Zoom
' and then add the CoordX/CoordY offset, while UserToSysRect and SysToUserRect only add or remove
' the offset. Shape calls first let the args' DrawingPaper convert a point or rectangle, then
' apply AX/AY, and pass the result to the extended graphics object with a pen or brush from the
' GDI manager. ControlGraphics must be set before MeasureString gives real sizes, and a clip set
' through SetClipUserCoord or SetClipSystemCoord is undone with RestoreClip.
Imports System.Drawing.Drawing2D

Namespace lbnReport
Public MustInherit Class lbcDrawerBase
    Implements Graph.IExtendedDrawing
    Implements ICoordConvert

#Region " - Base -"
    Protected m_ReportManager As lbcReportManager
    Protected m_Paper As lbcDrawingPaper

    Public Shared ReadOnly PaperBackBrush As Brush = Brushes.White

    ''' <summary>
    ''' Subclasses decide which paper object is used; ControlGraphics and SyncFrom_DocPaper both
    ''' write into whatever this returns.
    ''' </summary>
    Public MustOverride ReadOnly Property Paper() As lbcDrawingPaper

#Region "Paper From Report"
    Public Overridable Sub SyncFrom_DocPaper()
        ' Pushes the report manager's paper settings into this drawer's own paper object, which is
        ' a separate instance from the report's paper.
        Paper.SyncFrom_DocPaper(Me.ReportManager.Paper)
    End Sub
#End Region

    Public Property ControlGraphics() As Graphics
        Get
            Return m_ControlGraphics
        End Get
        Set(ByVal value As Graphics)
            ' A Nothing value is ignored, so the previous Graphics and its DPI stay in effect.
            If value Is Nothing Then Return
            m_ControlGraphics = value
            ' The paper's DpiX/DpiY follow the device this Graphics belongs to.
            With Paper
                .DpiX = m_ControlGraphics.DpiX
                .DpiY = m_ControlGraphics.DpiY
            End With
        End Set
    End Property

    Public Function MeasureString(ByVal Text As String, ByVal oFont As Font) As SizeF
        ' Until ControlGraphics has been set, every string measures as a fixed 10 by 10, so any
        ' layout done that early is only approximate.
        If m_ControlGraphics Is Nothing Then
            Return New SizeF(10, 10)
        End If
        Return m_ControlGraphics.MeasureString(Text, oFont)
    End Function

    Protected m_ClipRect As RectangleF
    Protected m_oldClip As Region
    Public Sub SetClipUserCoord(ByVal e As Graph.DrawerArgs, ByVal tClipRect As RectangleF)
        ' Only one saved clip is kept: the previously saved region is disposed before the current
        ' clip replaces it, so nested Set calls lose the outer clip.
        If m_oldClip IsNot Nothing Then m_oldClip.Dispose()
        m_oldClip = e.Graphics.Clip
        ' The request is cut down to the args' clip, which is in user coordinates, then shifted by
        ' CoordX/CoordY with no zoom: ClipRect 0,0,500,400 and tClipRect 100,100,600,600 give
        ' 100,100,500,400, and with offset (20,10) the clip becomes 120,110 to 520,410.
        Dim rect As RectangleF = RectangleF.Intersect(e.ClipRect, tClipRect)
        e.Graphics.SetClip(UserToSysRect(rect))
    End Sub

    Public Sub SetClipSystemCoord(ByVal e As Graph.DrawerArgs, ByVal tClipRect As RectangleF)
        If m_oldClip IsNot Nothing Then m_oldClip.Dispose()
        m_oldClip = e.Graphics.Clip
        ' The rectangle is used as given, in control pixels, with no offset or zoom applied.
        e.Graphics.SetClip(tClipRect)
    End Sub

    Public Sub RestoreClip(ByVal e As Graph.DrawerArgs)
        ' Nothing happens if no clip was ever saved; the saved region is not cleared here, so a
        ' second RestoreClip restores the same clip again.
        If m_oldClip Is Nothing Then Return
        e.Graphics.SetClip(m_oldClip, CombineMode.Replace)
    End Sub
    Public Sub ResetClip(ByVal e As Graph.DrawerArgs)
        ' Behaves exactly like RestoreClip; it does not reset the clip to infinite.
        RestoreClip(e)
    End Sub


    Public ReadOnly Property ReportManager() As lbcReportManager
        Get
            Return m_ReportManager
        End Get
    End Property

    Public Property ClipRect() As RectangleF
        Get
            Return m_ClipRect
        End Get
        Set(ByVal value As RectangleF)
            m_ClipRect = value
        End Set
    End Property
#End Region

#Region " - Coordinate - "

    ''' <summary>
    ''' 放在变量里以避免重复计算
    ''' </summary>
    ''' <remarks></remarks>
    Protected m_ControlGraphics As Graphics

    ''' <summary>
    ''' 改为在PreviewControl中使用Panel,避免偏移必须,否则卷动不能正常工作
    ''' 在当前控件上重画Paper位置时,必须的,防止偏移成负数
    ''' 例如滚动条到右下时,偏移-1000,0,那么纸张画到650,650
    ''' </summary>
    ''' <remarks></remarks>
    Protected m_CoordX As Single = 0
    Protected m_CoordY As Single = 0

#Region " - Zoom Factor - "
    ''' <summary>
    ''' Scale from paper units to screen units; the Zoom setter only accepts values in (0, 20], so
    ''' through that setter the divisions in UndoZoom never divide by zero.
    ''' </summary>
    Protected m_Zoom As Double = 0.75

    Public Function AX(ByVal X As Single) As Single
        ' Scale first, then offset: with CoordX = 20 and Zoom = 0.75, AX(200) = 20 + 150 = 170.
        Return m_CoordX + X * m_Zoom
    End Function

    Public Function AY(ByVal Y As Single) As Single
        Return m_CoordY + Y * m_Zoom
    End Function

    Public Function APoint(ByVal pt As PointF) As PointF
        Return New PointF(AX(pt.X), AY(pt.Y))
    End Function

    Public Function ARect(ByVal rc As RectangleF) As RectangleF
        ' Built from the mapped corners, so width and height are scaled by Zoom but not shifted.
        Return RectangleF.FromLTRB(AX(rc.Left), AY(rc.Top), AX(rc.Right), AY(rc.Bottom))
    End Function

    ''' <summary>
    ''' Paper Coord To System Coord
    ''' </summary>
    ''' <param name="rc"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UserToSysRect(ByVal rc As RectangleF) As RectangleF
        ' Adds only the scroll offset; the rectangle must already be zoomed.
        Return RectangleF.FromLTRB(rc.Left + m_CoordX, rc.Top + m_CoordY, rc.Right + m_CoordX, rc.Bottom + m_CoordY)
    End Function
    Public Function SysToUserRect(ByVal rc As RectangleF) As RectangleF
        Return RectangleF.FromLTRB(rc.Left - m_CoordX, rc.Top - m_CoordY, rc.Right - m_CoordX, rc.Bottom - m_CoordY)
    End Function

    ''' <summary>
    ''' Logical Coord To Physical Coord
    ''' </summary>
    ''' <param name="rc"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ZoomRect(ByVal rc As RectangleF) As RectangleF
        ' Scales about the origin without any offset, e.g. (100,40)-(300,80) at Zoom 0.75 becomes
        ' (75,30)-(225,60).
        Return RectangleF.FromLTRB(rc.Left * m_Zoom, rc.Top * m_Zoom, rc.Right * m_Zoom, rc.Bottom * m_Zoom)
    End Function

    ''' <summary>
    ''' Physical Coord To Logical Coord
    ''' </summary>
    ''' <param name="tSize"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UndoZoom(ByVal tSize As SizeF) As SizeF
        ' At Zoom 1 the size is returned untouched, skipping the division.
        If m_Zoom = 1 Then Return tSize
        Return New SizeF(tSize.Width / m_Zoom, tSize.Height / m_Zoom)
    End Function

    Public Function UndoZoom(ByVal rc As RectangleF) As RectangleF
        Return RectangleF.FromLTRB(rc.Left / m_Zoom, rc.Top / m_Zoom, rc.Right / m_Zoom, rc.Bottom / m_Zoom)
    End Function

#End Region

    Public Function PX(ByVal X As Single) As Single
        ' Removes only the offset, not the zoom, so PX undoes AX only at Zoom 1: at Zoom 0.75 and
        ' CoordX 20, PX(AX(200)) gives 150.
        Return X - m_CoordX
    End Function

    Public Function PY(ByVal Y As Single) As Single
        Return Y - m_CoordY
    End Function

#Region " - Base - "
    Public Property CoordX() As Single
        Get
            Return m_CoordX
        End Get
        Set(ByVal Value As Single)
            m_CoordX = Value
        End Set
    End Property

    Public Property CoordY() As Single
        Get
            Return m_CoordY
        End Get
        Set(ByVal Value As Single)
            m_CoordY = Value
        End Set
    End Property

    Public Property Zoom() As Double
        Get
            Return m_Zoom
        End Get
        Set(ByVal Value As Double)
            ' Values outside (0, 20] are silently ignored, and accepted ones are rounded to two
            ' decimals, so 1.234 is stored as 1.23 while 25 leaves the old zoom.
            If Value > 0 And Value <= 20 Then
                m_Zoom = Math.Round(Value, 2)
            End If
        End Set
    End Property

    Public Sub New(ByVal oReportManager As lbcReportManager)
        m_ReportManager = oReportManager
    End Sub
#End Region

#End Region

#Region " - Base Draw Method - "
    Public Sub DrawString(ByVal e As Graph.DrawerArgs, ByVal Text As String, ByVal oFont As Font, ByVal oBrush As Brush, ByVal X As Single, ByVal Y As Single)
        ' Only the position is mapped; the font passed in is used unscaled at any zoom.
        Dim nX As Single = AX(X)
        Dim nY As Single = AY(Y)
        e.Graphics.DrawString(Text, oFont, oBrush, nX, nY)
    End Sub

    Sub DrawString(ByVal e As Graph.DrawerArgs, ByVal Text As String, ByVal oFont As Font, ByVal oBrush As Brush, ByVal textRC As RectangleF, ByVal strFormat As StringFormat)
        ' The layout rectangle is mapped through zoom and offset, and the format's wrapping and
        ' alignment apply inside it.
        e.Graphics.DrawString(Text, oFont, oBrush, ARect(textRC), strFormat)
    End Sub
#End Region

#Region " Shape Draw Method "

    Public Function GetDrawingPoint(ByVal dr As Graph.ShapeDrawArgs, ByVal pt As PointF) As PointF Implements Graph.IExtendedDrawing.GetDrawingPoint
        ' Two steps: the args' paper converts the shape's point into paper units, then AX/AY apply
        ' zoom and scroll offset.
        Return APoint(dr.DrawingPaper.GetPointFrom(pt))
    End Function

    Public Function GetDrawingRect(ByVal dr As Graph.ShapeDrawArgs, ByVal rc As RectangleF) As RectangleF Implements Graph.IExtendedDrawing.GetDrawingRect
        Return ARect(dr.DrawingPaper.GetRectFrom(rc))
    End Function

    Public Sub DrawCellText(ByVal dr As Graph.ShapeDrawArgs, ByVal Text As String, ByVal rect As RectangleF, _
               ByVal oStyle As Style, Optional ByVal WordWrapChars As String = "") Implements Graph.IExtendedDrawing.DrawCellText
        Dim tRC As RectangleF = GetDrawingRect(dr, rect)
        ' The zoom is written into the style's own font object, so the style keeps this zoom after
        ' the call returns.
        oStyle.Font.Zoom = dr.DrawerBase.Zoom
        dr.ExGraphics.DrawCellText(Text, oStyle, tRC, WordWrapChars)
    End Sub

    Public Sub DrawRectangle(ByVal dr As Graph.ShapeDrawArgs, ByVal rect As RectangleF, ByVal oStyle As Style) Implements Graph.IExtendedDrawing.DrawRectangle
        Dim tRC As RectangleF = GetDrawingRect(dr, rect)
        ' All four sides are drawn with the left border's pen.
        Dim pn As Pen = dr.GdiManager.GetBorderPen(oStyle.LeftBorder)
        dr.Graphics.DrawRectangle(pn, tRC.X, tRC.Y, tRC.Width, tRC.Height)
    End Sub

    Public Sub DrawRoundedRectangle(ByVal dr As Graph.ShapeDrawArgs, ByVal rect As RectangleF, ByVal radius As Single, ByVal oStyle As Style) Implements Graph.IExtendedDrawing.DrawRoundedRectangle
        Dim tRC As RectangleF = GetDrawingRect(dr, rect)
        Dim pn As Pen = dr.GdiManager.GetBorderPen(oStyle.LeftBorder)
        dr.ExGraphics.DrawRoundedRectangle(pn, tRC, radius)
    End Sub

    Public Sub FillRectangle(ByVal dr As Graph.ShapeDrawArgs, ByVal rect As RectangleF, ByVal oStyle As Style) Implements Graph.IExtendedDrawing.FillRectangle
        Dim tRC As RectangleF = GetDrawingRect(dr, rect)
        Dim oBrush As Brush = dr.GdiManager.GetInteriorBrush(oStyle.Interior)
        dr.ExGraphics.Graphics.FillRectangle(oBrush, tRC)
    End Sub

    Public Sub FillRoundedRectangle(ByVal dr As Graph.ShapeDrawArgs, ByVal rect As RectangleF, ByVal radius As Integer, ByVal oStyle As Style) Implements Graph.IExtendedDrawing.FillRoundedRectangle
        Dim tRC As RectangleF = GetDrawingRect(dr, rect)
        Dim oBrush As Brush = dr.GdiManager.GetInteriorBrush(oStyle.Interior)
        dr.ExGraphics.FillRoundedRectangle(oBrush, tRC, radius)
    End Sub

    Public Sub PaintEllipse(ByVal dr As Graph.ShapeDrawArgs, ByVal rect As RectangleF, ByVal oStyle As Style) Implements Graph.IExtendedDrawing.PaintEllipse
        Dim tRC As RectangleF = GetDrawingRect(dr, rect)
        Dim oBrush As Brush = Nothing
        ' A fill is made only for a non-None pattern, and an outline only when both the border
        ' style and the weight are set; the missing one is passed as Nothing.
        If oStyle.Interior.Pattern <> Interior.PatternStyle.None Then
            oBrush = dr.GdiManager.GetInteriorBrush(oStyle.Interior)
        End If
        Dim pn As Pen = Nothing
        If oStyle.LeftBorder.Style = Border.LineStyle.None OrElse oStyle.LeftBorder.Weight = Border.LineWeight.None Then
        Else
            pn = dr.GdiManager.GetBorderPen(oStyle.LeftBorder)
        End If
        dr.ExGraphics.PaintEllipse(pn, oBrush, tRC)
    End Sub

    Public Sub PaintPolygon(ByVal dr As Graph.ShapeDrawArgs, ByVal points() As PointF, ByVal oStyle As Style) Implements Graph.IExtendedDrawing.PaintPolygon
        Dim i As Integer
        ' The caller's array is overwritten in place with drawing coordinates, so passing the same
        ' array twice maps it twice.
        For i = 0 To points.GetUpperBound(0)
            points(i) = GetDrawingPoint(dr, points(i))
        Next
        Dim oBrush As Brush = Nothing
        If oStyle.Interior.Pattern <> Interior.PatternStyle.None Then
            oBrush = dr.GdiManager.GetInteriorBrush(oStyle.Interior)
        End If
        Dim pn As Pen = Nothing
        If oStyle.LeftBorder.Style = Border.LineStyle.None OrElse oStyle.LeftBorder.Weight = Border.LineWeight.None Then
        Else
            pn = dr.GdiManager.GetBorderPen(oStyle.LeftBorder)
        End If
        dr.ExGraphics.PaintPolygon(pn, oBrush, points)
    End Sub

    ''' <summary>
    ''' Set And Restore GraphicsState
    ''' </summary>
    ''' <param name="dr"></param>
    ''' <param name="oImage"></param>
    ''' <param name="rect"></param>
    ''' <remarks></remarks>
    Public Sub DrawImage(ByVal dr As Graph.ShapeDrawArgs, ByVal oImage As Image, ByVal rect As RectangleF) Implements Graph.IExtendedDrawing.DrawImage
        Dim tRC As RectangleF = GetDrawingRect(dr, rect)
        ' The image is stretched to the mapped rectangle, so it scales with Zoom.
        dr.Graphics.DrawImage(oImage, tRC)
    End Sub

    Public Sub DrawImage(ByVal dr As Graph.ShapeDrawArgs, ByVal oImage As Image, ByVal pt As PointF) Implements Graph.IExtendedDrawing.DrawImage
        ' The image's pixel size is used only to build a rectangle for mapping its corner; just
        ' the mapped location is used afterwards.
        Dim rect As New RectangleF(pt.X, pt.Y, oImage.Width, oImage.Height)
        Dim tRC As RectangleF = GetDrawingRect(dr, rect)
        dr.Graphics.DrawImage(oImage, tRC.Location)
    End Sub

    Public Sub DrawLine(ByVal dr As Graph.ShapeDrawArgs, ByVal lineRect As RectangleF, ByVal oStyle As Style) Implements Graph.IExtendedDrawing.DrawLine
        Dim tRC As RectangleF = GetDrawingRect(dr, lineRect)
        ' The line runs from the mapped rectangle's top-left corner to its bottom-right corner, in
        ' the left border's style; a zero-height rectangle gives a horizontal line.
        dr.ExGraphics.DrawBorder(oStyle.LeftBorder, tRC.Location, New PointF(tRC.Right, tRC.Bottom))
    End Sub

    Public Sub DrawBorders(ByVal dr As Graph.ShapeDrawArgs, ByVal rect As RectangleF, ByVal oStyle As Style) Implements Graph.IExtendedDrawing.DrawBorders
        Dim tRC As RectangleF = GetDrawingRect(dr, rect)
        dr.ExGraphics.DrawBorders(oStyle, tRC)
    End Sub

    Public Sub AddFormField(ByVal dr As Graph.ShapeDrawArgs, ByVal oFormField As Shapes.TFormField) Implements Graph.IExtendedDrawing.AddFormField
    End Sub

    Public Sub PaintTextPath(ByVal dr As Graph.ShapeDrawArgs, ByVal Text As String, ByVal rect As RectangleF, ByVal oStyle As Style, ByVal bFullFit As Boolean) Implements Graph.IExtendedDrawing.PaintTextPath
        ' Empty or Nothing text draws nothing, since Len of Nothing is 0.
        If Len(Text) <= 0 Then Return
        Dim tRC As RectangleF = GetDrawingRect(dr, rect)
        Dim textPath As Drawing2D.GraphicsPath = Nothing
        Dim tFont As Font = dr.GdiManager.GetFont(oStyle.Font)

        ' Full fit builds a path that fills tRC; otherwise the path starts at tRC's top-left
        ' corner.
        If bFullFit Then
            textPath = dr.ExGraphics.GetTextPath_FullFit(Text, tFont, tRC)
        Else
            textPath = dr.ExGraphics.GetTextPath(Text, tFont, tRC.Location)
        End If

        ' The glyphs are filled with the interior brush and then outlined with a pen in the
        ' style's ForeColor; that pen and the path are created here and disposed at the end.
        Dim oBrush As Brush = dr.GdiManager.GetInteriorBrush(oStyle.Interior)
        dr.ExGraphics.FillPath(oBrush, textPath)

        Dim pn As New Pen(oStyle.ForeColor)

        dr.ExGraphics.DrawPath(pn, textPath)
        pn.Dispose()
        pn = Nothing
        If textPath IsNot Nothing Then textPath.Dispose()

    End Sub
#End Region

#Region " - ICoordConvert Implement - "

    Public Function PointToRoot(ByVal ClientPoint As PointF) As PointF Implements ICoordConvert.PointToRoot
        ' Root coordinates are the zoomed and offset ones, the same mapping as AX/AY.
        Return New PointF(AX(ClientPoint.X), AY(ClientPoint.Y))
    End Function
    Public Function RectToRoot(ByVal tClientRect As RectangleF) As RectangleF Implements ICoordConvert.RectToRoot
        Return ARect(tClientRect)
    End Function
    Public Function XToRoot(ByVal ClientX As Single) As Single Implements ICoordConvert.XToRoot
        Return AX(ClientX)
    End Function

    Public Function YToRoot(ByVal ClientY As Single) As Single Implements ICoordConvert.YToRoot
        Return AY(ClientY)
    End Function

#End Region

#Region " - IRenderer Implement - "
    Public MustOverride Function ToPrinter() As Boolean

#End Region

#Region "ClipOver By Shape "

#Region "Renderer : ExtendGraphics IRenderer ;"

    Public Sub RestoreClip(ByVal dr As Graph.ShapeDrawArgs, ByVal OldClip As Region) Implements Graph.IExtendedDrawing.RestoreClip
        ' A Nothing region is ignored.
        If OldClip Is Nothing Then Return
        dr.ExGraphics.sysRestoreClip(OldClip)
    End Sub

    Public Function SetClip(ByVal dr As Graph.ShapeDrawArgs, ByVal clipRect As RectangleF) As Region Implements Graph.IExtendedDrawing.SetClip
        ' The clip goes through the same mapping as shapes, and the returned region is what the
        ' caller passes back to RestoreClip.
        Dim tClipRect As RectangleF = GetDrawingRect(dr, clipRect)
        Return dr.ExGraphics.sysSetClip(tClipRect)
    End Function

#End Region

#End Region

End Class
End Namespace
