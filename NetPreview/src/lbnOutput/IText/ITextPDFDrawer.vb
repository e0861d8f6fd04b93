' Renders report shapes onto a PDF page through iTextSharp by implementing the report's extended
' drawing interface, so shapes drawn with PDF draw arguments call these methods instead of GDI+.
' Each method converts its rectangle or point from report coordinates to PDF page coordinates
' through the ITextSharpPaper held by the draw arguments, then writes operators to the writer's
' direct content. Text and form fields use a font created on first request and reused afterwards,
' switching to the China font when any character is above code 255. SetClip and RestoreClip save
' and restore the content's graphics state, so they must be called in pairs.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.IO

Imports NetPreview.lbnReport
Imports NetPreview.lbnReport.Graph
Imports NetPreview.lbnOutput
Imports NetPreview.lbnOutput.IText

Namespace lbnOutput.IText
Public Class ITextPDFDrawer
    Implements lbnReport.Graph.IExtendedDrawing

    Protected m_ReportManager As lbcReportManager
    ''' <summary>
    ''' Both fonts are created on first request and kept for the life of this drawer, so every later
    ''' text call reuses them.
    ''' </summary>
    Private m_EnglishFont As BaseFont = Nothing
    Private m_ChinaFont As BaseFont = Nothing

    Protected m_PdfWriter As PdfWriter
    Protected m_Document As Document

    Public Sub New(ByVal oReportManager As lbcReportManager, ByVal oDocument As Document, ByVal oPdfWriter As PdfWriter)
        m_ReportManager = oReportManager
        m_PdfWriter = oPdfWriter
        m_Document = oDocument
    End Sub

    Public Function GetEnglishFont() As BaseFont
        If m_EnglishFont Is Nothing Then
            Dim oFontHelper As New ITextFontHelper
            m_EnglishFont = oFontHelper.CreateEnglishFont()
        End If
        Return m_EnglishFont
    End Function

    Public Function GetChinaFont() As BaseFont
        If m_ChinaFont Is Nothing Then
            Dim oFontHelper As New ITextFontHelper
            m_ChinaFont = oFontHelper.CreateChinaFont()
        End If
        Return m_ChinaFont
    End Function
    ''' <summary>
    ''' Copies a GDI+ path into raw PDF path operators on the given content buffer: each point's
    ''' coordinates are written first, then the operator, if any, that the point completes. Start
    ''' points emit m, line points emit l, and every third Bezier point emits c, using the two pairs
    ''' written just before it as control points; a point flagged as closing its figure also emits
    ''' h.
    ''' </summary>
    Shared Sub Append(ByVal path As GraphicsPath, ByVal content As ByteBuffer)

        ' Counts Bezier points since the last c, and c is written only when three have been seen;
        ' for example, types 0,3,3,3 give m and then a c after the fourth pair.
        Dim state As Integer = 0

        For k As Integer = 0 To path.PathData.Points.Length - 1 Step 1

            content.Append(path.PathData.Points(k + 0).X).Append(" "c).Append(path.PathData.Points(k + 0).Y).Append(" "c)

            If path.PathData.Types(k) = 0 Then
                content.Append("m" & vbLf)

            Else

                ' The low two bits of a point type are 3 for a Bezier point and 1 for a line
                ' point, so the Bezier test must come first.
                If (path.PathData.Types(k) And 3) = 3 Then
                    state = state + 1
                    If state = 3 Then
                        state = 0
                        content.Append("c" & vbLf)
                    End If

                ElseIf (path.PathData.Types(k) And 1) = 1 Then
                    content.Append("l" & vbLf)
                End If
                ' The 128 flag can sit on a line or Bezier point, so it is checked after that
                ' point's own operator is written.
                If (path.PathData.Types(k) And 128) = 128 Then
                    content.Append("h" & vbLf)
                End If

            End If

        Next
    End Sub
    Public ReadOnly Property cb() As PdfContentByte
        Get
            Return m_PdfWriter.DirectContent
        End Get
    End Property
    Public ReadOnly Property PdfWriter() As PdfWriter
        Get
            Return m_PdfWriter
        End Get
    End Property
    Public ReadOnly Property Document() As Document
        Get
            Return m_Document
        End Get
    End Property

    ''' <summary>
    ''' Adds a one-line AcroForm text field over the shape's client rectangle, named and prefilled
    ''' from the form field shape, with a font chosen from its text.
    ''' </summary>
    Public Sub AddFormField(ByVal dr As ShapeDrawArgs, ByVal oFormField As lbnReport.Shapes.TFormField) Implements NetPreview.lbnReport.Graph.IExtendedDrawing.AddFormField
        Dim rectF As RectangleF = oFormField.Outline.m_ClientRect
        Dim intFontSize As Single = oFormField.Style.Font.FontSize

        Dim rectDraw As RectangleF = Me.GetDrawingRect(dr, rectF)

        Dim oITextFont As BaseFont
        If Me.ifExistChinaChar(oFormField.Text) Then
            oITextFont = Me.GetChinaFont()
        Else
            oITextFont = Me.GetEnglishFont()
        End If

        ' The converted rectangle has Y at the upper edge and Bottom at the lower edge in PDF
        ' space, so X, Bottom, Right, Y give the lower-left and upper-right corners.
        m_PdfWriter.AcroForm.AddSingleLineTextField(oFormField.Name, oFormField.Text, oITextFont, intFontSize, rectDraw.X, rectDraw.Bottom, rectDraw.Right, rectDraw.Y)


    End Sub

    ''' <summary>
    ''' Writes the text in one text block, one line per piece when WordWrapChars splits it; text
    ''' that is empty after trimming draws nothing.
    ''' </summary>
    Public Sub DrawCellText(ByVal dr As ShapeDrawArgs, ByVal Text As String, ByVal rect As System.Drawing.RectangleF, ByVal oStyle As Style, Optional ByVal WordWrapChars As String = "") Implements NetPreview.lbnReport.Graph.IExtendedDrawing.DrawCellText

        Text = Trim(Text)
        If Len(Text) < 1 Then
            Return
        End If

        Dim oContent As PdfContentByte = Me.cb
        Dim rectDraw As RectangleF = Me.GetDrawingRect(dr, rect)
        Dim cr As Color = oStyle.ForeColor
        oContent.BeginText()
        oContent.SetRGBColorFill(cr.R, cr.G, cr.B)
        Dim oITextFont As BaseFont
        If Me.ifExistChinaChar(Text) Then
            oITextFont = Me.GetChinaFont()
        Else
            oITextFont = Me.GetEnglishFont()
        End If
        oContent.SetFontAndSize(oITextFont, oStyle.Font.FontSize)
        Dim pts() As PointF
        ' The points come from the unconverted rect, because GetTextsPoint does its own conversion
        ' and Y flip; there must be at least one point for each piece split out below.
        pts = Me.GetTextsPoint(dr, Text, oStyle, rect, WordWrapChars)
        Dim i As Integer
        Dim Strings() As String
        If Len(WordWrapChars) > 0 Then
            Strings = Split(Text, WordWrapChars)
        Else
            ' Without a wrap string the whole text is a single piece, placed at the first point.
            ReDim Strings(0)
            Strings(0) = Text
        End If
        For i = 0 To Strings.GetUpperBound(0)
            oContent.SetTextMatrix(pts(i).X, pts(i).Y)
            oContent.ShowText(Strings(i))
        Next
        oContent.EndText()
        oContent = Nothing
    End Sub

    ''' <summary>
    ''' Encodes the image as BMP bytes for iTextSharp to read and reports the byte count through
    ''' rtBufferSize; a Nothing image gives Nothing and 0.
    ''' </summary>
    Private Function ImageToBuffer(ByVal oImage As System.Drawing.Image, ByRef rtBufferSize As Integer) As Byte()
        If oImage Is Nothing Then
            rtBufferSize = 0
            Return Nothing
        End If

        Dim ims As New MemoryStream()

        oImage.Save(ims, System.Drawing.Imaging.ImageFormat.Bmp)

        Dim rt() As Byte = ims.ToArray
        rtBufferSize = rt.GetLength(0)
        Return rt
    End Function

    ''' <summary>
    ''' Draws the image stretched to fill the converted rectangle.
    ''' </summary>
    Public Sub DrawImage(ByVal dr As ShapeDrawArgs, ByVal oImage As System.Drawing.Image, ByVal rect As System.Drawing.RectangleF) Implements NetPreview.lbnReport.Graph.IExtendedDrawing.DrawImage
        Dim oContent As PdfContentByte = Me.cb
        Dim rcImage As RectangleF = Me.GetDrawingRect(dr, rect)
        Dim oITextImage As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(ImageToBuffer(oImage, 0))
        ' The converted rectangle has a negative height, so Top + Height is its lower edge and
        ' -Height its positive height: with Top 742 and Height -100, the image's lower-left corner
        ' sits at y 642 and it is scaled to 100 units tall.
        oContent.AddImage(oITextImage, rcImage.Width, 0, 0, -rcImage.Height, rcImage.Left, rcImage.Top + rcImage.Height)
        oContent.Stroke()
        oContent = Nothing
    End Sub

    Public Sub DrawImage(ByVal dr As ShapeDrawArgs, ByVal oImage As System.Drawing.Image, ByVal pt As System.Drawing.PointF) Implements NetPreview.lbnReport.Graph.IExtendedDrawing.DrawImage
        Dim oContent As PdfContentByte = Me.cb
        ' The image's pixel width and height are taken as a size in the report paper's units
        ' before conversion.
        Dim rcSour As New RectangleF(pt.X, pt.Y, oImage.Width, oImage.Height)
        Dim rcImage As RectangleF = Me.GetDrawingRect(dr, rcSour)
        Dim oITextImage As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(ImageToBuffer(oImage, 0))
        oContent.AddImage(oITextImage, rcImage.Width, 0, 0, -rcImage.Height, rcImage.Left, rcImage.Top + rcImage.Height)
        oContent.Stroke()

        oContent = Nothing
    End Sub

    ''' <summary>
    ''' Draws a straight line from the rectangle's top-left corner to its bottom-right corner, so a
    ''' zero height gives a horizontal line and a zero width a vertical one; colour and width come
    ''' from the left border.
    ''' </summary>
    Public Sub DrawLine(ByVal dr As ShapeDrawArgs, ByVal lineRect As System.Drawing.RectangleF, ByVal oStyle As Style) Implements NetPreview.lbnReport.Graph.IExtendedDrawing.DrawLine

        Dim oContent As PdfContentByte = Me.cb
        Dim rectDraw As RectangleF = Me.GetDrawingRect(dr, lineRect)

        Dim cr As Color = oStyle.LeftBorder.Color
        oContent.SetRGBColorStroke(cr.R, cr.G, cr.B)
        oContent.SetLineWidth(oStyle.LeftBorder.Weight)
        oContent.MoveTo(rectDraw.X, rectDraw.Y)
        oContent.LineTo(rectDraw.Right, rectDraw.Bottom)
        oContent.Stroke()
        oContent = Nothing
    End Sub

    ''' <summary>
    ''' Outlines the rectangle with the left border's colour and weight. Because the converted
    ''' rectangle's height is negative, Rectangle draws downward from the upper edge; for example, Y
    ''' 742 with height -100 covers 742 down to 642.
    ''' </summary>
    Public Sub DrawRectangle(ByVal dr As ShapeDrawArgs, ByVal rect As System.Drawing.RectangleF, ByVal oStyle As Style) Implements NetPreview.lbnReport.Graph.IExtendedDrawing.DrawRectangle
        Dim oContent As PdfContentByte = Me.cb
        Dim rectF As RectangleF = Me.GetDrawingRect(dr, rect)

        Dim cr As Color = oStyle.LeftBorder.Color
        oContent.SetRGBColorStroke(cr.R, cr.G, cr.B)
        oContent.SetLineWidth(oStyle.LeftBorder.Weight)
        oContent.Rectangle(rectF.X, rectF.Y, rectF.Width, rectF.Height)
        oContent.Stroke()
        oContent = Nothing
    End Sub

    ''' <summary>
    ''' Works like DrawRectangle but rounds the corners by radius, which is passed in without
    ''' conversion.
    ''' </summary>
    Public Sub DrawRoundedRectangle(ByVal dr As ShapeDrawArgs, ByVal rect As System.Drawing.RectangleF, ByVal radius As Single, ByVal oStyle As Style) Implements NetPreview.lbnReport.Graph.IExtendedDrawing.DrawRoundedRectangle
        Dim oContent As PdfContentByte = Me.cb
        Dim rectF As RectangleF = Me.GetDrawingRect(dr, rect)

        Dim cr As Color = oStyle.LeftBorder.Color
        oContent.SetRGBColorStroke(cr.R, cr.G, cr.B)
        oContent.SetLineWidth(oStyle.LeftBorder.Weight)
        oContent.RoundRectangle(rectF.X, rectF.Y, rectF.Width, rectF.Height, radius)
        oContent.Stroke()
        oContent = Nothing
    End Sub

    ''' <summary>
    ''' Any pattern other than None is filled solidly with Interior.Color; None draws nothing.
    ''' </summary>
    Public Sub FillRectangle(ByVal dr As ShapeDrawArgs, ByVal rect As System.Drawing.RectangleF, ByVal oStyle As Style) Implements NetPreview.lbnReport.Graph.IExtendedDrawing.FillRectangle
        If oStyle.Interior.Pattern = Interior.PatternStyle.None Then
            Return
        End If

        Dim oContent As PdfContentByte = Me.cb
        Dim rectF As RectangleF = Me.GetDrawingRect(dr, rect)

        Dim cr As Color = oStyle.Interior.Color
        oContent.SetRGBColorFill(cr.R, cr.G, cr.B)
        oContent.Rectangle(rectF.X, rectF.Y, rectF.Width, rectF.Height)
        oContent.Fill()

        oContent = Nothing
    End Sub

    Public Sub FillRoundedRectangle(ByVal dr As ShapeDrawArgs, ByVal rect As System.Drawing.RectangleF, ByVal radius As Integer, ByVal oStyle As Style) Implements NetPreview.lbnReport.Graph.IExtendedDrawing.FillRoundedRectangle
        If oStyle.Interior.Pattern = Interior.PatternStyle.None Then
            Return
        End If

        Dim oContent As PdfContentByte = Me.cb
        Dim rectF As RectangleF = Me.GetDrawingRect(dr, rect)

        Dim cr As Color = oStyle.Interior.Color
        oContent.SetRGBColorFill(cr.R, cr.G, cr.B)
        oContent.RoundRectangle(rectF.X, rectF.Y, rectF.Width, rectF.Height, radius)
        oContent.Fill()

        oContent = Nothing
    End Sub

    ''' <summary>
    ''' Converts a report point to PDF page space through the paper, which flips Y so that it counts
    ''' up from the bottom of the page.
    ''' </summary>
    Public Function GetDrawingPoint(ByVal dr As ShapeDrawArgs, ByVal pt As System.Drawing.PointF) As System.Drawing.PointF Implements NetPreview.lbnReport.Graph.IExtendedDrawing.GetDrawingPoint

        Dim oPaper As lbnOutput.IText.ITextSharpPaper = dr.DrawingPaper
        Return oPaper.GetPointFrom(pt)

    End Function

    ''' <summary>
    ''' Returns one baseline point per text piece in PDF page space. The rectangle is first
    ''' converted by the base drawer's paper and laid out by ExGraphics in that paper's units; the
    ''' points are then converted to the PDF paper's unit and their Y values flipped.
    ''' </summary>
    Friend Function GetTextsPoint(ByVal dr As ShapeDrawArgs, ByVal Text As String, ByVal oStyle As Style, ByVal rect As RectangleF, Optional ByVal WordWrapChars As String = "") As System.Drawing.PointF()
        Dim rectF As RectangleF = dr.DrawerBase.Paper.GetRectFrom(rect)
        Dim pts() As PointF = dr.ExGraphics.GetPdfTextsPoint(Text, oStyle, rectF, WordWrapChars)

        pts = dr.DrawingPaper.ConvertPoints(pts, dr.DrawerBase.Paper.PageUnit, dr.DrawingPaper.PageUnit)
        ' A Nothing result from the conversion is returned as it is, without flipping.
        If Not pts Is Nothing Then
            Dim oPaper As ITextSharpPaper = dr.DrawingPaper
            Dim i As Integer
            For i = 0 To pts.GetUpperBound(0)
                pts(i).Y = oPaper.PdfY(pts(i).Y)
            Next
        End If
        Return pts
    End Function

    ''' <summary>
    ''' True if any character's AscW code, the UTF-16 code unit, is above 255, so the result does
    ''' not depend on the ANSI code page. Empty or Nothing text returns False.
    ''' </summary>
    Public Function ifExistChinaChar(ByVal sText As String) As Boolean
        Dim i As Integer
        For i = 1 To Len(sText)
            If Math.Abs(AscW(Mid(sText, i, 1))) > 255 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Every drawing method goes through this conversion; the result has Y at the upper edge and a
    ''' negative height in PDF space.
    ''' </summary>
    Public Function GetDrawingRect(ByVal dr As ShapeDrawArgs, ByVal rc As System.Drawing.RectangleF) As System.Drawing.RectangleF Implements NetPreview.lbnReport.Graph.IExtendedDrawing.GetDrawingRect
        Dim oPaper As ITextSharpPaper = dr.DrawingPaper
        Return oPaper.GetRectFrom(rc)
    End Function

    Public Sub PaintEllipse(ByVal dr As ShapeDrawArgs, ByVal rect As System.Drawing.RectangleF, ByVal oStyle As Style) Implements NetPreview.lbnReport.Graph.IExtendedDrawing.PaintEllipse
        Dim oContent As PdfContentByte = Me.cb
        Dim rectF As RectangleF = Me.GetDrawingRect(dr, rect)

        ' Fill the ellipse (if visible), then draw the outline (if visible).
        If (oStyle.Interior.Pattern <> Interior.PatternStyle.None) Then

            Dim cr As Color = oStyle.Interior.Color
            oContent.SetRGBColorFill(cr.R, cr.G, cr.B)
            ' iTextSharp's Ellipse takes two opposite corners, hence Right and Bottom rather than
            ' width and height.
            oContent.Ellipse(rectF.X, rectF.Y, rectF.Right, rectF.Bottom)
            oContent.Fill()

        End If
        If (oStyle.LeftBorder.Weight <> Border.LineWeight.None) AndAlso (oStyle.LeftBorder.Style <> Border.LineStyle.None) Then

            Dim cr As Color = oStyle.LeftBorder.Color
            oContent.SetRGBColorStroke(cr.R, cr.G, cr.B)
            oContent.Ellipse(rectF.X, rectF.Y, rectF.Right, rectF.Bottom)
            oContent.Stroke()

        End If

        oContent = Nothing
    End Sub

    Public Sub PaintPolygon(ByVal dr As ShapeDrawArgs, ByVal points() As System.Drawing.PointF, ByVal oStyle As Style) Implements NetPreview.lbnReport.Graph.IExtendedDrawing.PaintPolygon

    End Sub

    ''' <summary>
    ''' Strokes each side as its own line with that side's border colour and weight, skipping a side
    ''' whose style or weight is None. Y is the upper edge in PDF space, so the top side runs along
    ''' rectF.Y and the bottom side along rectF.Bottom.
    ''' </summary>
    Public Sub DrawBorders(ByVal dr As ShapeDrawArgs, ByVal rect As System.Drawing.RectangleF, ByVal oStyle As Style) Implements NetPreview.lbnReport.Graph.IExtendedDrawing.DrawBorders

        Dim oContent As PdfContentByte = Me.cb
        Dim rectF As RectangleF = Me.GetDrawingRect(dr, rect)

        Dim bd As lbnReport.Border = oStyle.LeftBorder
        Dim cr As Color = bd.Color

        If bd.Style <> Border.LineStyle.None AndAlso bd.Weight <> Border.LineWeight.None Then
            oContent.SetRGBColorStroke(cr.R, cr.G, cr.B)
            ' The weight's numeric value is used directly as the PDF line width.
            oContent.SetLineWidth(bd.Weight)
            oContent.MoveTo(rectF.X, rectF.Y)
            oContent.LineTo(rectF.X, rectF.Bottom)
            oContent.Stroke()
        End If

        bd = oStyle.TopBorder
        cr = bd.Color
        If bd.Style <> Border.LineStyle.None AndAlso bd.Weight <> Border.LineWeight.None Then
            oContent.SetRGBColorStroke(cr.R, cr.G, cr.B)
            oContent.SetLineWidth(bd.Weight)
            oContent.MoveTo(rectF.X, rectF.Y)
            oContent.LineTo(rectF.Right, rectF.Y)
            oContent.Stroke()
        End If

        bd = oStyle.RightBorder
        cr = bd.Color
        If bd.Style <> Border.LineStyle.None AndAlso bd.Weight <> Border.LineWeight.None Then
            oContent.SetRGBColorStroke(cr.R, cr.G, cr.B)
            oContent.SetLineWidth(bd.Weight)
            oContent.MoveTo(rectF.Right, rectF.Y)
            oContent.LineTo(rectF.Right, rectF.Bottom)
            oContent.Stroke()
        End If

        bd = oStyle.BottomBorder
        cr = bd.Color
        If bd.Style <> Border.LineStyle.None AndAlso bd.Weight <> Border.LineWeight.None Then
            oContent.SetRGBColorStroke(cr.R, cr.G, cr.B)
            oContent.SetLineWidth(bd.Weight)
            oContent.MoveTo(rectF.X, rectF.Bottom)
            oContent.LineTo(rectF.Right, rectF.Bottom)
            oContent.Stroke()
        End If

        oContent = Nothing
    End Sub

    ''' <summary>
    ''' Draws text as an outlined shape. ExGraphics builds a glyph path in PDF page coordinates,
    ''' either fitted to fill the rectangle or placed at its upper-left corner, and the path is
    ''' filled with the interior colour and stroked with the fore colour. Empty text draws nothing.
    ''' </summary>
    Public Sub PaintTextPath(ByVal dr As ShapeDrawArgs, ByVal Text As String, ByVal rect As System.Drawing.RectangleF, ByVal oStyle As Style, ByVal bFullFit As Boolean) Implements NetPreview.lbnReport.Graph.IExtendedDrawing.PaintTextPath
        '************下面是对每个单元格中的文字进行处理（扭曲）的模块******************
        Dim oContent As PdfContentByte = Me.cb

        If Len(Text) > 0 Then
            Dim rectDraw As RectangleF = Me.GetDrawingRect(dr, rect)
            Dim oFont As Drawing.Font = dr.GdiManager.GetFont(oStyle.Font)
            Dim path As GraphicsPath = Nothing
            If bFullFit Then
                path = dr.ExGraphics.GetTextPath_FullFit(Text, oFont, rectDraw)

            Else
                ' rectDraw.Location is the upper-left corner, with Y already flipped into PDF
                ' space.
                path = dr.ExGraphics.GetTextPath(Text, oFont, rectDraw.Location)
            End If

            Dim cr As Color = oStyle.ForeColor
            oContent.SetRGBColorStroke(cr.R, cr.G, cr.B)

            cr = oStyle.Interior.Color
            oContent.SetRGBColorFill(cr.R, cr.G, cr.B)

            ' The path operators go straight into the content's internal buffer, so the colours
            ' must be set before this call and the painting operator written after it.
            Append(path, oContent.InternalBuffer)

            oContent.FillStroke()
            oContent = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Pops the graphics state pushed by SetClip, which removes the clip; OldClip is not used.
    ''' </summary>
    Public Sub RestoreClip(ByVal dr As ShapeDrawArgs, ByVal OldClip As System.Drawing.Region) Implements NetPreview.lbnReport.Graph.IExtendedDrawing.RestoreClip
        Me.cb.RestoreState()
    End Sub

    ''' <summary>
    ''' Pushes the graphics state and clips to the converted rectangle until the matching
    ''' RestoreClip. Returns Nothing rather than a GDI+ region.
    ''' </summary>
    Public Function SetClip(ByVal dr As ShapeDrawArgs, ByVal clipRect As System.Drawing.RectangleF) As System.Drawing.Region Implements NetPreview.lbnReport.Graph.IExtendedDrawing.SetClip
        Dim oContent As PdfContentByte = Me.cb

        oContent.SaveState()

        Dim rectF As RectangleF = Me.GetDrawingRect(dr, clipRect)

        oContent.Rectangle(rectF.X, rectF.Y, rectF.Width, rectF.Height)
        oContent.Clip()
        ' NewPath ends the rectangle without painting it, so the clip takes effect without an
        ' outline being drawn.
        oContent.NewPath()

        oContent = Nothing

        Return Nothing
    End Function

End Class
End Namespace
