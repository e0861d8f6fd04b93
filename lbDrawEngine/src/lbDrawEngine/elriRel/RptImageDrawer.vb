' Renders report content with GDI+. It also caches the pens, brushes, fonts and string formats
' used for that drawing. GdiManager keeps one shared instance of each drawing object per key.
' ReportDrawArgs carries that manager, the ExtendedGraphics wrapper, the clip rectangle, the paper
' and the drawing target to every paint call. RptDrawerBase handles each drawing request in three
' steps: it maps document coordinates through the abstract GetDrawingRect or GetDrawingPoint,
' fetches pooled pens and brushes from the args' manager, and then delegates to ExtendedGraphics.
' RptImageDrawer.ExportTo creates a bitmap, builds args around a printer drawer, asks the page to
' paint, and saves the bitmap as BMP or JPEG.
Imports System.Drawing.Drawing2D
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDrawEngine.Enums
Namespace lbDrawEngine.elriRel
    ''' <summary>
    ''' Each Get method builds a string key from the request's properties and looks it up in its
    ''' Hashtable. The Hashtable indexer returns Nothing for a missing key, so a miss creates the
    ''' object and stores it. Every later caller with the same key gets that same shared instance,
    ''' so callers must not dispose what they receive.
    ''' </summary>
    Public Class GdiManager
        Protected _textBrushPool As Hashtable
        Protected _borderPenPool As Hashtable
        Protected _fontPool As Hashtable
        Protected _hfontPool As Hashtable
        Protected _stringFormatPool As Hashtable
        Protected _interiorBrushPool As Hashtable

        ''' <summary>
        ''' Changed only through IncreaseCallerCount and DecreaseCallerCount, and read through
        ''' CallerCount. This class takes no other action based on its value.
        ''' </summary>
        Private m_CallerCount As Integer = 0
        Public Sub New()
            Initialize()
        End Sub
        Private Sub Initialize()
            _textBrushPool = New Hashtable
            _borderPenPool = New Hashtable
            _interiorBrushPool = New Hashtable

            _fontPool = New Hashtable
            _hfontPool = New Hashtable
            _stringFormatPool = New Hashtable
        End Sub

        ''' <summary>
        ''' Releases every pooled object and then sets each table to Nothing. Any Get call made
        ''' after this fails on the missing table.
        ''' </summary>
        Private Sub Terminate()
            Dim obrush As Brush
            For Each obrush In _textBrushPool.Values
                obrush.Dispose()
            Next
            _textBrushPool = Nothing

            Dim oPen As Pen
            For Each oPen In _borderPenPool.Values
                oPen.Dispose()
            Next
            _borderPenPool = Nothing

            Dim objectBrush As Brush
            For Each objectBrush In _interiorBrushPool.Values
                objectBrush.Dispose()
            Next
            _interiorBrushPool = Nothing

            Dim oFont As Font
            For Each oFont In _fontPool.Values
                oFont.Dispose()
            Next
            _fontPool = Nothing

            Dim hFont As IntPtr
            For Each hFont In _hfontPool.Values
                ' HFONT handles from Font.ToHfont are unmanaged GDI handles that Font.Dispose does
                ' not free, so each one is released with DeleteObject.
                Call lbnUtilities.Win32API.DeleteObject(hFont)
            Next
            _hfontPool = Nothing

            Dim sformat As StringFormat
            For Each sformat In _stringFormatPool.Values
                sformat.Dispose()
            Next
            _stringFormatPool = Nothing
        End Sub

        ''' <summary>
        ''' The key is only the ARGB value as decimal text. For example, opaque red gives "-65536".
        ''' Two Color values with the same ARGB but different names therefore share one brush.
        ''' </summary>
        Public Function GetTextBrush(ByVal cForeColor As Color) As Brush
            Dim oBrush As Brush = Nothing
            Dim ssElement As String
            ssElement = cForeColor.ToArgb.ToString
            oBrush = CType(_textBrushPool(ssElement), Brush)
            If oBrush Is Nothing Then
                oBrush = New SolidBrush(cForeColor)
                _textBrushPool.Add(ssElement, oBrush)
            End If
            Return oBrush
        End Function
        ''' <summary>
        ''' The key joins fill colour, hatch pattern number and pattern colour with "|". For
        ''' example, white, pattern 2 and black give "-1|2|-16777216". The separators keep the three
        ''' numbers apart.
        ''' </summary>
        Public Function GetInteriorBrush(ByVal interior As Interior) As Brush
            Dim skey3, skey2, skey1 As String
            ' Option Strict is off here, so the Integer from ToArgb converts implicitly to its
            ' decimal text.
            skey1 = interior.Color.ToArgb
            skey2 = CInt(interior.Pattern)  'Hatched Interior pattern.
            skey3 = interior.PatternColor.ToArgb

            Dim oBrush As Brush
            Dim ssElement As String
            ssElement = skey1 & "|" & skey2 & "|" & skey3
            oBrush = CType(_interiorBrushPool(ssElement), Brush)
            If oBrush Is Nothing Then
                oBrush = interior.GetBrush
                _interiorBrushPool.Add(ssElement, oBrush)
            End If
            Return oBrush
        End Function
        ''' <summary>
        ''' The key concatenates ARGB, style and weight with no separator. For example, black with
        ''' style 1 and weight 2 gives "-1677721612". CByte throws OverflowException if a style or
        ''' weight value falls outside 0–255.
        ''' </summary>
        Public Function GetBorderPen(ByVal border As Border) As Pen
            Dim ssElement As String
            ssElement = border.Color.ToArgb & CByte(border.Style) & CByte(border.Weight)
            Dim oPen As Pen = CType(_borderPenPool(ssElement), Pen)
            If oPen Is Nothing Then
                oPen = border.GetPen
                _borderPenPool.Add(ssElement, oPen)
            End If
            Return oPen
        End Function

        ''' <summary>
        ''' Cache identity depends entirely on CFont.FontKey. Two CFont objects with equal keys
        ''' receive the same Font.
        ''' </summary>
        Public Function GetFont(ByVal ofont As CFont) As Font
            Dim ssElement As String
            ssElement = ofont.FontKey

            Dim oSysFont As Font
            oSysFont = CType(Me._fontPool(ssElement), Font)
            If oSysFont Is Nothing Then
                oSysFont = ofont.GetFont
                Me._fontPool.Add(ssElement, oSysFont)
            End If
            Return oSysFont
        End Function
        ''' <summary>
        ''' StringAlignment values are 0, 1 and 2, so each part of the key is a single digit. For
        ''' example, Center with Far gives "12", which gives nine possible entries.
        ''' </summary>
        Friend Function GetStringFormat(ByVal hAlign As StringAlignment, ByVal vAlign As StringAlignment) As StringFormat
            Dim skey2, skey1 As String
            skey1 = CInt(hAlign)
            skey2 = CInt(vAlign)

            Dim oStrF As StringFormat
            Dim ssElement As String
            ssElement = skey1 & skey2
            oStrF = CType(Me._stringFormatPool(ssElement), StringFormat)
            If oStrF Is Nothing Then
                ' The shared GenericTypographic instance is cloned first, so changing the flags
                ' and alignment does not alter the framework's static format.
                oStrF = CType(System.Drawing.StringFormat.GenericTypographic.Clone, System.Drawing.StringFormat)
                ' The flags are assigned rather than Or'd, so this set replaces the flags
                ' GenericTypographic came with. LineLimit keeps only whole lines that fit the
                ' layout rectangle.
                oStrF.FormatFlags = StringFormatFlags.FitBlackBox Or StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.LineLimit
                oStrF.Alignment = hAlign
                oStrF.LineAlignment = vAlign
                Me._stringFormatPool.Add(ssElement, oStrF)
            End If
            Return oStrF
        End Function
        Private Function APIHFont(ByVal oFont As Font) As IntPtr
            Dim lHFont As IntPtr
            ' The key is the Font object itself, so a match depends on Font's own equality and
            ' hashing rather than on a string key.
            If (Me._hfontPool.ContainsKey(oFont) = False) Then
                lHFont = oFont.ToHfont
                Me._hfontPool.Add(oFont, lHFont)
            Else
                lHFont = CType(Me._hfontPool(oFont), IntPtr)
            End If
            Return lHFont
        End Function
        Public ReadOnly Property CallerCount() As Integer
            Get
                Return m_CallerCount
            End Get
        End Property
        Friend Sub IncreaseCallerCount()
            m_CallerCount += 1
        End Sub
        Friend Sub DecreaseCallerCount()
            ' Nothing prevents the count from going below zero if calls are unbalanced.
            m_CallerCount -= 1
        End Sub
    End Class

    Public Class ReportDrawArgs
        'A ReportDrawArg is passed to all PaintElement.
        '--------------------------------------------
        '    It contains the GDI Manager for paint a control.
        '    It contains a ExtendedGraphic.
        '    It contains the DrawingRect.
        '
        '------------------------------------------------------------------------------
        'The DrawArg contains key information
        'sent from the outside caller for indication of drawing purposes.
        '-------------------------------------------------------------
        Dim m_ExGraphics As ExtendedGraphics
        Dim m_ClipRect As Rectangle
        Dim m_GdiManager As GdiManager
        ''' <summary>
        ''' Neither constructor sets this field, so it stays Rectangle.Empty unless a caller assigns
        ''' it.
        ''' </summary>
        Public DrawingRect As Rectangle = Rectangle.Empty
        Protected m_DrawingTarget As lbeDrawingTarget = lbeDrawingTarget.ToScreen
        'lbcDrawingPaper, one for Screen, One for printing only.
        Private m_DrawingPaper As lbcDrawingPaper
        Public ExtendedDrawing As IExtendedDrawing

        ''' <summary>
        ''' This overload leaves the paper and ExtendedDrawing as Nothing and the target as
        ''' ToScreen. With args built this way, DocumentPaper throws NullReferenceException.
        ''' </summary>
        Public Sub New(ByVal oGdiManager As GdiManager, ByVal eg As ExtendedGraphics, ByVal tClipRect As Rectangle)
            m_GdiManager = oGdiManager
            m_ExGraphics = eg
            m_ClipRect = tClipRect
        End Sub
        Public Sub New(ByVal oExtendedDrawing As IExtendedDrawing, ByVal oGdiManager As GdiManager, ByVal eg As ExtendedGraphics, ByVal tClipRect As Rectangle, ByVal oDrawingPaper As lbcPaper, ByVal eDrawingTarget As lbeDrawingTarget)
            m_GdiManager = oGdiManager
            m_ExGraphics = eg
            m_ClipRect = tClipRect
            ' The cast throws InvalidCastException if the paper passed in is not an
            ' lbcDrawingPaper.
            Me.m_DrawingPaper = CType(oDrawingPaper, lbcDrawingPaper)
            Me.m_DrawingTarget = eDrawingTarget
            ExtendedDrawing = oExtendedDrawing
        End Sub
        Public Function DrawingTarget() As lbeDrawingTarget
            Return m_DrawingTarget
        End Function
        Public Function IsDrawingOnScreen() As Boolean
            Return m_DrawingTarget = lbeDrawingTarget.ToScreen
        End Function
        Public ReadOnly Property DrawingPaper() As lbcDrawingPaper
            Get
                Return m_DrawingPaper
            End Get
        End Property
        Public ReadOnly Property DocumentPaper() As lbcDocumentPaper
            Get
                Return CType(m_DrawingPaper.DocumentPaper, lbcDocumentPaper)
            End Get
        End Property
        ''' <summary>
        ''' Lets code inside the assembly move the clip after construction, so one args object can
        ''' be reused across regions.
        ''' </summary>
        Friend Sub F_UpdateClipRect(ByVal tClipRect As Rectangle)
            m_ClipRect = tClipRect
        End Sub
        Public ReadOnly Property GdiManager() As GdiManager
            Get
                Return m_GdiManager
            End Get
        End Property

        ''' <summary>
        ''' The property has no declared type, so it returns a boxed Rectangle as Object. Callers
        ''' must convert it back.
        ''' </summary>
        Public ReadOnly Property ClipRect()
            Get
                Return m_ClipRect
            End Get
        End Property
        Public ReadOnly Property Graphics() As Graphics
            Get
                Return m_ExGraphics.Graphics
            End Get
        End Property
        Public ReadOnly Property ExtendedGraphics() As ExtendedGraphics
            Get
                Return m_ExGraphics
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Subclasses supply the coordinate mapping and zoom. Every shared drawing routine here
    ''' converts document coordinates through GetDrawingRect or GetDrawingPoint before touching the
    ''' Graphics.
    ''' </summary>
    Public MustInherit Class RptDrawerBase
        Implements IExtendedDrawing
        ''' <summary>
        ''' This value is separate from the clip held in ReportDrawArgs. The members shown here only
        ''' store it and return it.
        ''' </summary>
        Protected m_ClipRect As Rectangle
        Public Overridable Sub SyncFrom_DocPaper()
        End Sub
        ''' <summary>
        ''' Skips a Nothing region, so whatever SetClip returned can be handed back here without a
        ''' check.
        ''' </summary>
        Public Sub RestoreClip(ByVal dr As ReportDrawArgs, ByVal OldClip As Drawing.Region) Implements IExtendedDrawing.RestoreClip
            If (Not OldClip Is Nothing) Then
                dr.ExtendedGraphics.sysRestoreClip(OldClip)
            End If
        End Sub
        ''' <summary>
        ''' The clip rectangle is mapped into drawing coordinates first, so callers pass it in
        ''' document units like every other shape.
        ''' </summary>
        Public Function SetClip(ByVal dr As ReportDrawArgs, ByVal clipRect As Rectangle) As Drawing.Region Implements IExtendedDrawing.SetClip
            Dim rcClip As Rectangle
            rcClip = GetDrawingRect(dr, clipRect)
            Return dr.ExtendedGraphics.sysSetClip(rcClip)
        End Function
        Public Property ClipRect() As Rectangle
            Get
                Return m_ClipRect
            End Get
            Set(ByVal Value As Rectangle)
                m_ClipRect = Value
            End Set
        End Property
        ''' <summary>
        ''' X and Y are converted to Integer by Point's constructor, which rounds before mapping.
        ''' For example, 10.6 becomes 11, so sub-pixel positions are lost. The font size is not
        ''' mapped.
        ''' </summary>
        Public Sub DrawString(ByVal e As ReportDrawArgs, ByVal [Text] As String, ByVal oFont As System.Drawing.Font, ByVal oBrush As System.Drawing.Brush, ByVal X As Single, ByVal Y As Single)
            Dim dpt As Point
            dpt = GetDrawingPoint(e, New Point(X, Y))

            e.Graphics.DrawString(Text, oFont, oBrush, dpt.X, dpt.Y)
        End Sub
        ''' <summary>
        ''' Only the rectangle is mapped. The font, brush and format are used exactly as given.
        ''' </summary>
        Public Sub DrawString(ByVal e As ReportDrawArgs, ByVal [Text] As String, ByVal oFont As System.Drawing.Font, ByVal oBrush As System.Drawing.Brush, ByVal textRC As Rectangle, ByVal strFormat As StringFormat)
            Dim rcDrawing As Rectangle
            rcDrawing = GetDrawingRect(e, textRC)

            e.Graphics.DrawString(Text, oFont, oBrush, rcDrawing, strFormat)
        End Sub

        Public Sub DrawCellText(ByVal dr As ReportDrawArgs, ByVal Text As String, ByVal rect As Rectangle, ByVal oStyle As Style, Optional ByVal WordWrapChars As String = "") Implements IExtendedDrawing.DrawCellText
            Dim rcDrawing As Rectangle
            rcDrawing = GetDrawingRect(dr, rect)
            ' This sets Zoom on the caller's Style font object. The value stays set after the call
            ' and is seen by every other user of that style.
            oStyle.Font.Zoom = Me.Zoom
            dr.ExtendedGraphics.DrawCellText(Text, oStyle, rcDrawing, WordWrapChars)
        End Sub
        ''' <summary>
        ''' Only LeftBorder supplies the pen, so all four sides share its colour, style and weight.
        ''' Only the outline is drawn, with no fill.
        ''' </summary>
        Public Sub DrawRectangle(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal oStyle As Style) Implements IExtendedDrawing.DrawRectangle
            Dim rcDraw As Rectangle
            rcDraw = GetDrawingRect(dr, rect)
            Dim open As Pen = dr.GdiManager.GetBorderPen(oStyle.LeftBorder)
            dr.Graphics.DrawRectangle(open, rcDraw.X, rcDraw.Y, rcDraw.Width, rcDraw.Height)
        End Sub
        ''' <summary>
        ''' The rectangle is mapped but the radius is passed through in its given units.
        ''' </summary>
        Public Sub DrawRoundedRectangle(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal radius As Single, ByVal oStyle As Style) Implements IExtendedDrawing.DrawRoundedRectangle
            Dim rcDraw As Rectangle
            rcDraw = GetDrawingRect(dr, rect)
            Dim open As Pen = dr.GdiManager.GetBorderPen(oStyle.LeftBorder)
            dr.ExtendedGraphics.DrawRoundedRectangle(open, rcDraw, radius)
        End Sub
        Public Sub FillRectangle(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal oStyle As Style) Implements IExtendedDrawing.FillRectangle
            FillRect(dr, rect, oStyle.Interior)
        End Sub
        ''' <summary>
        ''' Fills whatever the interior's brush is, without the PatternStyle.None check that
        ''' PaintEllipse and PaintPolygon apply.
        ''' </summary>
        Public Sub FillRect(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal oInterior As Interior) Implements IExtendedDrawing.FillRect
            Dim rcDraw As Rectangle
            rcDraw = GetDrawingRect(dr, rect)
            Dim obrush As Drawing.Brush = dr.GdiManager.GetInteriorBrush(oInterior)
            dr.ExtendedGraphics.Graphics.FillRectangle(obrush, rcDraw)
        End Sub
        Public Sub FillRoundedRectangle(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal radius As Integer, ByVal oStyle As Style) Implements IExtendedDrawing.FillRoundedRectangle
            Dim rcDraw As Rectangle
            rcDraw = GetDrawingRect(dr, rect)
            Dim obrush As Brush
            obrush = dr.GdiManager.GetInteriorBrush(oStyle.Interior)
            dr.ExtendedGraphics.FillRoundedRectangle(obrush, rcDraw, radius)
        End Sub

        Public Sub PaintEllipse(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal oStyle As Style) Implements IExtendedDrawing.PaintEllipse
            Dim rcDraw As Rectangle
            rcDraw = GetDrawingRect(dr, rect)
            Dim obrush As Brush = Nothing
            ' With no pattern, the brush stays Nothing. ExtendedGraphics.PaintEllipse receives
            ' Nothing for whichever of fill and outline is absent.
            If Not (oStyle.Interior.Pattern = Interior.PatternStyle.None) Then
                obrush = dr.GdiManager.GetInteriorBrush(oStyle.Interior)
            End If
            Dim open As Pen = Nothing
            ' The empty Then branch deliberately leaves the pen as Nothing when the border has no
            ' style or no weight.
            If (oStyle.LeftBorder.Style = Border.LineStyle.None OrElse oStyle.LeftBorder.Weight = Border.LineWeight.None) Then
            Else
                open = dr.GdiManager.GetBorderPen(oStyle.LeftBorder)
            End If
            dr.ExtendedGraphics.PaintEllipse(open, obrush, rcDraw)
        End Sub
        Public Sub PaintPolygon(ByVal dr As ReportDrawArgs, ByVal points() As Point, ByVal oStyle As Style) Implements IExtendedDrawing.PaintPolygon
            Dim i As Integer
            ' The caller's array is overwritten in place, so after this call it holds drawing
            ' coordinates rather than document coordinates.
            For i = 0 To points.GetUpperBound(0)
                points(i) = GetDrawingPoint(dr, points(i))
            Next

            Dim obrush As Brush = Nothing
            If Not (oStyle.Interior.Pattern = Interior.PatternStyle.None) Then
                obrush = dr.GdiManager.GetInteriorBrush(oStyle.Interior)
            End If
            Dim open As Pen = Nothing
            If (oStyle.LeftBorder.Style = Border.LineStyle.None OrElse oStyle.LeftBorder.Weight = Border.LineWeight.None) Then
            Else
                open = dr.GdiManager.GetBorderPen(oStyle.LeftBorder)
            End If
            ' Each Point widens to a PointF for ExtendedGraphics.PaintPolygon. The values are
            ' unchanged.
            dr.ExtendedGraphics.PaintPolygon(open, obrush, Array.ConvertAll(points, Function(p) CType(p, PointF)))

        End Sub
        ''' <summary>
        ''' The image is stretched to fill the mapped rectangle.
        ''' </summary>
        Public Sub DrawImage(ByVal dr As ReportDrawArgs, ByVal oImage As Image, ByVal rect As Rectangle) Implements IExtendedDrawing.DrawImage
            Dim rcDraw As Rectangle
            rcDraw = GetDrawingRect(dr, rect)
            dr.Graphics.DrawImage(oImage, rcDraw)
        End Sub
        Public Sub DrawImage(ByVal dr As ReportDrawArgs, ByVal oImage As Image, ByVal pt As Point) Implements IExtendedDrawing.DrawImage
            ' A rectangle of the image's pixel size is mapped, but only its mapped location is
            ' used. The image is drawn at the size Graphics.DrawImage picks for a point, not at
            ' the mapped width and height.
            Dim rcDraw As Rectangle = New Rectangle(pt.X, pt.Y, oImage.Width, oImage.Height)
            rcDraw = GetDrawingRect(dr, rcDraw)
            dr.Graphics.DrawImage(oImage, rcDraw.Location)
        End Sub
        ''' <summary>
        ''' The line runs from the mapped rectangle's top-left to its bottom-right. For example,
        ''' rect (10,20,30,0) draws from (10,20) to (40,20), a horizontal line. The style's
        ''' LeftBorder gives the line's look.
        ''' </summary>
        Public Sub DrawLine(ByVal dr As ReportDrawArgs, ByVal lineRect As Rectangle, ByVal oStyle As Style) Implements IExtendedDrawing.DrawLine
            Dim drArea As Rectangle
            drArea = GetDrawingRect(dr, lineRect)
            dr.ExtendedGraphics.DrawBorder(oStyle.LeftBorder, drArea.Location, New Point(drArea.Right, drArea.Bottom))

        End Sub
        ''' <summary>
        ''' Each endpoint is mapped on its own, then the border's style and weight are drawn between
        ''' them.
        ''' </summary>
        Public Sub DrawLine(ByVal dr As ReportDrawArgs, ByVal pt1 As Point, ByVal pt2 As Point, ByVal oBorder As Border) Implements IExtendedDrawing.DrawLine
            Dim mpt1, mpt2 As Point
            mpt1 = GetDrawingPoint(dr, pt1)
            mpt2 = GetDrawingPoint(dr, pt2)
            dr.ExtendedGraphics.DrawBorder(oBorder, mpt1, mpt2)

        End Sub

        ''' <summary>
        ''' The whole Style is handed over, so ExtendedGraphics decides which of its borders to draw
        ''' around the mapped rectangle.
        ''' </summary>
        Public Sub DrawBorders(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal oStyle As Style) Implements IExtendedDrawing.DrawBorders
            Dim rcDraw As Rectangle
            rcDraw = GetDrawingRect(dr, rect)
            dr.ExtendedGraphics.DrawBorders(oStyle, rcDraw)
        End Sub

        Public Sub PaintTextPath(ByVal dr As ReportDrawArgs, ByVal Text As String, ByVal rect As Rectangle, ByVal oStyle As Style, ByVal bFullFit As Boolean) Implements IExtendedDrawing.PaintTextPath
            ' Text that is Nothing or empty has length 0 in Len, so nothing is drawn.
            If (Len(Text) > 0) Then
                Dim rcDraw As Rectangle
                rcDraw = GetDrawingRect(dr, rect)

                Dim oPath As System.Drawing.Drawing2D.GraphicsPath = Nothing
                Dim oFont As Font
                oFont = dr.GdiManager.GetFont(oStyle.Font)
                ' With full fit, the path is built to fill the mapped rectangle. Otherwise it
                ' starts at the rectangle's top-left at the font's own size.
                If (bFullFit) Then
                    oPath = dr.ExtendedGraphics.GetTextPath_FullFit(Text, oFont, rcDraw)
                Else
                    oPath = dr.ExtendedGraphics.GetTextPath(Text, oFont, rcDraw.Location)
                End If

                'Fill Interior
                Dim obrush As Brush
                ' The path is filled with the interior brush even when the pattern is None.
                obrush = dr.GdiManager.GetInteriorBrush(oStyle.Interior)
                dr.ExtendedGraphics.FillPath(obrush, oPath)

                'Draw Border of text path.
                Dim open As Pen
                ' This pen is created for the outline rather than taken from the pool, so it is
                ' disposed here. A pooled pen must not be disposed.
                open = New Pen(oStyle.ForeColor)
                dr.ExtendedGraphics.DrawPath(open, oPath)
                'Cleanup
                open.Dispose()
                open = Nothing
            End If
        End Sub
        Public Sub DrawPath(ByVal dr As ReportDrawArgs, ByVal oPath As System.Drawing.Drawing2D.GraphicsPath, ByVal oStyle As Style) Implements IExtendedDrawing.DrawPath
            ' The path's coordinates are not mapped, so it is drawn in the units it already has.
            ' With no border style or weight, nothing is drawn.
            If (oStyle.LeftBorder.Style = Border.LineStyle.None OrElse oStyle.LeftBorder.Weight = Border.LineWeight.None) Then Exit Sub
            Dim open As Pen = dr.GdiManager.GetBorderPen(oStyle.LeftBorder)
            dr.ExtendedGraphics.DrawPath(open, oPath)
        End Sub
        ''' <summary>
        ''' The fill is skipped entirely when the interior has no pattern.
        ''' </summary>
        Public Sub FillPath(ByVal dr As ReportDrawArgs, ByVal oPath As Drawing2D.GraphicsPath, ByVal oStyle As Style) Implements IExtendedDrawing.FillPath
            If Not (oStyle.Interior.Pattern = Interior.PatternStyle.None) Then
                Dim obrush As Brush = dr.GdiManager.GetInteriorBrush(oStyle.Interior)
                dr.ExtendedGraphics.FillPath(obrush, oPath)
            End If
        End Sub
        ''' <summary>
        ''' Each path point is rounded to whole units and mapped. For example, (10.4, 5.5) becomes
        ''' (10, 6). All points are then added as one polygon, so the curves and separate figures of
        ''' the source path become a single straight-edged outline.
        ''' </summary>
        Private Function GetDrawingPath(ByVal dr As ReportDrawArgs, ByVal oPath As System.Drawing.Drawing2D.GraphicsPath) As System.Drawing.Drawing2D.GraphicsPath
            Dim oNewPath As New Drawing2D.GraphicsPath
            Dim pt As PointF
            Dim i As Integer

            Dim points() As Point
            With oPath.PathPoints
                ReDim points(.GetUpperBound(0))
                For i = 0 To .GetUpperBound(0)
                    pt = .GetValue(i)
                    points(i) = GetDrawingPoint(dr, New Point(pt.X, pt.Y))
                Next
            End With

            oNewPath.AddPolygon(points)
            Return oNewPath
        End Function
        ''' <summary>
        ''' The order is fill first, then text, then outline, so the border is painted over both the
        ''' fill and the text.
        ''' </summary>
        Public Sub PaintRoundedRect(ByVal dr As ReportDrawArgs, ByVal oStyle As Style, ByVal rect As Rectangle, ByVal nRadius As Integer, ByVal sText As String) Implements IExtendedDrawing.PaintRoundedRect
            With Me
                If Not (oStyle.Interior.Pattern = Interior.PatternStyle.None) Then
                    .FillRoundedRectangle(dr, rect, nRadius, oStyle)
                End If
                If Len(sText) > 0 Then
                    Dim rc As Rectangle
                    rc = rect
                    ' The text box is shrunk by 3 units per side before mapping. For example, a
                    ' 100×40 rect becomes 94×34, offset by (3,3).
                    rc.Inflate(-3, -3)
                    .DrawCellText(dr, sText, rc, oStyle)
                End If
                .DrawRoundedRectangle(dr, rect, nRadius, oStyle)
            End With
        End Sub
        Public MustOverride Function Zoom() As Single Implements IExtendedDrawing.Zoom
        Public MustOverride Function ToPrinter() As Boolean
        ''' <summary>
        ''' Maps a document point into drawing coordinates. All the base drawing routines depend on
        ''' it.
        ''' </summary>
        Public MustOverride Function GetDrawingPoint(ByVal dr As ReportDrawArgs, ByVal pt As Point) As Point Implements IExtendedDrawing.GetDrawingPoint
        Public MustOverride Function GetDrawingRect(ByVal dr As ReportDrawArgs, ByVal rc As Rectangle) As Rectangle Implements IExtendedDrawing.GetDrawingRect
        Public MustOverride ReadOnly Property Paper() As lbcDrawingPaper
    End Class
    ''' <summary>
    ''' Draws a report page to an in-memory bitmap. Its screen paper is built from the page's paper
    ''' and converts coordinates only when that paper's units differ from the document's.
    ''' </summary>
    Public Class RptImageDrawer
        Inherits RptDrawerBase

        ''' <summary>
        ''' Declared with Dim inside the class, so it is private. It is the paper that
        ''' GetDrawingPoint, GetDrawingRect and Paper use.
        ''' </summary>
        Dim m_DrawingPaper As lbcScreenPaper
        Private m_ParentCtl As NetScrollBase
        Private m_Page As RptPage
        Public ReadOnly Property ParentCtl() As NetScrollBase
            Get
                Return m_ParentCtl
            End Get
        End Property
        Public Overrides Function GetDrawingPoint(ByVal dr As ReportDrawArgs, ByVal pt As System.Drawing.Point) As System.Drawing.Point
            ' When the units already match, the point is returned untouched, which avoids a
            ' conversion.
            If (m_DrawingPaper.UnitSameAsDocument) Then Return pt
            Return m_DrawingPaper.GetPointFrom(pt)
        End Function
        Public Overrides Function GetDrawingRect(ByVal dr As ReportDrawArgs, ByVal rc As System.Drawing.Rectangle) As System.Drawing.Rectangle
            If (m_DrawingPaper.UnitSameAsDocument) Then Return rc
            Return m_DrawingPaper.GetRectFrom(rc)
        End Function
        Public Overrides ReadOnly Property Paper() As lbDrawEngine.dorteVel.Shapes.lbcDrawingPaper
            Get
                Return m_DrawingPaper
            End Get
        End Property
        ''' <summary>
        ''' Returns True even though this drawer renders to an image.
        ''' </summary>
        Public Overrides Function ToPrinter() As Boolean
            Return True
        End Function
        Public Sub New(ByVal oParentCtl As NetScrollBase, ByVal oPage As RptPage)
            m_ParentCtl = oParentCtl
            m_DrawingPaper = New lbcScreenPaper(oPage.Paper)
            m_Page = oPage
        End Sub
        Public Overrides Function Zoom() As Single
            Return 1
        End Function

        ''' <summary>
        ''' The extension is appended to the given name. For example, "page1" with Jpeg becomes
        ''' "page1.Jpg", and an unlisted format falls back to ".Bmp". With no page set, the method
        ''' returns without writing anything.
        ''' </summary>
        Public Sub ExportTo(ByVal sImageFileNoExt As String, Optional ByVal eImageFormat As NetRptImageFormat = NetRptImageFormat.Bmp)
            If (m_Page Is Nothing) Then Exit Sub
            Select Case eImageFormat
                Case NetRptImageFormat.Bmp
                    sImageFileNoExt = sImageFileNoExt & ".Bmp"
                Case NetRptImageFormat.Jpeg
                    sImageFileNoExt = sImageFileNoExt & ".Jpg"
                Case Else
                    sImageFileNoExt = sImageFileNoExt & ".Bmp"
            End Select
            ' The bitmap size in pixels is taken straight from the paper's Width and Height.
            Dim dw As Integer = Me.Paper.Width
            Dim dh As Integer = Me.Paper.Height

            Dim bm As New System.Drawing.Bitmap(dw, dh)
            Dim obmp As Drawing.Image = bm
            Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(obmp)
            Dim dr As ReportDrawArgs = CreateDrawArgs(g)
            Try
                ' A new Bitmap starts fully transparent, so it is cleared to white before the page
                ' paints. Otherwise unpainted areas would not be white in the saved file.
                g.Clear(Color.White)
                m_Page.Paint(Me, dr)
                Dim oImgFormat As Imaging.ImageFormat
                ' This choice mirrors the extension chosen above, so the file name and the encoder
                ' always agree.
                Select Case eImageFormat
                    Case NetRptImageFormat.Bmp
                        oImgFormat = System.Drawing.Imaging.ImageFormat.Bmp
                    Case NetRptImageFormat.Jpeg
                        oImgFormat = System.Drawing.Imaging.ImageFormat.Jpeg
                    Case Else
                        oImgFormat = System.Drawing.Imaging.ImageFormat.Bmp
                End Select
                bm.Save(sImageFileNoExt, oImgFormat)
            Catch ex As Exception
                ' Any failure from painting or saving is shown in a message box rather than passed
                ' to the caller.
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            Finally
                ' The Finally block disposes the Graphics and the bitmap on both the success and
                ' the failure path.
                g.Dispose()
                g = Nothing
                bm.Dispose()
            End Try
        End Sub


        ''' <summary>
        ''' The args are built around a RptPrinterDrawer that copies this drawer's paper, not around
        ''' this drawer itself, and the target is marked ToPrinter. The clip covers the whole paper,
        ''' from (0,0) to its width and height.
        ''' </summary>
        Private Function CreateDrawArgs(ByVal g As Graphics) As ReportDrawArgs
            ' The parent control's GdiManager is used for both the wrapper and the args, so pens
            ' and brushes come from that control's shared pools.
            Dim eg As ExtendedGraphics = New ExtendedGraphics(Me.ParentCtl.GdiManager, g)
            Dim dcr As RptPrinterDrawer = New RptPrinterDrawer(Me.ParentCtl)
            dcr.Paper.CopyFrom(Me.Paper)
            Dim dr As ReportDrawArgs
            Dim rc As New Rectangle(0, 0, Me.Paper.Width, Me.Paper.Height)
            dr = New ReportDrawArgs(dcr, Me.ParentCtl.GdiManager, eg, rc, dcr.Paper, lbeDrawingTarget.ToPrinter)
            Return dr
        End Function

    End Class
End Namespace
