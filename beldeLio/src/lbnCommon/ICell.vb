' Declares one cell's contract: its value in several forms, an image, formatting properties, the
' owning NetGrid, and two clearing operations.
Option Strict On
Option Explicit On

Namespace lbnCommon
    Public Interface ICell

        ReadOnly Property DisplayText() As String
        Property Value() As Object
        Property CellImage() As Object
        Property Text() As String
        Property BooleanValue() As Boolean
        ReadOnly Property Properties() As GridPropertyCollection
        ReadOnly Property Grid() As NetGrid

        Sub ClearValue()
        Sub Clear()

    End Interface
End Namespace
