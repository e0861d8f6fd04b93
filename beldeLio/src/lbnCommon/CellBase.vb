' Base for grid cells. Derived classes supply the storage for Value and CellImage, and the other
' members here work through those two. Text, DisplayText and BooleanValue convert Value when read,
' and the property collection is created only when Properties is first read. Clear, ClearValue and
' CopyFrom reset or copy the value and the properties.
Namespace lbnCommon
Public MustInherit Class CellBase
    Implements ICell

    Protected m_Grid As NetGrid
    Protected m_Properties As GridPropertyCollection

    Public MustOverride Property Value() As Object Implements ICell.Value

    ''' <summary>
    ''' most of time use as cache when the grid draw!
    ''' </summary>
    Public MustOverride Property CellImage() As Object Implements ICell.CellImage


    Public ReadOnly Property DisplayText() As String Implements ICell.DisplayText
        Get
            Return CStr(Me.Value)
        End Get
    End Property

    Public Property Text() As String Implements ICell.Text
        Get
            Return CStr(Me.Value)
        End Get
        Set(ByVal Value As String)
            Me.Value = Value
        End Set
    End Property

    Public Property BooleanValue() As Boolean Implements ICell.BooleanValue
        Get
            Dim oValue As Object = Me.Value
            If TypeOf oValue Is Boolean Then
                Return CBool(oValue)
            ElseIf TypeOf oValue Is String Then
                Dim stValule As Object
                stValule = LCase(oValue)
                ' A string is matched case-insensitively against yes, true, y and 1: "Yes" becomes
                ' "yes" and gives True, while "no" gives False, and so does "2", because strings
                ' are tested before the numeric branch.
                If stValule = "yes" OrElse stValule = "true" OrElse stValule = "y" OrElse stValule = "1" Then
                    Return True
                Else
                    Return False
                End If
            ElseIf IsNumeric(oValue) Then
                ' Any non-zero number gives True, e.g. 0.5 gives True and 0 gives False.
                If CDbl(oValue) <> 0 Then
                    Return True
                Else
                    Return False
                End If

            Else
#If DEBUG Then
                ' Other values raise an exception only in debug builds; in other builds the getter
                ' ends without a Return and yields False.
                Try
                    Throw New Exception("Check what is happend with 'Grid object model'!")
                Catch

                    Throw
                End Try

#End If
            End If
        End Get
        Set(ByVal Value As Boolean)
            Me.Value = Value
        End Set

    End Property

    Public Sub New(ByVal p_Grid As NetGrid)
        m_Grid = p_Grid
    End Sub

    Public ReadOnly Property Grid() As NetGrid Implements ICell.Grid
        Get
            Return m_Grid
        End Get
    End Property


    ''' <summary>
    ''' Contain the cell properties value
    ''' </summary>
    Public ReadOnly Property Properties() As GridPropertyCollection Implements ICell.Properties
        Get
            ' Creating the collection on first read means cells that never use properties carry no
            ' collection.
            If m_Properties Is Nothing Then
                m_Properties = New GridPropertyCollection
            End If
            Return m_Properties
        End Get
    End Property


    Friend ReadOnly Property InnerProperties() As GridPropertyCollection
        Get
            ' Unlike Properties, this can return Nothing, so callers can check for properties
            ' without allocating a collection.
            Return m_Properties
        End Get
    End Property


    ''' <summary>
    ''' Clear all property
    ''' </summary>
    Public Sub Clear() Implements ICell.Clear
        ' Reading Properties creates an empty collection if none existed, so it can be cleared.
        Properties.Clear()
        ClearValue()
    End Sub

    ''' <summary>
    ''' Just clear the value. Keep the previous Property!
    ''' </summary>
    Public Sub ClearValue() Implements ICell.ClearValue
        Me.Value = Nothing
    End Sub

    Public Sub CopyFrom(ByVal oSourCell As Cell)
        ' Reads the source field rather than Properties so that no collection is created on the
        ' source; a source with no properties leaves this cell with none.
        If oSourCell.m_Properties Is Nothing Then
            Me.m_Properties = Nothing
        Else
            Me.Properties.CopyFrom(oSourCell.m_Properties)
        End If

        Dim oSetValue As Object
        oSetValue = oSourCell.Value
        ' When the target is a BindCell, this assignment is discarded.
        Me.Value = oSourCell.Value
    End Sub

End Class
End Namespace
