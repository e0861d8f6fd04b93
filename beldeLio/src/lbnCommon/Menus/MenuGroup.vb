' Holds a named group of menu items in a 1-based keyed Collection and turns them into popup menu
' entries. Items are stored by key and looked up by position or name. BuildSystemMenu walks them
' in insertion order and adds the group's separator first when earlier groups have already filled
' the strip. EnableAll and SafeRemoveHanders apply one call to each stored item.
Namespace lbnCommon.Menus

    Public Class MenuGroup
        Inherits MyObectBase

        Private m_GroupName As String = ""
        Private m_GroupText As String = ""
        ''' <summary>
        ''' This is a Microsoft.VisualBasic.Collection keyed by each item's UniqueKey. Its indexes
        ''' run from 1 to Count, which LBound and UBound mirror, so loops over an empty group do not
        ''' run.
        ''' </summary>
        Private m_ObjList As New Collection

        Public ReadOnly Property GroupName As String
            Get
                Return m_GroupName
            End Get
        End Property

        Public Property GroupText As String
            Get
                Return m_GroupText
            End Get
            Set(value As String)
                m_GroupText = value
            End Set
        End Property

        Function UniqueKey() As String
            Return m_GroupName
        End Function

        ''' <summary>
        ''' Returns the new item even when an item with the same key already exists and this one is
        ''' not stored.
        ''' </summary>
        Function Add(ByVal sName As String, ByVal sText As String, Optional sImageKey As String = "") As MyMenuItem
            Dim O As MyMenuItem
            O = New MyMenuItem(Me.Grid, Me, sName, sText, sImageKey)
            Me.Add(O)
            Return O
        End Function

        Sub Add(oMenuItem As MyMenuItem)
            ' Checking first avoids the exception Collection.Add raises on a duplicate key, so the
            ' first item with a key stays.
            If Not m_ObjList.Contains(oMenuItem.UniqueKey) Then
                m_ObjList.Add(oMenuItem, oMenuItem.UniqueKey)
            End If
        End Sub

        Public Function Count() As Integer
            Return m_ObjList.Count
        End Function

        Public Sub Clear()
            m_ObjList.Clear()
        End Sub

        Public Function LBound() As Integer
            Return 1
        End Function

        Public Function UBound() As Integer
            Return Count()
        End Function

        Default Public ReadOnly Property Item(vIndex) As MyMenuItem
            Get
                Dim oItem As MyMenuItem
                Dim sName As String
                Dim i As Integer
                ' A string is matched against each item's Name, not its key, ignoring case, and
                ' gives Nothing when nothing matches. Any other value goes to Collection.Item, so
                ' an integer outside 1 to Count throws.
                If TypeOf vIndex Is String Then
                    sName = vIndex
                    For i = Me.LBound() To Me.UBound
                        oItem = m_ObjList.Item(i)
                        If StrComp(oItem.Name, sName, CompareMethod.Text) = 0 Then Return oItem
                    Next
                    Return Nothing
                Else
                    Return m_ObjList.Item(vIndex)
                End If
            End Get
        End Property

        Public Sub New(ByVal p_Grid As NetGrid, ByVal sGroupName As String)
            MyBase.New(p_Grid)
            m_GroupName = sGroupName
        End Sub

        Private m_MenuSeperator As MyMenuItem 'This object will manage the seperator for the popup menu

        Public ReadOnly Property MenuSeperator As MyMenuItem
            Get
                ' Created once per group and reused on every rebuild.
                If m_MenuSeperator Is Nothing Then
                    m_MenuSeperator = New MyMenuItem(Me.Grid, Me, "sep1", "-", "")
                End If
                Return m_MenuSeperator
            End Get
        End Property

        Public Visible As Boolean = True 'Use this flag to show or hide the group

        Friend Sub BuildSystemMenu(ByVal oMenuManager As MenuManager)
            Dim i As Integer
            'If this group is visible then build its system menu items
            If Me.Visible Then
                ' The separator is added only when the strip already has entries, so the first
                ' visible group has none before it. With groups A and B both visible, the strip
                ' holds A's items, B's separator, then B's items.
                If oMenuManager.PopupMenusStrip.Items.Count > 0 Then
                    Me.MenuSeperator.BuildSystemMenu(oMenuManager)
                End If
                For i = Me.LBound To Me.UBound
                    Me.Item(i).BuildSystemMenu(oMenuManager)
                Next
            End If
        End Sub

        Public Sub SafeRemoveHanders()
            Dim i As Integer
            For i = Me.LBound To Me.UBound
                Me.Item(i).SafeRemoveHander()
            Next
        End Sub

        Sub EnableAll(ByVal bEnabled As Boolean)
            Dim i As Integer

            For i = Me.LBound To Me.UBound
                Me.Item(i).Enabled = bEnabled
            Next
        End Sub

    End Class
End Namespace
