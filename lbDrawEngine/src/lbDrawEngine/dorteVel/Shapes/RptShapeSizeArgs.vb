' Event data for a shape resize. The old size comes from the caller, and the new size is read from
' the shape at construction.
Imports System.Drawing

Namespace lbDrawEngine.dorteVel.Shapes
    Public Class RptShapeSizeArgs
        Inherits RptShapeArgsBase

        Protected m_OldSize As Size
        Public ReadOnly Property oldSize() As Size
            Get
                Return Me.m_OldSize
            End Get
        End Property

        Protected m_Size As Size
        Public ReadOnly Property Size() As Size
            Get
                Return Me.m_Size
            End Get
        End Property


        Public Sub New(ByVal oShape As RptShapeBase, ByVal tOldSize As Size)
            MyBase.New(oShape)
            Me.m_OldSize = tOldSize
            ' Construct this after the resize has been applied, or Size will equal the old value.
            Me.m_Size = oShape.Size
        End Sub

    End Class

End Namespace
