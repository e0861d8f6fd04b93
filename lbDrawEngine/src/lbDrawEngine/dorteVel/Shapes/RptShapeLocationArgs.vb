' Event data for a shape move. It holds the position before the move and the position read from
' the shape when the object is built.
Imports System.Drawing

Namespace lbDrawEngine.dorteVel.Shapes
    Public Class RptShapeLocationArgs
        Inherits RptShapeArgsBase

        Protected m_OldLocation As Point
        Public ReadOnly Property OldLocation() As Point
            Get
                Return Me.m_OldLocation
            End Get
        End Property

        Protected m_Location As Point
        Public ReadOnly Property Location() As Point
            Get
                Return Me.m_Location
            End Get
        End Property

        Public Sub New(ByVal oShape As RptShapeBase, ByVal tOldLocation As Point)
            MyBase.New(oShape)
            Me.m_OldLocation = tOldLocation
            ' This value is read from the shape now, so build the object only after the shape has
            ' been moved.
            Me.m_Location = oShape.Location
        End Sub

    End Class

End Namespace
