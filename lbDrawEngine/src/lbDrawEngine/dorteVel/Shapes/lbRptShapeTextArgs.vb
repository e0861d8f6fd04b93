' Event data for shape edits. RptShapeNameTextArgs pairs the old name and text given by the caller
' with the shape's current name and text. RptPropertyChangedArgs records a property by name, with
' old and new values as plain objects, all supplied by the caller.
Namespace lbDrawEngine.dorteVel.Shapes
    Public Class RptShapeNameTextArgs
        Inherits RptShapeArgsBase

        Protected m_OldName As String
        Public ReadOnly Property OldName() As String
            Get
                Return Me.m_OldName
            End Get
        End Property

        Protected m_OldText As String
        Public ReadOnly Property OldText() As String
            Get
                Return Me.m_OldText
            End Get
        End Property


        Protected m_NewName As String
        Public ReadOnly Property NewName() As String
            Get
                Return Me.m_NewName
            End Get
        End Property

        Protected m_NewText As String
        Public ReadOnly Property NewText() As String
            Get
                Return Me.m_NewText
            End Get
        End Property


        Public Sub New(ByVal oShape As RptShapeBase, ByVal tOldName As String, ByVal tOldText As String)
            MyBase.New(oShape)
            Me.m_OldName = tOldName
            Me.m_OldText = tOldText

            ' The current values are read here, so construct this after the rename or text edit. A
            ' change to only one of the two still records both pairs.
            Me.m_NewName = oShape.Name
            Me.m_NewText = oShape.Text

        End Sub

    End Class

    Public Class RptPropertyChangedArgs

        Inherits RptShapeArgsBase

        Protected m_PropertyName As String
        Public ReadOnly Property PropertyName() As String
            Get
                Return Me.m_PropertyName
            End Get
        End Property

        Protected m_OldValue As Object
        Public ReadOnly Property OldValue() As Object
            Get
                Return Me.m_OldValue
            End Get
        End Property

        Protected m_NewValue As Object
        Public ReadOnly Property NewValue() As Object
            Get
                Return Me.m_NewValue
            End Get
        End Property

        ''' <summary>
        ''' The values are typed Object, so handlers must cast them to the property's type.
        ''' PropertyName is kept as given, with no check that the shape has such a property.
        ''' </summary>
        Public Sub New(ByVal oShape As RptShapeBase, ByVal tPropertyName As String, _
                            ByVal vOldValue As Object, ByVal vNewValue As Object)
            MyBase.New(oShape)
            Me.m_PropertyName = tPropertyName
            Me.m_OldValue = vOldValue
            Me.m_NewValue = vNewValue

        End Sub
    End Class

End Namespace
