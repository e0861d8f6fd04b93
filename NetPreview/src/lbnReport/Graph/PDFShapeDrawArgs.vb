' Draw arguments for PDF output: they cover the whole PDF page and route a shape's extended
' drawing calls to the PDF drawer. The paper is exposed as an ITextSharpPaper so the drawer can
' flip coordinates into PDF space.
Imports System.Drawing.Printing


Namespace lbnReport.Graph
Public Class PDFShapeDrawArgs

    Inherits ShapeDrawArgs

    Protected m_PdfDrawer As lbnOutput.IText.ITextPDFDrawer

    ''' <summary>
    ''' Shapes drawn with these arguments go to the PDF drawer, on the whole PDF page.
    ''' </summary>
    Public Sub New(ByVal oDrawerArgs As DrawerArgs, ByVal oPdfDrawer As lbnOutput.IText.ITextPDFDrawer, ByVal oPaper As lbnOutput.IText.ITextSharpPaper)
        MyBase.New(oDrawerArgs, New RectangleF(0, 0, oPaper.Width, oPaper.Height), oPaper)
        m_PdfDrawer = oPdfDrawer
        m_ToPDF = 1
        ' Shapes drawing with these arguments reach the PDF drawer through ExtendedDrawing.
        ExtendedDrawing = oPdfDrawer
    End Sub

    Public ReadOnly Property DrawingPaper() As lbnOutput.IText.ITextSharpPaper
        Get
            Return DirectCast(m_DrawingPaper, lbnOutput.IText.ITextSharpPaper)
        End Get
    End Property
    Public ReadOnly Property PdfDrawer() As lbnOutput.IText.ITextPDFDrawer
        Get
            Return Me.m_PdfDrawer
        End Get
    End Property

End Class
End Namespace
