Imports System.Windows.Forms

Namespace lbnCommon.Menus
    ''' <summary>
    ''' Grid popup menus, adapted from 009's report MenuManager/MyMenuItem: groups of items built into one
    ''' ContextMenuStrip; a click goes to NetGrid.OnClickContextMenuItem.
    ''' </summary>
    Public Class MenuManager
        Inherits MyObectBase
        Private m_ObjList As New Collection
        Private m_PopupMenusStrip As ContextMenuStrip

        Public Sub New(ByVal p_Grid As NetGrid)
            MyBase.New(p_Grid)
        End Sub

        Public Function Add(ByVal sGroupName As String, ByVal sGroupText As String) As MenuGroup
            Dim oGroup As New MenuGroup(m_Grid, sGroupName)
            oGroup.GroupText = sGroupText
            If Not m_ObjList.Contains(oGroup.UniqueKey) Then m_ObjList.Add(oGroup, oGroup.UniqueKey)
            Return CType(m_ObjList(oGroup.UniqueKey), MenuGroup)
        End Function

        Default Public ReadOnly Property Item(ByVal vIndex As Object) As MenuGroup
            Get
                Return CType(m_ObjList.Item(vIndex), MenuGroup)
            End Get
        End Property

        Public Function Count() As Integer
            Return m_ObjList.Count
        End Function

        Friend ReadOnly Property PopupMenusStrip() As ContextMenuStrip
            Get
                If m_PopupMenusStrip Is Nothing Then m_PopupMenusStrip = m_Grid.F_CreateContextMenuStrip
                Return m_PopupMenusStrip
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds the strip from the visible groups; Nothing when no item is shown.
        ''' </summary>
        Public Function GetAreaPopupMenusStrip(ByVal oArea As RectArea) As ContextMenuStrip
            Dim i As Integer
            For i = 1 To Count()
                Item(i).SafeRemoveHanders()
            Next
            PopupMenusStrip.Items.Clear()
            For i = 1 To Count()
                Item(i).BuildSystemMenu(Me)
            Next
            If PopupMenusStrip.Items.Count = 0 Then Return Nothing
            Return PopupMenusStrip
        End Function
    End Class

    Public Class MyMenuItem
        Private m_Grid As NetGrid
        Private m_MenuGroup As MenuGroup
        Private m_Name As String = ""
        Private m_Text As String = ""
        Private m_ImageKey As String = ""
        Private m_Enabled As Boolean = True
        Private m_SysMenuItem As ToolStripItem = Nothing

        Public Sub New(ByVal p_Grid As NetGrid, ByVal oMenuGroup As MenuGroup, ByVal sName As String, ByVal sText As String, Optional ByVal sImageKey As String = "")
            m_Grid = p_Grid
            m_MenuGroup = oMenuGroup
            m_Name = sName
            m_Text = sText
            m_ImageKey = sImageKey
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return m_Name
            End Get
        End Property

        Public Property Text() As String
            Get
                Return m_Text
            End Get
            Set(ByVal Value As String)
                m_Text = Value
            End Set
        End Property

        Public ReadOnly Property MenuGroup() As MenuGroup
            Get
                Return m_MenuGroup
            End Get
        End Property

        Public Property Enabled() As Boolean
            Get
                Return m_Enabled
            End Get
            Set(ByVal value As Boolean)
                m_Enabled = value
                If m_SysMenuItem IsNot Nothing Then m_SysMenuItem.Enabled = value
            End Set
        End Property

        Public Function UniqueKey() As String
            Return m_MenuGroup.UniqueKey & "_" & Me.Name
        End Function

        Friend Sub BuildSystemMenu(ByVal oMenuManager As MenuManager)
            If Me.Text = "-" Then
                m_SysMenuItem = New ToolStripSeparator
            Else
                m_SysMenuItem = New ToolStripMenuItem(Me.Text)
                AddHandler m_SysMenuItem.Click, AddressOf OnMenuItemClick
            End If
            m_SysMenuItem.Name = UniqueKey()
            m_SysMenuItem.Enabled = m_Enabled
            oMenuManager.PopupMenusStrip.Items.Add(m_SysMenuItem)
        End Sub

        Protected Sub OnMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
            m_Grid.OnClickContextMenuItem(New MenuArgs(Me))
        End Sub

        Public Sub SafeRemoveHander()
            If m_SysMenuItem IsNot Nothing Then
                RemoveHandler m_SysMenuItem.Click, AddressOf OnMenuItemClick
                m_SysMenuItem.Dispose()
                m_SysMenuItem = Nothing
            End If
        End Sub
    End Class
End Namespace
