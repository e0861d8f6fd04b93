' Renders report drawing calls onto a PDF page through iTextSharp, implementing IExtendedDrawing
' so the layout engine can target PDF output. Each drawing method first maps its source rectangle
' or point through the ITextSharpPaper in ReportDrawArgs.DrawingPaper, which converts units and
' flips Y. It then sets colours and line width on the writer's direct content and emits path or
' text operators. Paths built with System.Drawing are written as raw PDF operators by the shared
' Append routine. Text uses one of two lazily cached fonts, and SetClip and RestoreClip must be
' called in pairs because they only save and restore graphics state.
Imports System.IO
Imports iTextSharp.text.pdf
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Security.Permissions

Imports lbDrawEngine.dorteVel.Shapes.lbcShapeImage
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.elriRel.Border
Imports lbDrawEngine.elriRel.FieldsFactory

Namespace lbDrawEngine.lbnOutput.IText
    ''' <summary>
    ''' Holds no drawing state of its own apart from the writer, the document and the two cached
    ''' fonts; coordinates arrive in document-paper units and are converted on each call.
    ''' </summary>
    Public Class ITextPDFDrawer
        Implements IExtendedDrawing
        Private m_PdfPaper As ITextSharpPaper
        ''' <summary>
        ''' Only the writer and document are kept; all output goes through the writer's
        ''' DirectContent.
        ''' </summary>
        Public Sub New(ByVal oDocumentPaper As lbDrawEngine.dorteVel.Shapes.lbcDocumentPaper, ByVal oDocument As itextsharp.text.Document, ByVal oPdfWriter As PdfWriter)
            m_PdfWriter = oPdfWriter
            m_Document = oDocument
        End Sub
        Public ReadOnly Property Paper() As ITextSharpPaper
            Get
                Return m_PdfPaper
            End Get
        End Property
        ''' <summary>
        ''' Each font is created on first use and then reused for every later text call on this
        ''' drawer.
        ''' </summary>
        Private m_EnglishFont As BaseFont = Nothing
        Private m_ChinaFont As BaseFont = Nothing
        Public Function GetEnglishFont() As BaseFont
            If m_EnglishFont Is Nothing Then
                Dim oFontHelper As New ITextFontHelper
                m_EnglishFont = oFontHelper.CreateEnglishFont
            End If
            Return m_EnglishFont
        End Function
        Public Function GetChinaFont() As BaseFont
            If m_ChinaFont Is Nothing Then
                Dim oFontHelper As New ITextFontHelper
                m_ChinaFont = oFontHelper.CreateChinaFont
            End If
            Return m_ChinaFont
        End Function
        ''' <summary>
        ''' Writes the path's points straight into a PDF content buffer as path-construction
        ''' operators. Each point's X and Y are appended first. A start point then adds m, a line
        ''' point adds l, and every third Bezier point adds c, which consumes the two control points
        ''' and the end point already on the operand stack. Example: Start(0,0) followed by Bezier
        ''' points (1,1), (2,2) and (3,0) emits "0 0 m", "1 1", "2 2", "3 0 c". No paint operator is
        ''' written; callers follow with Fill, Stroke or FillStroke.
        ''' </summary>
        Public Shared Sub Append(ByVal path As GraphicsPath, ByVal content As ByteBuffer)
            ' Counts Bezier points since the last c, so c is written once per cubic segment of
            ' three points.
            Dim ShapeCount As Integer = 0

            For i As Integer = 0 To path.PathData.Points.Length - 1
                content.Append(path.PathData.Points(i).X).Append(" "c).Append(path.PathData.Points(i).Y).Append(" "c)
                If path.PathData.Types(i) = PathPointType.Start Then
                    content.Append("m" + vbLf)
                Else
                    ' Bezier (3) contains the Line bit (1), so the Bezier test must come first or
                    ' curve points would be emitted as l.
                    If (path.PathData.Types(i) And PathPointType.Bezier) = PathPointType.Bezier Then
                        ShapeCount += 1

                        If ShapeCount = 3 Then
                            ShapeCount = 0
                            content.Append("c" + vbLf)
                        End If
                    ElseIf (path.PathData.Types(i) And PathPointType.Line) = PathPointType.Line Then
                        content.Append("l" + vbLf)
                    End If
                    ' Closing is checked after the segment operator, so h follows the c or l that
                    ' ends the subpath.
                    If (path.PathData.Types(i) And PathPointType.CloseSubpath) = PathPointType.CloseSubpath Then content.Append("h" + vbLf)
                End If
            Next
        End Sub
        Protected m_PdfWriter As PdfWriter
        Protected m_Document As itextsharp.text.Document

        ''' <summary>
        ''' Fetched from the writer on each access; DirectContent is the layer iTextSharp draws over
        ''' the page's normal content.
        ''' </summary>
        Public ReadOnly Property cb() As PdfContentByte
            Get
                Return m_PdfWriter.DirectContent
            End Get
        End Property
        Public ReadOnly Property PdfWriter() As PdfWriter
            Get
                Return Me.m_PdfWriter
            End Get
        End Property
        Public ReadOnly Property Document() As itextsharp.text.Document
            Get
                Return Me.m_Document
            End Get
        End Property
        ''' <summary>
        ''' Draws multi-line text with one positioning call per line. The text is trimmed and
        ''' skipped when empty, then split at CR LF, and line i is placed at pts(i) from
        ''' GetTextsPoint, so that method must return at least one point per line.
        ''' </summary>
        Public Sub DrawCellText(ByVal dr As ReportDrawArgs, ByVal Text As String, ByVal rect As Rectangle, ByVal oStyle As Style, Optional ByVal WordWrapChars As String = "") Implements IExtendedDrawing.DrawCellText
            Text = Trim(Text)
            If Len(Text) < 1 Then
                Return
            End If
            ' Whatever the caller passes is replaced, so line breaks are always CR LF, both for
            ' splitting here and for measuring in GetTextsPoint.
            WordWrapChars = vbCrLf '//此值不可变动
            Dim cb As PdfContentByte = Me.cb
            Dim RT As Rectangle = GetDrawingRect(dr, rect)
            Dim sTexts() As String

            Dim txtColor As Color = oStyle.ForeColor
            cb.BeginText()
            cb.SetRGBColorFill(txtColor.R, txtColor.G, txtColor.B)
            ' One font serves the whole cell: "Total 合计" selects the China font for every line,
            ' while "Total 100" keeps the English font.
            If Me.ifExistChinaChar(Text) Then
                cb.SetFontAndSize(GetChinaFont, oStyle.Font.FontSize)
            Else
                cb.SetFontAndSize(GetEnglishFont, oStyle.Font.FontSize)
            End If
            Dim pts() As Point = GetTextsPoint(dr, Text, oStyle, rect, WordWrapChars)

            '//Draw TextOut
            If Len(WordWrapChars) > 0 Then
                sTexts = Split(Text, WordWrapChars)

            Else
                ReDim sTexts(0)
                sTexts(0) = Text
            End If

            ' SetTextMatrix sets an absolute position, so each line is placed independently of the
            ' previous ShowText.
            For i As Integer = 0 To sTexts.GetUpperBound(0)
                cb.SetTextMatrix(pts(i).X, pts(i).Y)
                cb.ShowText(sTexts(i))
            Next

            cb.EndText()
        End Sub

        ''' <summary>
        ''' Encodes the image as BMP in memory and reports the byte count through rtBufferSize; a
        ''' Nothing image gives Nothing and a size of 0.
        ''' </summary>
        Private Function ImageToBuffer(ByVal oImage As System.Drawing.Image, ByRef rtBufferSize As Integer) As Byte()
            If oImage Is Nothing Then
                rtBufferSize = 0
                Return Nothing
            End If
            Dim oMemoryStream As New MemoryStream
            oImage.Save(oMemoryStream, System.Drawing.Imaging.ImageFormat.Bmp)
            Dim rtBytes() As Byte = oMemoryStream.ToArray
            rtBufferSize = rtBytes.GetLength(0)
            Return rtBytes
        End Function

        ''' <summary>
        ''' iTextSharp draws an image in a unit square. The matrix scales that square by RT.Width
        ''' horizontally and -RT.Height vertically, then moves it to (RT.Left, RT.Top + RT.Height).
        ''' When GetDrawingRect yields a negative height, the vertical scale comes out positive:
        ''' with RT.Top 700 and RT.Height -100, the image spans y 600 to 700 upright.
        ''' </summary>
        Public Sub DrawImage(ByVal dr As ReportDrawArgs, ByVal oImage As System.Drawing.Image, ByVal rect As Rectangle) Implements IExtendedDrawing.DrawImage
            Dim cb As PdfContentByte = Me.cb
            Dim RT As Rectangle = GetDrawingRect(dr, rect)
            Dim img As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(ToPngBytes(oImage))
            cb.AddImage(img, RT.Width, 0, 0, -RT.Height, RT.Left, RT.Top + RT.Height)
            cb.Stroke()
        End Sub
        ''' <summary>
        ''' The image's own Width and Height serve as its size in source units, so the placed size
        ''' follows the paper's unit mapping.
        ''' </summary>
        Public Sub DrawImage(ByVal dr As ReportDrawArgs, ByVal oImage As System.Drawing.Image, ByVal pt As Point) Implements IExtendedDrawing.DrawImage
            Dim cb As PdfContentByte = Me.cb
            Dim RT As Rectangle = GetDrawingRect(dr, New Rectangle(pt.X, pt.Y, oImage.Width, oImage.Height))
            Dim img As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(ToPngBytes(oImage))
            cb.AddImage(img, RT.Width, 0, 0, -RT.Height, RT.Left, RT.Top + RT.Height)
            cb.Stroke()
        End Sub


        ''' <summary>
        ''' Draws one segment from the mapped source top-left corner to the mapped bottom-right
        ''' corner. A zero-height rectangle therefore gives a horizontal line and a zero-width one a
        ''' vertical line. Colour and width come from the style's LeftBorder.
        ''' </summary>
        Public Sub DrawLine(ByVal dr As ReportDrawArgs, ByVal lineRect As Rectangle, ByVal oStyle As Style) Implements IExtendedDrawing.DrawLine
            Dim cb As PdfContentByte = Me.cb
            Dim RT As Rectangle = GetDrawingRect(dr, lineRect)
            Dim LineColor As Color = oStyle.LeftBorder.Color
            cb.SetRGBColorStroke(LineColor.R, LineColor.G, LineColor.B)
            ' The Weight enum's numeric value is used directly as the line width in PDF units.
            cb.SetLineWidth(CByte(oStyle.LeftBorder.Weight))
            cb.MoveTo(RT.X, RT.Y)
            cb.LineTo(RT.Right, RT.Bottom)
            cb.Stroke()

        End Sub
        ''' <summary>
        ''' FromLTRB stores pt1 as X/Y and pt2 as Right/Bottom, which the segment then joins.
        ''' </summary>
        Public Sub DrawLine(ByVal dr As ReportDrawArgs, ByVal pt1 As Point, ByVal pt2 As Point, ByVal oBorder As Border) Implements IExtendedDrawing.DrawLine
            Dim cb As PdfContentByte = Me.cb
            Dim RT As Rectangle = GetDrawingRect(dr, Rectangle.FromLTRB(pt1.X, pt1.Y, pt2.X, pt2.Y))
            Dim LineColor As Color = oBorder.Color
            cb.SetRGBColorStroke(LineColor.R, LineColor.G, LineColor.B)
            cb.SetLineWidth(CByte(oBorder.Weight))
            cb.MoveTo(RT.X, RT.Y)
            cb.LineTo(RT.Right, RT.Bottom)
            cb.Stroke()
        End Sub
        ''' <summary>
        ''' Rectangle takes the corner RT.X, RT.Y plus a signed width and height, so a negative
        ''' RT.Height from the Y flip draws downward from that corner.
        ''' </summary>
        Public Sub DrawRectangle(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal oStyle As Style) Implements IExtendedDrawing.DrawRectangle
            Dim cb As PdfContentByte = Me.cb

            Dim RT As Rectangle = GetDrawingRect(dr, rect)
            Dim RectColor As Color = oStyle.LeftBorder.Color
            cb.SetRGBColorStroke(RectColor.R, RectColor.G, RectColor.B)
            cb.SetLineWidth(CByte(oStyle.LeftBorder.Weight))
            cb.Rectangle(RT.X, RT.Y, RT.Width, RT.Height)
            cb.Stroke()

        End Sub
        ''' <summary>
        ''' Stroke colour comes from LeftBorder, but no line width is set here, so the outline uses
        ''' the width last set on the content stream. The radius is passed through unmapped, in PDF
        ''' units.
        ''' </summary>
        Public Sub DrawRoundedRectangle(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal radius As Single, ByVal oStyle As Style) Implements IExtendedDrawing.DrawRoundedRectangle
            Dim cb As PdfContentByte = Me.cb

            Dim RT As Rectangle = GetDrawingRect(dr, rect)
            Dim RectColor As Color = oStyle.LeftBorder.Color
            cb.SetRGBColorStroke(RectColor.R, RectColor.G, RectColor.B)
            cb.RoundRectangle(RT.X, RT.Y, RT.Width, RT.Height, radius)
            cb.Stroke()
        End Sub

        Public Sub FillRectangle(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal oStyle As Style) Implements IExtendedDrawing.FillRectangle
            FillRect(dr, rect, oStyle.Interior)
        End Sub
        ''' <summary>
        ''' Any pattern other than None is drawn as a solid fill in the interior colour; None draws
        ''' nothing.
        ''' </summary>
        Public Sub FillRect(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal oInterior As Interior) Implements IExtendedDrawing.FillRect
            If oInterior.Pattern = lbDrawEngine.elriRel.Interior.PatternStyle.None Then
                Return
            End If
            Dim cb As PdfContentByte = Me.cb
            Dim RT As Rectangle = GetDrawingRect(dr, rect)
            Dim FillColor As Color = oInterior.Color
            cb.SetRGBColorFill(FillColor.R, FillColor.G, FillColor.B)
            cb.Rectangle(RT.X, RT.Y, RT.Width, RT.Height)
            cb.Fill()
            cb.FillStroke()
        End Sub
        ''' <summary>
        ''' Rounded counterpart of FillRect; the radius is used as given, not converted from
        ''' document units.
        ''' </summary>
        Public Sub FillRoundedRectangle(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal radius As Integer, ByVal oStyle As Style) Implements IExtendedDrawing.FillRoundedRectangle
            If oStyle.Interior.Pattern = Interior.PatternStyle.None Then
                Return
            End If
            Dim cb As PdfContentByte = Me.cb
            Dim RT As Rectangle = GetDrawingRect(dr, rect)
            Dim FillColor As Color = oStyle.Interior.Color
            cb.SetRGBColorFill(FillColor.R, FillColor.G, FillColor.B)
            cb.RoundRectangle(RT.X, RT.Y, RT.Width, RT.Height, radius)
            cb.Fill()
            cb.FillStroke()
        End Sub
        ''' <summary>
        ''' The implicit conversion requires DrawingPaper to be an ITextSharpPaper; any other paper
        ''' type raises InvalidCastException.
        ''' </summary>
        Public Function GetDrawingPoint(ByVal dr As ReportDrawArgs, ByVal pt As Point) As Point Implements IExtendedDrawing.GetDrawingPoint
            Dim pdfPaper As ITextSharpPaper = dr.DrawingPaper
            Return pdfPaper.GetPointFrom(pt)
        End Function

        ''' <summary>
        ''' Gets one text origin per line in document units, converts them to the drawing paper's
        ''' unit, then flips each Y with PdfY into PDF's bottom-up space. With a paper height of
        ''' 842, a converted Y of 100 becomes 742. X is only unit-converted, and a Nothing result
        ''' passes through unchanged.
        ''' </summary>
        Friend Function GetTextsPoint(ByVal dr As ReportDrawArgs, ByVal Text As String, ByVal oStyle As Style, ByVal rect As Rectangle, Optional ByVal WordWrapChars As String = "") As Point()
            '//Graphics drawing (TEXT) 
            Dim pts() As Point = dr.ExtendedGraphics.GetPdfTextsPoint(Text, oStyle, rect, WordWrapChars)
            pts = dr.DrawingPaper.ConvertPoints(pts, dr.DocumentPaper.PageUnit, dr.DrawingPaper.PageUnit)
            If Not pts Is Nothing Then
                Dim pdfPaper As ITextSharpPaper = dr.DrawingPaper
                For i As Integer = 0 To pts.GetUpperBound(0)
                    pts(i).Y = CInt(pdfPaper.PdfY(pts(i).Y))
                Next
            End If
            Return pts
        End Function


        ''' <summary>
        ''' AscW returns the UTF-16 code unit, so the result does not depend on the ANSI code page.
        ''' Math.Abs keeps any negative value counted as non-Latin.
        ''' </summary>
        Public Function ifExistChinaChar(ByVal sText As String) As Boolean
            ' Stops at the first character above 255; an empty or Nothing string has Len 0 and
            ' returns False.
            For i As Integer = 1 To Len(sText)
                If Math.Abs(AscW(Mid(sText, i, 1))) > 255 Then
                    Return True
                End If
            Next
            Return False
        End Function
        ''' <summary>
        ''' The result keeps X and Right and sets Y to PdfY(top) and Bottom to PdfY(bottom). If the
        ''' base mapping gives top 100 and bottom 200 on a paper of height 800, the result has Y
        ''' 700, Bottom 600 and Height -100.
        ''' </summary>
        Public Function GetDrawingRect(ByVal dr As ReportDrawArgs, ByVal rc As Rectangle) As Rectangle Implements IExtendedDrawing.GetDrawingRect
            Dim pdfPaper As ITextSharpPaper = dr.DrawingPaper
            Return pdfPaper.GetRectFrom(rc)
        End Function

        ''' <summary>
        ''' Ellipse takes two opposite corners, here (X, Y) and (Right, Bottom), so the sign of the
        ''' height does not matter. The interior is filled unless its pattern is None. The outline
        ''' is stroked in the LeftBorder colour unless that border's weight or style is None, at the
        ''' line width last set.
        ''' </summary>
        Public Sub PaintEllipse(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal oStyle As Style) Implements IExtendedDrawing.PaintEllipse
            Dim cb As PdfContentByte = Me.cb
            ' The Rectangle from GetDrawingRect is widened to RectangleF so the corners pass as
            ' Single.
            Dim RT As RectangleF = GetDrawingRect(dr, rect)
            If oStyle.Interior.Pattern <> lbDrawEngine.elriRel.Interior.PatternStyle.None Then
                Dim FillColor As Color = oStyle.Interior.Color
                cb.SetRGBColorFill(FillColor.R, FillColor.G, FillColor.B)
                cb.Ellipse(RT.X, RT.Y, RT.Right, RT.Bottom)
                cb.Fill()
                cb.FillStroke()
            End If

            If oStyle.LeftBorder.Weight = Border.LineWeight.None OrElse oStyle.LeftBorder.Style = Border.LineStyle.None Then
            Else
                Dim LineColor As Color = oStyle.LeftBorder.Color
                cb.SetRGBColorStroke(LineColor.R, LineColor.G, LineColor.B)
                cb.Ellipse(RT.X, RT.Y, RT.Right, RT.Bottom)
                cb.Stroke()
            End If

            cb.Stroke()
        End Sub
        ''' <summary>
        ''' Points are converted in place, so the caller's array holds page coordinates afterwards.
        ''' </summary>
        Public Sub PaintPolygon(ByVal dr As ReportDrawArgs, ByVal points() As System.Drawing.Point, ByVal oStyle As Style) Implements IExtendedDrawing.PaintPolygon
            Dim cb As PdfContentByte = Me.cb
            For i As Integer = 0 To points.GetUpperBound(0)
                points(i) = GetDrawingPoint(dr, points(i))
            Next

            Dim path As GraphicsPath = New GraphicsPath
            ' AddPolygon yields a start point, then line points with a closing flag on the last,
            ' so Append writes m, l and h. FillStroke then fills with the interior colour and
            ' outlines with the current stroke colour.
            path.AddPolygon(points)
            Dim FillColor As Color = oStyle.Interior.Color
            cb.SetRGBColorFill(FillColor.R, FillColor.G, FillColor.B)
            Append(path, cb.InternalBuffer)
            ' Stroke it
            cb.FillStroke()
            cb.Stroke()
            path.Dispose()
        End Sub
        ''' <summary>
        ''' Each side is stroked on its own, with that side's color and width.
        ''' </summary>
        Public Sub DrawBorders(ByVal dr As ReportDrawArgs, ByVal rect As Rectangle, ByVal oStyle As Style) Implements IExtendedDrawing.DrawBorders
            Dim cb As PdfContentByte = Me.cb
            Dim RT As Rectangle = GetDrawingRect(dr, rect)
            Dim LineColor As Color
            Dim oBorder As Border
            oBorder = oStyle.LeftBorder
            LineColor = oBorder.Color
            ' A side is skipped when its style or weight is None; otherwise its weight value
            ' becomes the line width.
            If (oBorder.Style = Border.LineStyle.None) OrElse (oBorder.Weight = Border.LineWeight.None) Then
            Else
                cb.SetRGBColorStroke(LineColor.R, LineColor.G, LineColor.B)
                cb.SetLineWidth(CType(oBorder.Weight, Byte))

                ' After the Y flip, RT.Y is the upper edge, so the left and right sides run from
                ' RT.Y to RT.Bottom and the top side lies on RT.Y.
                cb.MoveTo(RT.X, RT.Y)
                cb.LineTo(RT.X, RT.Bottom)
                cb.Stroke()

            End If


            oBorder = oStyle.TopBorder
            If oBorder.Style = Border.LineStyle.None OrElse oBorder.Weight = Border.LineWeight.None Then

            Else
                LineColor = oBorder.Color
                cb.SetRGBColorStroke(LineColor.R, LineColor.G, LineColor.B)
                cb.SetLineWidth(CType(oBorder.Weight, Byte))

                cb.MoveTo(RT.X, RT.Y)
                cb.LineTo(RT.Right, RT.Y)
                cb.Stroke()

            End If


            oBorder = oStyle.RightBorder
            If (oBorder.Style = Border.LineStyle.None) OrElse (oBorder.Weight = Border.LineWeight.None) Then
            Else
                LineColor = oBorder.Color
                cb.SetRGBColorStroke(LineColor.R, LineColor.G, LineColor.B)
                cb.SetLineWidth(CType(oBorder.Weight, Byte))

                cb.MoveTo(RT.Right, RT.Y)
                cb.LineTo(RT.Right, RT.Bottom)
                cb.Stroke()

            End If

            oBorder = oStyle.BottomBorder
            If (oBorder.Style = Border.LineStyle.None) OrElse (oBorder.Weight = Border.LineWeight.None) Then

            Else
                LineColor = oBorder.Color
                cb.SetRGBColorStroke(LineColor.R, LineColor.G, LineColor.B)
                cb.SetLineWidth(CType(oBorder.Weight, Byte))

                ' This segment is not stroked inside its branch; the final Stroke after the four
                ' sides paints it.
                cb.MoveTo(RT.X, RT.Bottom)
                cb.LineTo(RT.Right, RT.Bottom)

            End If


            cb.Stroke()
        End Sub
        ''' <summary>
        ''' Builds glyph outlines as a GDI+ path in the already-mapped page rectangle. With bFullFit
        ''' the path comes from GetTextPath_FullFit given RT; otherwise it comes from GetTextPath
        ''' given only RT.Location. The outline is stroked in ForeColor and filled with the interior
        ''' colour, and its Bezier points become c operators through Append.
        ''' </summary>
        Public Sub PaintTextPath(ByVal dr As ReportDrawArgs, ByVal Text As String, ByVal rect As System.Drawing.Rectangle, ByVal oStyle As Style, ByVal bFullFit As Boolean) Implements IExtendedDrawing.PaintTextPath
            If Len(Text) <= 0 Then
                Return
            End If
            Dim cb As PdfContentByte = Me.cb
            Dim RT As Rectangle = GetDrawingRect(dr, rect)
            Dim oFont As System.Drawing.Font = dr.GdiManager.GetFont(oStyle.Font)
            Dim path As GraphicsPath = Nothing
            If bFullFit Then
                path = dr.ExtendedGraphics.GetTextPath_FullFit(Text, oFont, RT)
            Else
                path = dr.ExtendedGraphics.GetTextPath(Text, oFont, RT.Location)
            End If
            Dim FillColor As Color = oStyle.ForeColor
            cb.SetRGBColorStroke(FillColor.R, FillColor.G, FillColor.B)
            FillColor = oStyle.Interior.Color
            cb.SetRGBColorFill(FillColor.R, FillColor.G, FillColor.B)
            Append(path, cb.InternalBuffer)
            cb.FillStroke()
        End Sub

        ''' <summary>
        ''' OldClip is ignored; this only pops the state pushed by SetClip.
        ''' </summary>
        Public Sub RestoreClip(ByVal dr As ReportDrawArgs, ByVal OldClip As Region) Implements IExtendedDrawing.RestoreClip
            cb.RestoreState()
        End Sub

        ''' <summary>
        ''' Only pushes the graphics state and returns Nothing for the region. Each call must be
        ''' matched by one RestoreClip to keep save and restore balanced.
        ''' </summary>
        Public Function SetClip(ByVal dr As ReportDrawArgs, ByVal clipRect As Rectangle) As Region Implements IExtendedDrawing.SetClip
            cb.SaveState()
            Return Nothing
        End Function

        ''' <summary>
        ''' Fills the path with the interior colour and strokes it with the current stroke colour,
        ''' after GetDrawingPath has flattened and mapped it.
        ''' </summary>
        Public Sub DrawPath(ByVal dr As lbDrawEngine.elriRel.ReportDrawArgs, ByVal oPath As System.Drawing.Drawing2D.GraphicsPath, ByVal oStyle As lbDrawEngine.elriRel.Style) Implements IExtendedDrawing.DrawPath
            Dim cb As PdfContentByte = Me.cb
            Dim iColor As Color = oStyle.Interior.Color
            cb.SetRGBColorFill(iColor.R, iColor.G, iColor.B)

            Dim path As GraphicsPath = GetDrawingPath(dr, oPath)


            Append(path, cb.InternalBuffer)
            ' Stroke it
            cb.FillStroke()
            cb.Stroke()

            path.Dispose()
            path = Nothing
            cb = Nothing
        End Sub
        ''' <summary>
        ''' Turns every point of the source path, Bezier control points included, into a polygon
        ''' vertex mapped to page space and rounded with CInt. Curves thus become straight segments
        ''' through their control points, and all subpaths join into one closed polygon. Example: a
        ''' start point plus one three-point Bezier segment gives a four-vertex polygon.
        ''' </summary>
        Private Function GetDrawingPath(ByVal dr As lbDrawEngine.elriRel.ReportDrawArgs, ByVal oPath As System.Drawing.Drawing2D.GraphicsPath) As System.Drawing.Drawing2D.GraphicsPath
            Dim pdfPath As GraphicsPath = New GraphicsPath
            Dim ptfs() As PointF = oPath.PathPoints
            Dim Points(ptfs.GetUpperBound(0)) As Point
            For i As Integer = 0 To ptfs.GetUpperBound(0)
                Dim ptf As PointF = ptfs(i)
                Points(i) = GetDrawingPoint(dr, New Point(CInt(ptf.X), CInt(ptf.Y)))
            Next
            pdfPath.AddPolygon(Points)
            Return pdfPath
        End Function
        ''' <summary>
        ''' Produces the same output as DrawPath: the flattened polygon is filled with the interior
        ''' colour and then stroked.
        ''' </summary>
        Public Sub FillPath(ByVal dr As lbDrawEngine.elriRel.ReportDrawArgs, ByVal oPath As System.Drawing.Drawing2D.GraphicsPath, ByVal oStyle As lbDrawEngine.elriRel.Style) Implements IExtendedDrawing.FillPath
            Dim cb As PdfContentByte = Me.cb
            Dim iColor As Color = oStyle.Interior.Color
            cb.SetRGBColorFill(iColor.R, iColor.G, iColor.B)

            Dim pt As Point = Nothing
            pt = GetDrawingPoint(dr, pt)
            Dim path As GraphicsPath = GetDrawingPath(dr, oPath)

            Append(path, cb.InternalBuffer)
            ' Stroke it
            cb.FillStroke()
            cb.Stroke()

            path.Dispose()
            path = Nothing
            cb = Nothing
        End Sub
        ''' <summary>
        ''' Reports a fixed zoom of 1 for PDF output.
        ''' </summary>
        Public Function Zoom() As Single Implements IExtendedDrawing.Zoom
            Return 1
        End Function
        ''' <summary>
        ''' The order matters: fill first, then text, then outline, so the border is painted over
        ''' both. Text is drawn only when non-empty, and the fill is guarded here as well as inside
        ''' FillRoundedRectangle.
        ''' </summary>
        Public Sub PaintRoundedRect(ByVal dr As ReportDrawArgs, ByVal oStyle As Style, ByVal rect As Rectangle, ByVal nRadius As Integer, ByVal sText As String) Implements IExtendedDrawing.PaintRoundedRect
            With Me
                '//---------------------- Draw Rounded Rect
                '//----------------------------------------------------------------------------------
                If oStyle.Interior.Pattern <> lbDrawEngine.elriRel.Interior.PatternStyle.None Then
                    .FillRoundedRectangle(dr, rect, nRadius, oStyle)
                End If
                If Len(sText) > 0 Then
                    .DrawCellText(dr, sText, rect, oStyle)
                End If
                .DrawRoundedRectangle(dr, rect, nRadius, oStyle)
            End With

        End Sub
    End Class
End Namespace
