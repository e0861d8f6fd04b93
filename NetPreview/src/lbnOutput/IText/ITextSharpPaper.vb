' Maps report page coordinates onto a PDF page whose origin is at the bottom-left: the base paper
' converts units, then PdfY flips each Y against the paper height. The PDF drawer uses these point
' and rectangle conversions for every shape it draws.
Imports iTextSharp.text.pdf
Imports System
Imports System.Drawing

Imports NetPreview.lbnReport
Imports NetPreview.lbnOutput

Namespace lbnOutput.IText
Public Class ITextSharpPaper

    Inherits lbcDrawingPaper

    Public Sub New(ByVal oDocumentPaper As lbcDocumentPaper)

        MyBase.New(oDocumentPaper)
        Me.PageUnit = lbePageUnit.smPDF

    End Sub

    ''' <summary>
    ''' With a height of 842, Y 100 becomes 742; applying the flip twice gives back the original
    ''' value.
    ''' </summary>
    Public Function PdfY(ByVal Y As Single) As Single
        Return Me.m_Height - Y
    End Function

    Public Function GetPointFrom(ByVal pt As System.Drawing.PointF) As System.Drawing.PointF
        Dim ptX As Single = Me.GetXFrom(pt.X)
        Dim ptY As Single = Me.GetYFrom(pt.Y)
        Dim ret As New System.Drawing.PointF(ptX, ptY)
        Return ret
    End Function
    Public Overloads Function GetYFrom(ByVal fSourY As Single) As Single
        Return Me.PdfY(MyBase.GetYFrom(fSourY))

    End Function

    ''' <summary>
    ''' Both edges are flipped, so Y becomes the upper edge and the height turns negative: source
    ''' top 100 and bottom 200 on a height of 842 give Y 742 and Bottom 642.
    ''' </summary>
    Public Overloads Function GetRectFrom(ByVal tSourRect As RectangleF) As RectangleF

        Dim rcSour As RectangleF = MyBase.GetRectFrom(tSourRect)
        Return RectangleF.FromLTRB(rcSour.X, Me.PdfY(rcSour.Top), rcSour.Right, Me.PdfY(rcSour.Bottom))

    End Function

    Public Overloads Function GetRectFrom(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single) As RectangleF
        Dim rcSour As RectangleF = MyBase.GetRectFrom(X1, Y1, X2, Y2)
        Return RectangleF.FromLTRB(rcSour.X, Me.PdfY(rcSour.Top), rcSour.Right, Me.PdfY(rcSour.Bottom))

    End Function

    Public ReadOnly Property PdfPageSize() As SizeF
        Get
            Return Me.PageSize
        End Get
    End Property
End Class
End Namespace
