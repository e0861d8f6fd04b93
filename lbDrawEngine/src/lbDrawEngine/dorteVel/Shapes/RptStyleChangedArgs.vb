' Event data for a shape style change. It keeps the previous style passed in and a new Style
' object built from the shape's current style.
Namespace lbDrawEngine.dorteVel.Shapes
    Public Class RptStyleChangedArgs
        Inherits RptShapeArgsBase

        Protected m_OldStyle As lbDrawEngine.elriRel.Style
        Public ReadOnly Property OldStyle() As lbDrawEngine.elriRel.Style
            Get
                Return Me.m_OldStyle
            End Get
        End Property

        Protected m_Style As lbDrawEngine.elriRel.Style
        Public ReadOnly Property Style() As lbDrawEngine.elriRel.Style
            Get
                Return Me.m_Style
            End Get
        End Property

        Public Sub New(ByVal oShape As RptShapeBase, ByVal oOldStyle As lbDrawEngine.elriRel.Style)
            MyBase.New(oShape)
            Me.m_OldStyle = oOldStyle
            ' A separate Style object is constructed here instead of storing a reference to the
            ' shape's own Style.
            Me.m_Style = New lbDrawEngine.elriRel.Style(oShape.Style)

        End Sub

    End Class

End Namespace
