' Represents a drawing surface that keeps its own page unit while it follows a document paper. It
' stores a reference to that paper and converts points, lengths and rectangles from the document
' paper's unit into its own. SyncFrom_DocPaper refreshes its size from the document paper's size
' in millimetres.
Option Strict On
Option Explicit On

Imports System.Drawing

Namespace lbDrawEngine.dorteVel.Shapes
    Public Class lbcDrawingPaper
        Inherits lbcPaper
        '--------------------------------------------------
        'we use only one Page for Document Paper
        Protected m_DocumentPaper As lbcPaper = Nothing '//document printing paper
        '-----------------------------------------------
        Friend ReadOnly Property DocumentPaper() As lbcPaper
            Get
                Return m_DocumentPaper
            End Get
        End Property
        Public Sub New(ByVal oDocumentPaper As lbcDocumentPaper)
            MyBase.New(oDocumentPaper)
            Me.m_DocumentPaper = oDocumentPaper
        End Sub

        Public Overridable Sub SyncFrom_DocPaper(ByVal oDocumentPaper As lbcDocumentPaper)
            Me.BeginUpdating()
            With oDocumentPaper
                Dim uNewPageUnit As lbeScaleMode = Me.PageUnit
                Dim szNew As SizeF
                ' The width and height are read in millimetres and converted into this paper's
                ' current unit, and SetPaper then keeps that unit.
                szNew.Width = Me.ToUserX(.WidthOnMM, uNewPageUnit)
                szNew.Height = Me.ToUserY(.HeightOnMM, uNewPageUnit)
                Me.SetPaper(.PaperType, uNewPageUnit, szNew, .Orientation)

            End With
            ' False means the end of the batch does not force a refresh.
            Me.EndUpdating(False)
        End Sub
        ''' <summary>
        ''' Get A point according to user setting
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overridable Function GetPointFrom(ByVal pt As System.Drawing.Point) As Point
            ' Each coordinate is converted separately and then rounded to a whole number.
            Return New Point(CInt(Me.GetXFrom(pt.X)), CInt(Me.GetYFrom(pt.Y)))
        End Function
        ''' <summary>
        ''' create measure value according to current Paper Unit
        ''' </summary>
        ''' <param name="fSourX"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetXFrom(ByVal fSourX As Single) As Single
            ' Converts from the document paper's current unit into this paper's unit, so
            ' m_DocumentPaper must be set, which the constructor does.
            Return Me.ConvertUserX(fSourX, Me.m_DocumentPaper.PageUnit, Me.m_PageUnit)
        End Function
        Public Overridable Function GetYFrom(ByVal fSourY As Single) As Single
            Return Me.ConvertUserY(fSourY, Me.m_DocumentPaper.PageUnit, Me.m_PageUnit)
        End Function
        Public Overridable Function GetRectFrom(ByVal tSourRect As Rectangle) As Rectangle
            Return Me.ConvertRectF(tSourRect, Me.m_DocumentPaper.PageUnit, Me.m_PageUnit)
        End Function

        Public Overridable Function GetRectFrom(ByVal X1 As Single, ByVal Y1 As Single _
           , ByVal X2 As Single, ByVal Y2 As Single) As Rectangle
            ' CInt rounds halves to even before the rectangle is built. For example, X1 1.5 and X2
            ' 10.5 give a left of 2 and a right of 10, so the width is 8.
            Dim rectArea As Rectangle = Rectangle.FromLTRB(CInt(X1), CInt(Y1), CInt(X2), CInt(Y2))
            Return Me.ConvertRectF(rectArea, Me.m_DocumentPaper.PageUnit, Me.m_PageUnit)
        End Function
    End Class

End Namespace
