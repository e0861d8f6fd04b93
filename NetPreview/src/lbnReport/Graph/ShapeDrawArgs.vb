' Carries what a shape needs while it is drawn: the clip rectangle, the drawing paper, a target
' rectangle, and an extended-drawing hook taken from the drawer. These sit on top of the common
' arguments that DrawArgsBase keeps.
Namespace lbnReport.Graph

    Public Class ShapeDrawArgs
        Inherits DrawArgsBase
        Protected m_ToPDF As Byte = 0
        Private m_ClipRect As RectangleF
        Protected m_DrawingPaper As lbcDrawingPaper
        Public DrawingRect As RectangleF = Rectangle.Empty
        Public ExtendedDrawing As IExtendedDrawing

        Public Sub New(ByVal oDrawerArgs As DrawerArgs, ByVal tClipRect As RectangleF, ByVal oDrawingPaper As lbcPaper)
            MyBase.New(oDrawerArgs)
            m_ClipRect = tClipRect
            ' The paper must really be an lbcDrawingPaper; any other lbcPaper makes this cast
            ' throw.
            m_DrawingPaper = CType(oDrawingPaper, lbcDrawingPaper)
            m_ToPDF = 0
            ExtendedDrawing = oDrawerArgs.DrawerBase
        End Sub
       
        ''' <summary>
        ''' The constructor sets m_ToPDF to 0, so this reports False until a subclass or caller
        ''' raises it.
        ''' </summary>
        Public Function IsToPDF() As Boolean
            Return m_ToPDF > 0
        End Function
        Public ReadOnly Property DrawingPaper() As lbcDrawingPaper
            Get
                Return m_DrawingPaper
            End Get
        End Property
        Public ReadOnly Property ClipRect()
            Get
                Return m_ClipRect
            End Get
        End Property
    End Class

End Namespace
