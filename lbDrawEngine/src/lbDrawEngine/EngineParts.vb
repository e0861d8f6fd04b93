Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.Enums

Namespace lbDrawEngine
    ''' <summary>
    ''' A tree node and the shape or package it shows.
    ''' </summary>
    Public Class RptPair
        Public ReadOnly RelatedObject As Object
        Public ReadOnly TVNode As TreeNode
        Public Sub New(ByVal oRelatedObject As Object, ByVal oNode As TreeNode)
            RelatedObject = oRelatedObject
            TVNode = oNode
        End Sub
    End Class

    Namespace lbnUtilities
        Partial Public Class MyListBase(Of TObject)
            Public ReadOnly Property Items(ByVal nIndex As Integer) As TObject
                Get
                    Return m_ObjectList(nIndex)
                End Get
            End Property
        End Class

        Partial Public Structure MyBitArray
            Public Shared Function GetInstance() As MyBitArray
                Return New MyBitArray(0)
            End Function
        End Structure
    End Namespace

    Namespace dorteVel
        Partial Public Structure TScrollBaseInfo
            ''' <summary>
            ''' No scrolling and both rulers hidden.
            ''' </summary>
            Public Sub Init()
                OffsetX = 0 : OffsetY = 0
                CoordPt = Point.Empty
                VisibleOfHRuler = False : VisibleOfVRuler = False
            End Sub
        End Structure

        Partial Public Class RptPagesTabMgr
            Private Sub DrawTabButton(ByVal oPage As Shapes.RptPage, ByVal g As Graphics, ByVal rect As Rectangle, ByVal sizeF As SizeF,
                                      ByVal oFont As Font, ByVal pen As Pen, ByVal backBrush As Brush, ByVal foreBrush As Brush, ByVal bActive As Boolean)
                g.FillRectangle(backBrush, rect)
                g.DrawRectangle(pen, rect.X, rect.Y, rect.Width - 1, rect.Height - (If(bActive, 0, 1)))
                g.DrawString(oPage.GetTabText(), oFont, foreBrush, rect.X + C_Offset, rect.Y + (rect.Height - sizeF.Height) / 2)
            End Sub
        End Class
    End Namespace

    Namespace dorteVel.Shapes
        Public Module MdlEnums
            Public Const CurrentRptVersion As Byte = 2
        End Module

        Partial Public Class lbcDocumentPaper
            Public Sub New()
                MyBase.New()
                SetPaper(lbePaperType.ptA4, lbeScaleMode.smDpi, New SizeF(210, 297), 1)
            End Sub
            ''' <summary>
            ''' A named paper size ("A3", "A4", "A5", "Letter").
            ''' </summary>
            Public Sub New(ByVal sPaperName As String)
                MyBase.New()
                Select Case UCase(sPaperName)
                    Case "A3" : SetPaper(lbePaperType.ptA3, lbeScaleMode.smDpi, New SizeF(297, 420), 1)
                    Case "A5" : SetPaper(lbePaperType.ptA5, lbeScaleMode.smDpi, New SizeF(148, 210), 1)
                    Case "LETTER" : SetPaper(lbePaperType.ptLetter, lbeScaleMode.smDpi, New SizeF(216, 279), 1)
                    Case Else : SetPaper(lbePaperType.ptA4, lbeScaleMode.smDpi, New SizeF(210, 297), 1)
                End Select
            End Sub
        End Class

        Partial Public Class lbcDrawingPaper
            Public Function ConvertPoints(ByVal pts() As Point, ByVal eSourUnit As lbeScaleMode, ByVal eDestUnit As lbeScaleMode) As Point()
                If pts Is Nothing Then Return Nothing
                Dim ret(pts.GetUpperBound(0)) As Point
                For i As Integer = 0 To pts.GetUpperBound(0)
                    ret(i) = New Point(CInt(ConvertUserX(pts(i).X, eSourUnit, eDestUnit)), CInt(ConvertUserY(pts(i).Y, eSourUnit, eDestUnit)))
                Next
                Return ret
            End Function
        End Class

        Partial Public MustInherit Class RptPackageBase
            Protected Sub New(ByVal nType1 As Byte, ByVal bAllocID As Boolean)
                Type1 = nType1
                m_Name = ""
                If bAllocID Then m_ID = AllowControlID()
                CanModify = True
                CanDelete = True
                CanChangePosition = True
            End Sub
        End Class

        Partial Public Class RptSelection
            Public ReadOnly Property Item(ByVal nIndex As Integer) As RptShapeBase
                Get
                    Return Items(nIndex)
                End Get
            End Property
        End Class

        Partial Public Class RptSelfMessage
            ''' <summary>
            ''' The loop of a message to itself: out to the right, down, and back.
            ''' </summary>
            Private Sub DrawSelfOutline(ByVal e As ReportDrawArgs)
                Dim rc As Rectangle = GetScreenRect(e)
                Dim pts() As Point = {New Point(rc.Left, rc.Top), New Point(rc.Right, rc.Top), New Point(rc.Right, rc.Bottom), New Point(rc.Left, rc.Bottom)}
                For i As Integer = 0 To 2
                    e.ExtendedDrawing.DrawLine(e, pts(i), pts(i + 1), Style.LeftBorder)
                Next
                Dim nArrow As Integer = Math.Max(3, rc.Width \ 4)
                e.ExtendedDrawing.PaintPolygon(e, {New Point(rc.Left, rc.Bottom), New Point(rc.Left + nArrow, rc.Bottom - nArrow \ 2), New Point(rc.Left + nArrow, rc.Bottom + nArrow \ 2)}, Style)
            End Sub
        End Class

        Partial Public Class RptImageButton
            ''' <summary>
            ''' Splits the button into the image area and the caption area by DisplayStyle and
            ''' ImageAlign; an area that is not shown comes back empty.
            ''' </summary>
            Private Sub pCalcRects(ByVal rect As Rectangle, ByVal nTextHeight As Integer, ByVal oImage As Image,
                                   ByRef rtImageView As Rectangle, ByRef rtTextRect As Rectangle)
                Select Case m_DisplayStyle
                    Case NetRptDisplayStyle.None
                        rtImageView = Rectangle.Empty : rtTextRect = Rectangle.Empty
                        Return
                    Case NetRptDisplayStyle.Text
                        rtImageView = Rectangle.Empty : rtTextRect = rect
                        Return
                    Case NetRptDisplayStyle.Image
                        rtImageView = rect : rtTextRect = Rectangle.Empty
                        Return
                End Select
                If oImage Is Nothing Then
                    rtImageView = Rectangle.Empty : rtTextRect = rect
                    Return
                End If
                Dim nImageW As Integer = Math.Min(rect.Width, oImage.Width + 4)
                Select Case m_ImageAlign
                    Case NetRptImageAlign.Top
                        rtImageView = New Rectangle(rect.X, rect.Y, rect.Width, rect.Height - nTextHeight)
                        rtTextRect = New Rectangle(rect.X, rtImageView.Bottom, rect.Width, nTextHeight)
                    Case NetRptImageAlign.Bottom
                        rtTextRect = New Rectangle(rect.X, rect.Y, rect.Width, nTextHeight)
                        rtImageView = New Rectangle(rect.X, rtTextRect.Bottom, rect.Width, rect.Height - nTextHeight)
                    Case NetRptImageAlign.Right
                        rtImageView = New Rectangle(rect.Right - nImageW, rect.Y, nImageW, rect.Height)
                        rtTextRect = New Rectangle(rect.X, rect.Y, rect.Width - nImageW, rect.Height)
                    Case Else
                        rtImageView = New Rectangle(rect.X, rect.Y, nImageW, rect.Height)
                        rtTextRect = New Rectangle(rtImageView.Right, rect.Y, rect.Width - nImageW, rect.Height)
                End Select
            End Sub
        End Class

        ''' <summary>
        ''' The outline of a navigation arrow from one point to another: a shaft of the given width
        ''' and a head opening at the given angle.
        ''' </summary>
        Public Class ArrowRenderer
            Private m_Width As Single
            Private m_Theta As Single
            Private m_FillHead As Boolean
            Public Sub New(ByVal nWidth As Integer, ByVal fTheta As Single, ByVal bFillHead As Boolean)
                m_Width = Math.Max(1, nWidth)
                m_Theta = fTheta
                m_FillHead = bFillHead
            End Sub
            Public Sub SetThetaInDegrees(ByVal fDegrees As Single)
                If fDegrees > 0 Then m_Theta = CSng(fDegrees * Math.PI / 180)
            End Sub
            Public Function CalcNavArrowOutlinePts(ByVal pt1 As PointF, ByVal pt2 As PointF) As PointF()
                Dim dx As Double = pt2.X - pt1.X, dy As Double = pt2.Y - pt1.Y
                Dim fLen As Double = Math.Max(1, Math.Sqrt(dx * dx + dy * dy))
                Dim ux As Double = dx / fLen, uy As Double = dy / fLen
                Dim nx As Double = -uy, ny As Double = ux
                Dim fHead As Double = Math.Min(fLen, m_Width * 2 / Math.Max(0.1, Math.Tan(m_Theta)))
                Dim fHalf As Double = m_Width / 2
                Dim fHeadHalf As Double = m_Width
                Dim bx As Double = pt2.X - ux * fHead, by As Double = pt2.Y - uy * fHead
                Return {New PointF(CSng(pt1.X + nx * fHalf), CSng(pt1.Y + ny * fHalf)),
                        New PointF(CSng(bx + nx * fHalf), CSng(by + ny * fHalf)),
                        New PointF(CSng(bx + nx * fHeadHalf), CSng(by + ny * fHeadHalf)),
                        pt2,
                        New PointF(CSng(bx - nx * fHeadHalf), CSng(by - ny * fHeadHalf)),
                        New PointF(CSng(bx - nx * fHalf), CSng(by - ny * fHalf)),
                        New PointF(CSng(pt1.X - nx * fHalf), CSng(pt1.Y - ny * fHalf))}
            End Function
        End Class

        Friend Module GraphicUtility
            ''' <summary>
            ''' Padding around a shape's text.
            ''' </summary>
            Public Const DEF_Pdd4A As Integer = 4
        End Module

        Partial Public Class RptScrollBar
            ''' <summary>
            ''' The triangle of a scroll button pointing the button's way.
            ''' </summary>
            Private Function GetScrollBtnPts(ByVal rc As Rectangle, ByVal eButton As ScrollButton) As Point()
                rc.Inflate(-3, -3)
                Dim cx As Integer = rc.Left + rc.Width \ 2, cy As Integer = rc.Top + rc.Height \ 2
                Select Case eButton
                    Case ScrollButton.Left : Return {New Point(rc.Left, cy), New Point(rc.Right, rc.Top), New Point(rc.Right, rc.Bottom)}
                    Case ScrollButton.Right : Return {New Point(rc.Right, cy), New Point(rc.Left, rc.Top), New Point(rc.Left, rc.Bottom)}
                    Case ScrollButton.Up : Return {New Point(cx, rc.Top), New Point(rc.Left, rc.Bottom), New Point(rc.Right, rc.Bottom)}
                    Case Else : Return {New Point(cx, rc.Bottom), New Point(rc.Left, rc.Top), New Point(rc.Right, rc.Top)}
                End Select
            End Function
        End Class
    End Namespace

    Namespace dorteVel.Maths
        Partial Public Class MathCircle
            Public Sub New(ByVal x As Integer, ByVal y As Integer, ByVal fRadius As Double)
                MyBase.New(CInt(x - fRadius), CInt(y - fRadius), CInt(x + fRadius), CInt(y + fRadius))
            End Sub
        End Class
    End Namespace

    Namespace elriRel
        Partial Public Class ExtendedGraphics
            ''' <summary>
            ''' Top-left point of each line of the text (lines split at WordWrapChars), placed in
            ''' rect by the style's alignment; PDF output writes each line from its point.
            ''' </summary>
            Public Function GetPdfTextsPoint(ByVal sText As String, ByVal oStyle As Style, ByVal rect As Rectangle, ByVal WordWrapChars As String) As Point()
                Dim sLines() As String = If(Len(WordWrapChars) > 0, Split(sText, WordWrapChars), New String() {sText})
                Dim oFont As Font = oStyle.Font.GetFont()
                Dim fLineH As Single = oFont.GetHeight(Graphics)
                Dim fTotalH As Single = fLineH * sLines.Length
                Dim fTop As Single = rect.Top
                Select Case oStyle.Alignment.Vertical
                    Case lbDrawEngine.Enums.VerticalAlignment.Center : fTop = rect.Top + (rect.Height - fTotalH) / 2
                    Case lbDrawEngine.Enums.VerticalAlignment.Bottom : fTop = rect.Bottom - fTotalH
                End Select
                Dim pts(sLines.GetUpperBound(0)) As Point
                For i As Integer = 0 To sLines.GetUpperBound(0)
                    Dim fW As Single = Graphics.MeasureString(sLines(i), oFont).Width
                    Dim fLeft As Single = rect.Left
                    Select Case oStyle.Alignment.Horizontal
                        Case lbDrawEngine.Enums.HorizontalAlignment.Center : fLeft = rect.Left + (rect.Width - fW) / 2
                        Case lbDrawEngine.Enums.HorizontalAlignment.Right : fLeft = rect.Right - fW
                    End Select
                    pts(i) = New Point(CInt(fLeft), CInt(fTop + fLineH * (i + 1)))
                Next
                oFont.Dispose()
                Return pts
            End Function
        End Class
    End Namespace
