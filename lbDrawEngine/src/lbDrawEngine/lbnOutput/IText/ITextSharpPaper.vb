' Maps document-paper coordinates onto a PDF page, whose origin is at the bottom-left. It reuses
' the base paper's unit conversion and then mirrors Y against the paper height. The constructor
' switches the page unit to the PDF scale, and the point, Y and rectangle methods all pass Y
' through PdfY.
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports lbDrawEngine.dorteVel.Shapes
Imports System.Drawing

Namespace lbDrawEngine.lbnOutput.IText
    Public Class ITextSharpPaper
        Inherits lbcDrawingPaper

        Public Sub New(oDocumentPaper As lbcDocumentPaper)
            MyBase.New(oDocumentPaper)
            Me.PageUnit = lbeScaleMode.smPDF
        End Sub
        ''' <summary>
        ''' Mirrors a Y value: with a height of 842, Y 100 becomes 742 and Y 0 becomes 842.
        ''' </summary>
        Public Function PdfY(ByVal Y As Single) As Single
            Return Me.m_Height - Y

        End Function
        Public Function GetPointFrom(ByVal pt As Point) As Point
            Dim X As Single = Me.GetXFrom(pt.X)
            Dim Y As Single = Me.GetYFrom(pt.Y)
            ' Point's constructor takes Integers, so the Single X and Y are rounded when
            ' converted.
            Dim ptf As New Point(X, Y)
            Return ptf

        End Function
        Public Overloads Function GetYFrom(ByVal fSourY As Single) As Single
            Return Me.PdfY(MyBase.GetYFrom(fSourY))
        End Function

        Public Overloads Function GetRectFrom(ByVal tSourRect As System.Drawing.Rectangle) As System.Drawing.Rectangle
            Dim Rect As System.Drawing.Rectangle = MyBase.GetRectFrom(tSourRect)

            ' Both top and bottom are flipped, so the returned Y is the upper edge in page space,
            ' and the height is negative when the source top lies above its bottom.
            Return System.Drawing.Rectangle.FromLTRB(Rect.X, CInt(Me.PdfY(Rect.Top)), Rect.Right, CInt(PdfY(Rect.Bottom)))
        End Function
        Public Overloads Function GetRectFrom(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single) As System.Drawing.Rectangle
            Dim Rect As System.Drawing.Rectangle = MyBase.GetRectFrom(X1, Y1, X2, Y2)

            Return System.Drawing.Rectangle.FromLTRB(Rect.X, CInt(Me.PdfY(Rect.Top)), Rect.Right, CInt(PdfY(Rect.Bottom)))

        End Function

        ReadOnly Property PdfPageSize() As SizeF
            Get
                Return PageSize
            End Get
        End Property
    End Class
End Namespace
