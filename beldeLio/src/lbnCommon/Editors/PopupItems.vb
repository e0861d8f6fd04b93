Imports System.Windows.Forms

Namespace lbnCommon.Editors

    Public Class PlaceEditorArgs
        Public ReadOnly Cell As ExportedCell
        Public ReadOnly EditorRect As Rectangle
        Public ReadOnly OnPaintedControl As Boolean
        Public ReadOnly CallerFlag As lbeCallerFlag
        Public MouseClickLocation As Point
        Public KeyPressChar As Char

        Public Sub New(ByVal oCell As ExportedCell, ByVal rcEditor As Rectangle, ByVal bOnPaintedControl As Boolean, ByVal eCallerFlag As lbeCallerFlag)
            Cell = oCell
            EditorRect = rcEditor
            OnPaintedControl = bOnPaintedControl
            CallerFlag = eCallerFlag
        End Sub
    End Class

    ''' <summary>
    ''' One entry of a cell popup list: a name (what goes into the cell), a text and a shortcut.
    ''' </summary>
    Public MustInherit Class PopupItemBase
        Public Name As String
        Public Text As String
        Public ShortCut As String

        Public Sub New(ByVal sName As String, ByVal sText As String, ByVal sShortCut As String)
            Name = sName
            Text = sText
            ShortCut = sShortCut
        End Sub

        ''' <summary>
        ''' True when the name or shortcut starts with sSearch or the text contains it (case ignored).
        ''' </summary>
        Public Overridable Function IsLike(ByVal sSearch As String) As Boolean
            Return Name.StartsWith(sSearch, StringComparison.OrdinalIgnoreCase) OrElse _
                   ShortCut.StartsWith(sSearch, StringComparison.OrdinalIgnoreCase) OrElse _
                   Text.IndexOf(sSearch, StringComparison.OrdinalIgnoreCase) >= 0
        End Function
    End Class

    Public Class PopupItemNormal
        Inherits PopupItemBase
        Public Sub New(ByVal sName As String, ByVal sText As String, ByVal sShortCut As String)
            MyBase.New(sName, sText, sShortCut)
        End Sub
    End Class

    ''' <summary>
    ''' Popup items keyed by name (the first of a name stays).
    ''' </summary>
    Public Class PopupItemCollection
        Inherits SortedList(Of String, PopupItemBase)

        Public Sub New()
            MyBase.New(StringComparer.OrdinalIgnoreCase)
        End Sub

        Public Overloads Sub Add(ByVal oItem As PopupItemBase)
            If Not ContainsKey(oItem.Name) Then Add(oItem.Name, oItem)
        End Sub

        ''' <summary>
        ''' Fills oListBox with the items like sSearch.
        ''' </summary>
        Public Sub ListLike(ByVal sSearch As String, ByVal oListBox As StkListBox)
            oListBox.Items.Clear()
            For Each oItem As PopupItemBase In Values
                If oItem.IsLike(sSearch) Then oListBox.Items.Add(New StkListBoxItem(oItem))
            Next
        End Sub
    End Class

    Public Class StkListBoxItem
        Public ReadOnly RelatedObject As PopupItemBase
        Public Sub New(ByVal oItem As PopupItemBase)
            RelatedObject = oItem
        End Sub
        Public Overrides Function ToString() As String
            Return RelatedObject.Name & "  " & RelatedObject.Text
        End Function
    End Class

    Public Class StkListBox
        Inherits ListBox

        Public ReadOnly Property SelectedStkListBoxItem() As StkListBoxItem
            Get
                Return TryCast(SelectedItem, StkListBoxItem)
            End Get
        End Property

        Public Function GetRowHeight() As Integer
            Return ItemHeight
        End Function
    End Class

    Public Class MultiColumnComboBox
        Inherits ComboBox
    End Class
End Namespace
