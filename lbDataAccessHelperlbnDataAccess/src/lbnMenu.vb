Imports lbDataAccessHelper.lbnUserRight

Namespace Global.lbDataAccessHelper.lbnMenu

    Public Class CMenuItemArgs
        Inherits EventArgs
        Public ReadOnly MenuItem As ToolStripMenuItem
        Public Sub New(ByVal oItem As ToolStripMenuItem)
            MenuItem = oItem
        End Sub
    End Class

    ''' <summary>The items of a shortcut menu, in order.</summary>
    Public Class CMenuItemList
        Inherits List(Of ToolStripItem)
        Private m_Owner As CMenuManager
        Public Sub New(ByVal oOwner As CMenuManager)
            m_Owner = oOwner
        End Sub
        Public Function AddMenuItem(ByVal sName As String, ByVal sText As String, Optional ByVal sImageKey As String = "") As ToolStripMenuItem
            Dim it As New ToolStripMenuItem(sText) With {.Name = sName, .ImageKey = sImageKey}
            AddHandler it.Click, AddressOf m_Owner.OnItemClick
            Add(it)
            Return it
        End Function
        Public Sub AddSeperator()
            Add(New ToolStripSeparator)
        End Sub
    End Class

    ''' <summary>Builds a grid's shortcut menu from functions or items and reports the clicked item.</summary>
    Public Class CMenuManager
        Implements IDisposable
        Public Event MenuItemClick(ByVal sender As Object, ByVal e As CMenuItemArgs)
        Private m_Items As CMenuItemList
        Private m_Strip As ContextMenuStrip

        Public Sub New()
            m_Items = New CMenuItemList(Me)
        End Sub
        Public Function Items() As CMenuItemList
            Return m_Items
        End Function
        Friend Sub OnItemClick(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent MenuItemClick(Me, New CMenuItemArgs(CType(sender, ToolStripMenuItem)))
        End Sub
        ''' <summary>Adds one item per function (named by its KeyValue); FuncType 0 with empty key is a separator.</summary>
        Public Sub AddFromFuncs(ByVal oFuncs As CFuncCollection)
            For Each f As CFunc In oFuncs.ToSortedArray
                If f.KeyValue = "" OrElse f.KeyValue = "-" Then
                    m_Items.AddSeperator()
                Else
                    m_Items.AddMenuItem(f.KeyValue, f.GetButtonText, f.MiddleIcon).Tag = f
                End If
            Next
        End Sub
        Public Function CreateContextMenuStrip(ByVal oImageList As ImageList) As ContextMenuStrip
            m_Strip = New ContextMenuStrip
            If oImageList IsNot Nothing Then m_Strip.ImageList = oImageList
            m_Strip.Items.AddRange(m_Items.ToArray)
            Return m_Strip
        End Function
        ''' <summary>Enables the items whose name contains sNamePart.</summary>
        Public Sub UpdateMenuItemState(ByVal sNamePart As String, ByVal bEnabled As Boolean)
            For Each it As ToolStripItem In m_Items
                If TypeOf it Is ToolStripMenuItem AndAlso it.Name.IndexOf(sNamePart, StringComparison.OrdinalIgnoreCase) >= 0 Then it.Enabled = bEnabled
            Next
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            For Each it As ToolStripItem In m_Items
                If TypeOf it Is ToolStripMenuItem Then RemoveHandler it.Click, AddressOf OnItemClick
            Next
            If m_Strip IsNot Nothing Then m_Strip.Dispose() : m_Strip = Nothing
        End Sub
    End Class
End Namespace