End Namespace

Namespace lbDrawEngine.lbnOutput.IText
    Partial Public Class ITextPDFDrawer
        ''' <summary>
        ''' The PDF library takes images as encoded bytes, so images go in as PNG.
        ''' </summary>
        Private Shared Function ToPngBytes(ByVal oImage As System.Drawing.Image) As Byte()
            Using ms As New IO.MemoryStream
                oImage.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                Return ms.ToArray()
            End Using
        End Function
    End Class
End Namespace

Namespace lbDrawEngine.dorteVel.Shapes
    Partial Public MustInherit Class RptPackageBase
        Protected Sub New()
            Me.New(0, False)
        End Sub
    End Class
End Namespace

Namespace lbDrawEngine
    Partial Public Class NetPageCtl
        ''' <summary>
        ''' The properties dialog of the selected shape.
        ''' </summary>
        Public Sub ShowPropertiesForm()
            If Not HasPage() OrElse ActivePage.SelectedItem Is Nothing Then Return
            Using frm As New dorteVel.frmRptShapeProperties(ActivePage.SelectedItem)
                frm.ShowDialog(Me)
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' Edits one text in a multi-line box; EditingText holds the result after OK.
    ''' </summary>
    Public Class frmEditText
        Inherits Form
        Private WithEvents txtText As New TextBox With {.Multiline = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Vertical}
        Private WithEvents btnOK As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
        Public Sub New(ByVal sText As String)
            Text = "Edit"
            ClientSize = New Size(400, 240)
            Controls.Add(txtText)
            Controls.Add(btnOK)
            AcceptButton = Nothing
            txtText.Text = sText
        End Sub
        Public ReadOnly Property EditingText As String
            Get
                Return txtText.Text
            End Get
        End Property
    End Class
End Namespace

Namespace lbDrawEngine
    ''' <summary>
    ''' Adds members to a class shape from pasted lines: a line ending in "()" becomes a method,
    ''' any other non-empty line a property.
    ''' </summary>
    Public Class frmClassUpdateFrom
        Inherits Form
        Private WithEvents txtLines As New TextBox With {.Multiline = True, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Vertical}
        Private WithEvents btnOK As New Button With {.Text = "OK", .Dock = DockStyle.Bottom}
        Private m_Shape As dorteVel.Shapes.RptShapeBase

        Public Sub New(ByVal oShape As dorteVel.Shapes.RptShapeBase)
            m_Shape = oShape
            Text = "Update From"
            ClientSize = New Size(400, 300)
            Controls.Add(txtLines)
            Controls.Add(btnOK)
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            Dim oClass As dorteVel.Shapes.RptClass = TryCast(m_Shape, dorteVel.Shapes.RptClass)
            If oClass IsNot Nothing Then
                For Each sLine As String In txtLines.Lines
                    sLine = Trim(sLine)
                    If sLine.EndsWith("()") Then
                        oClass.NewMethod(sLine.Substring(0, sLine.Length - 2))
                    ElseIf Len(sLine) > 0 Then
                        oClass.NewProperty(sLine)
                    End If
                Next
            End If
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
