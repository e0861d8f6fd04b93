''' <summary>
''' Kinds of the functions in the menu file (CFunc.FuncType): top menus, menu items, short-cut
''' items, tool-bar buttons of a form, separators.
''' </summary>
Public Class CFuncTypeList
    Public Shared ReadOnly Property TopMenuItem() As Integer
        Get
            Return 0
        End Get
    End Property
    Public Shared ReadOnly Property NormalMenuItem() As Integer
        Get
            Return 1
        End Get
    End Property
    Public Shared ReadOnly Property ShortCutMenuItem() As Integer
        Get
            Return 2
        End Get
    End Property
    Public Shared ReadOnly Property ToolStripMenuItem() As Integer
        Get
            Return 3
        End Get
    End Property
    Public Shared ReadOnly Property Seperator() As Integer
        Get
            Return 4
        End Get
    End Property
    Public Shared ReadOnly Property ToolStripAndShortCutItem() As Integer
        Get
            Return 5
        End Get
    End Property
End Class
