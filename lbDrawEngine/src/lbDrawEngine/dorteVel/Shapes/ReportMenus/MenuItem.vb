' Builds and maintains the right-click context menu for report shapes. MenuManager owns an
' ordered, name-keyed set of MenuGroup objects, and each group holds MyMenuItem entries keyed by
' group name plus item name; the constructor fills the Edit, Properties, Method, Variable and Save
' groups. Items keep their own Text, Enabled and Visible state and create WinForms ToolStrip items
' only when BuildSystemMenu walks manager, then group, then item, so state set beforehand is
' copied in at build time and state set afterwards is pushed to the built item. GetPopupMenusStrip
' adjusts item state for the clicked shape and rebuilds the shared ContextMenuStrip only when the
' shape changes, first unhooking and disposing the old items. A click on a built item is forwarded
' to the root together with the current shape.
Imports System.Windows.Forms

Imports lbDrawEngine.dorteVel.Shapes
Namespace lbDrawEngine.dorteVel.Shapes.ReportMenus

''' <summary>
''' 菜单组
''' </summary>
Public Class MenuGroup
    Private m_GroupName As String = ""
    Private m_GroupText As String = ""
    ''' <summary>
    ''' Items are stored under their UniqueKey (group name, underscore, item name), so positions run
    ''' from 1 to Count as in any VB Collection.
    ''' </summary>
    Private m_ObjList As New Collection
    ''' <summary>
    ''' Created on first use by MenuSeperator and never stored in m_ObjList, so it is not counted,
    ''' indexed or affected by Clear.
    ''' </summary>
    Private m_MenuSeperator As MyMenuItem
    ''' <summary>
    ''' Checked only by BuildSystemMenu, so a change takes effect on the popup at the next rebuild.
    ''' </summary>
    Public Visible As Boolean = True
    Protected m_Root As IRoot

    ''' <summary>
    ''' Items of a sub group still get built, but they are not placed directly on the popup strip;
    ''' they are attached as drop-down items through MyMenuItem.DropDownItemsGroup.
    ''' </summary>
    Public IsSubMenuGroup As Boolean = False
    ''' <summary>
    ''' 设置可见性
    ''' </summary>
    Public Sub SetVisible(ByVal value As Boolean)
        Dim ii As Integer

        For ii = Me.LBound To Me.UBound
            Me.Item(ii).Visible = value
        Next ii
        Me.Visible = value
    End Sub

    ''' <summary>
    ''' Unlike SetVisible, this leaves the group's own Visible flag untouched. Enabling an item also
    ''' makes its built menu item visible (see MyMenuItem.Enabled).
    ''' </summary>
    Public Sub SetEnabled(ByVal value As Boolean)
        Dim ii As Integer

        For ii = Me.LBound To Me.UBound
            Me.Item(ii).Enabled = value
        Next ii
    End Sub


    Public ReadOnly Property Root() As IRoot
        Get
            Return m_Root
        End Get
    End Property

    ''' <summary>
    ''' 菜单组的名称
    ''' </summary>
    Public ReadOnly Property GroupName() As String
        Get
            Return m_GroupName
        End Get
    End Property


    ''' <summary>
    ''' 菜单组的文本
    ''' </summary>
    Public Property GroupText() As String
        Get
            Return m_GroupText
        End Get
        Set(ByVal value As String)
            m_GroupText = value
        End Set
    End Property


    ''' <summary>
    ''' The key is the group name as given, and it prefixes every item key in this group.
    ''' </summary>
    Public Function UniqueKey() As String
        Return m_GroupName
    End Function
    ''' <summary>
    ''' Returns the new item even when an item with the same name already exists in this group and
    ''' the new one was therefore not stored.
    ''' </summary>
    Public Function Add(ByVal sName As String, ByVal sText As String, Optional ByVal sImageKey As String = "") As MyMenuItem
        Dim oMenuItem As New MyMenuItem(Root, Me, sName, sText, sImageKey)
        Me.Add(oMenuItem)
        Return oMenuItem
    End Function
    Public Sub Add(ByVal oMenuItem As MyMenuItem)
        ' Collection keys are compared without regard to case, so "copy" and "Copy" count as
        ' duplicates and the later one is dropped without an error.
        If Not Me.m_ObjList.Contains(oMenuItem.UniqueKey) Then

            Me.m_ObjList.Add(oMenuItem, oMenuItem.UniqueKey)
        End If
    End Sub

    Public Function Count() As Integer
        Return m_ObjList.Count
    End Function

    Public Sub Clear()
        m_ObjList.Clear()
    End Sub

    ''' <summary>
    ''' Fixed at 1 to match the Collection's 1-based positions; every loop in these classes runs
    ''' LBound To UBound, and an empty group gives 1 To 0, which runs no iterations.
    ''' </summary>
    Public Function LBound() As Integer
        Return 1
    End Function
    Public Function UBound() As Integer
        Return Me.Count
    End Function

    ''' <summary>
    ''' A String argument is matched against item Name; any other argument goes straight to the
    ''' Collection, so an Integer is a 1-based position.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vIndex As Object) As MyMenuItem
        Get
            Dim sName As String
            Dim oItem As MyMenuItem
            Dim iIndex As Integer

            ' A case-insensitive linear scan by Name, not by key; it returns Nothing when no item
            ' matches, so callers that chain .Visible or .Enabled need the name to exist.
            If TypeOf vIndex Is String Then
                sName = vIndex
                For iIndex = Me.LBound To Me.UBound
                    oItem = m_ObjList.Item(iIndex)
                    If StrComp(oItem.Name, sName, CompareMethod.Text) = 0 Then
                        Return oItem
                    End If

                Next iIndex
                Return Nothing
            End If
            ' An out-of-range position makes the Collection throw rather than return Nothing.
            Return CType(m_ObjList.Item(vIndex), MyMenuItem)
        End Get
    End Property
    Public Sub New(ByVal oRoot As IRoot, ByVal sGroupName As String, Optional ByVal bIsSubMenuGroup As Boolean = False)
        MyBase.New()
        m_Root = oRoot
        m_GroupName = sGroupName
        Me.IsSubMenuGroup = bIsSubMenuGroup
    End Sub
    ''' <summary>
    ''' The item's text "-" makes MyMenuItem.BuildSystemMenu emit a ToolStripSeparator for it.
    ''' </summary>
    Public ReadOnly Property MenuSeperator() As MyMenuItem
        Get
            If m_MenuSeperator Is Nothing Then
                m_MenuSeperator = New MyMenuItem(Root, Me, "sep1", "-")
            End If
            Return m_MenuSeperator
        End Get
    End Property

    ''' <summary>
    ''' Hidden groups contribute nothing at all, including their leading separator.
    ''' </summary>
    Friend Sub BuildSystemMenu(ByVal oMenuManager As MenuManager)
        Dim ii As Integer
        If Me.Visible = False Then
            Exit Sub
        End If

        ' A separator is placed only when earlier groups have already put items on the strip, so
        ' the first visible group is not preceded by one. For example, with Edit hidden,
        ' Properties starts the menu without a separator.
        If oMenuManager.PopupMenusStrip.Items.Count > 0 Then
            MenuSeperator.BuildSystemMenu(oMenuManager)
        End If
        For ii = Me.LBound To Me.UBound
            Item(ii).BuildSystemMenu(oMenuManager)
        Next ii
    End Sub

    ''' <summary>
    ''' Disposes every built item of this group and releases its Click handler; after this the items
    ''' keep only their field state until they are built again.
    ''' </summary>
    Public Sub SafeRemoveHanders()
        Dim ii As Integer
        For ii = Me.LBound To Me.UBound
            Me.Item(ii).SafeRemoveHander()
        Next ii
    End Sub
    Public Sub EnableAll(ByVal bEnabled As Boolean)
        Dim ii As Integer
        For ii = Me.LBound To Me.UBound
            Me.Item(ii).Enabled = bEnabled
        Next
    End Sub
End Class

''' <summary>
''' 菜单管理器
''' </summary>
Public Class MenuManager
    ''' <summary>
    ''' Groups are stored under their GroupName, and their insertion order is the order in which
    ''' they appear on the popup.
    ''' </summary>
    Private m_ObjList As New Collection

    ''' <summary>
    ''' Created on first access through PopupMenusStrip and shared by every build for this manager.
    ''' </summary>
    Private m_PopupMenusStrip As ContextMenuStrip
    ''' <summary>
    ''' While False, GetPopupMenusStrip returns Nothing for every shape.
    ''' </summary>
    Private m_AllowUserToPopupMenus As Boolean = True
    Private m_EditMenus As MenuGroup
    Private m_PropertyMenus As MenuGroup
    Private m_MethodMenus As MenuGroup
    Private m_VariableMenus As MenuGroup
    Private m_SaveMenus As MenuGroup
    Protected m_Root As IRoot

    ''' <summary>
    ''' The default menus need Root.Language for their texts, which is why a missing root is
    ''' rejected before CreateDefaultMenus runs.
    ''' </summary>
    Public Sub New(ByVal oRoot As IRoot)
        MyBase.New()
        If oRoot Is Nothing Then
            Throw New Exception("oRoot is nothing")
        Else
            m_Root = oRoot
            CreateDefaultMenus()
        End If
    End Sub
    Public ReadOnly Property VariableMenus() As MenuGroup
        Get
            If m_VariableMenus Is Nothing Then
                m_VariableMenus = Me.Add("VariableMenus", "VariableMenus")
            End If
            Return Me.m_VariableMenus
        End Get
    End Property

    Public ReadOnly Property MethodMenus() As MenuGroup
        Get
            Return Me.m_MethodMenus
        End Get
    End Property

    Public ReadOnly Property Root() As IRoot
        Get
            Return Me.m_Root
        End Get
    End Property

    Public ReadOnly Property EditMenus() As MenuGroup
        Get
            Return Me.m_EditMenus
        End Get
    End Property

    Public ReadOnly Property PropertyMenus() As MenuGroup
        Get
            Return Me.m_PropertyMenus
        End Get
    End Property


    Public ReadOnly Property SaveMenus() As MenuGroup
        Get
            Return m_SaveMenus
        End Get
    End Property

    ''' <summary>
    ''' Order of the groups and of the items within each group fixes the popup layout: Edit,
    ''' Properties, Method, Variable, Save.
    ''' </summary>
    Private Sub CreateDefaultMenus()
        Dim oMyResManager As New MyResManager(CByte(Root.Language))
        With Me
            m_EditMenus = .Add("Edit", "Edit Menus")

            With m_EditMenus
                .Add("Copy", oMyResManager.GetText("copy"), "copy")
                .Add("Paste", oMyResManager.GetText("Paste"), "paste")
                .Add("PasteImage", oMyResManager.GetText("PasteImage"), "paste")

                .Add("Cut", oMyResManager.GetText("Cut"), "cut")
                ' Text "-" marks a separator; its empty image key means no image is looked up.
                .Add("Sep1", "-", "")

                .Add("Delete", oMyResManager.GetText("delete"), "deleterow")
            End With

            m_PropertyMenus = .Add("PropertiesMenus", "Properties Menus")
            With m_PropertyMenus
                .Add("Properties", oMyResManager.GetText("properties"), "properties")
                .Add("PropertyDialog", "Properties", "properties")
                .Add("DesignerProperties", "页面设置")

                .Add("SendToBack", "Send To Back")
                .Add("BringToFront", "Bring To Front")
                .Add("UpdateMessageID", "更新消息编号")


            End With

            m_MethodMenus = .Add("MethodMenus", "MethodProperty")

            With m_MethodMenus
                .Add("Private", oMyResManager.GetText("Private"), "add")
                .Add("Public", oMyResManager.GetText("Public"), "add")
                .Add("Protected", oMyResManager.GetText("Protected"), "add")
                .Add("Friend", oMyResManager.GetText("Friend"), "add")
            End With
            ' Starts empty; shapes fill it per popup (see RptAttachedFile.ManagePopupMenus), and
            ' Reset clears it again.
            m_VariableMenus = .Add("VariableMenus", "VariableMenus")
            m_SaveMenus = .Add("SaveMenus", "Save Menus")
            With m_SaveMenus
                .Add("Print", "打印")
                .Add("ExportTo", "导出...")

                .Add("PrintSep", "-")

                ' Chooses the Chinese caption when Root.Language is China and the English one
                ' otherwise, instead of going through MyResManager.
                .Add("Import", CStr(IIf(Root.Language = lbDrawEngine.Enums.NetRptLanguage.China, "导入对象...", "Import...")))

                .Add("Save", oMyResManager.GetText("Save"), "Save")
                .Add("SaveAs", oMyResManager.GetText("SaveAs"), "SaveAs")
            End With
        End With
    End Sub

    ''' <summary>
    ''' Returns the new group even when a group with that name already exists and the new one was
    ''' therefore not stored.
    ''' </summary>
    Public Function Add(ByVal sGroupName As String, ByVal sGroupText As String) As MenuGroup
        Dim oMenuItem As New MenuGroup(Root, sGroupName)
        Add(oMenuItem)
        Return oMenuItem
    End Function
    Public Sub Add(ByVal oItem As MenuGroup)
        If Not m_ObjList.Contains(oItem.UniqueKey) Then

            Me.m_ObjList.Add(oItem, oItem.UniqueKey)
        End If
    End Sub

    Public Function Count() As Integer
        Return m_ObjList.Count
    End Function

    ''' <summary>
    ''' Clears the strip and its handlers before the groups are dropped, while the items that own
    ''' the handlers are still reachable.
    ''' </summary>
    Public Sub Clear()
        Me.ClearSystemMenus()
        m_ObjList.Clear()
    End Sub
    ''' <summary>
    ''' Handlers are removed and menu items disposed before the strip's item list is emptied;
    ''' separators are only removed from the list.
    ''' </summary>
    Private Sub ClearSystemMenus()
        Me.SafeRemoveHanders()
        Me.PopupMenusStrip.Items.Clear()
    End Sub
    ''' <summary>
    ''' Accepts a group name as key or a 1-based position, as with any VB Collection.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vIndex As Object) As MenuGroup
        Get
            Return CType(m_ObjList.Item(vIndex), MenuGroup)
        End Get
    End Property

    Public Function LBound() As Integer
        Return 1
    End Function
    Public Function UBound() As Integer
        Return Me.Count
    End Function
    ''' <summary>
    ''' Builds only into an empty strip, so repeated calls never duplicate items; ReBuildSystemMenu
    ''' clears the strip first to force a fresh build.
    ''' </summary>
    Friend Sub BuildSystemMenu()
        Dim ii As Integer
        If Me.PopupMenusStrip.Items.Count < 1 Then
            For ii = Me.LBound To Me.UBound
                Item(ii).BuildSystemMenu(Me)
            Next ii
        End If

    End Sub

    Public Sub SetVisible(ByVal bVisible As Boolean)
        Dim ii As Integer

        For ii = Me.LBound To Me.UBound
            Me.Item(ii).Visible = bVisible
        Next ii
    End Sub

    ''' <summary>
    ''' Lazily obtained from the root, so the first access needs m_Root set, which the constructor
    ''' guarantees.
    ''' </summary>
    Friend ReadOnly Property PopupMenusStrip() As ContextMenuStrip
        Get
            If Me.m_PopupMenusStrip Is Nothing Then
                Me.m_PopupMenusStrip = m_Root.F_CreateContextMenuStrip
            End If
            Return Me.m_PopupMenusStrip
        End Get
    End Property

    ''' <summary>
    ''' Clear must come first, because BuildSystemMenu does nothing while the strip still has items.
    ''' </summary>
    Friend Sub ReBuildSystemMenu()
        Me.ClearSystemMenus()
        Me.BuildSystemMenu()
    End Sub

    ''' <summary>
    ''' Maps an image key to an embedded icon and returns a new Bitmap from it, or Nothing for an
    ''' unknown key or if loading the resource throws.
    ''' </summary>
    Public Function GetMenuImage(ByVal sImageKey As String) As System.Drawing.Image
        Dim g As System.Drawing.Icon = Nothing
        Try
            ' Lower-casing makes keys case-insensitive, so "Paste" and "paste" both give the paste
            ' icon; "add" and "insertrow" share one icon.
            Select Case LCase(sImageKey)
                Case "clear"
                    g = My.Resources.ResIcons.clear
                Case "cut"
                    g = My.Resources.ResIcons.cut
                Case "copy"
                    g = My.Resources.ResIcons.copy

                Case "add", "insertrow"
                    g = My.Resources.ResIcons.InsertRow
                Case "insertcol"
                    g = My.Resources.ResIcons.InsertCol

                Case "deleterow"
                    g = My.Resources.ResIcons.DeleteRow
                Case "deletecol"
                    g = My.Resources.ResIcons.DeleteCol

                Case "paste"
                    g = My.Resources.ResIcons.paste
                Case "properties"
                    g = My.Resources.ResIcons.properties
                Case "addnew"
                    g = My.Resources.ResIcons.AddNew


                Case "class"
                    g = My.Resources.ResIcons.ClassIcon
                Case "table"
                    g = My.Resources.ResIcons.TableIcon

                Case Else
                    g = Nothing

            End Select
        Catch ex As Exception

        End Try
        ' The bitmap is created on each call, so each menu item gets its own copy.
        If g Is Nothing = False Then
            Return g.ToBitmap
        End If
        Return Nothing
    End Function

    Private Sub ShowAll(ByVal bVisible As Boolean)
        Dim ii As Integer

        For ii = Me.LBound To Me.UBound
            Me.Item(ii).Visible = bVisible
        Next ii
    End Sub

    Private Sub SafeRemoveHanders()
        Dim ii As Integer

        For ii = Me.LBound To Me.UBound
            Me.Item(ii).SafeRemoveHanders()
        Next ii
    End Sub
    ''' <summary>
    ''' Remembers the shape the strip was last built for; it is also passed to MenuArgs when an item
    ''' is clicked.
    ''' </summary>
    Private m_OldControl As RptShapeBase
    Public ReadOnly Property CurrentShape() As RptShapeBase
        Get
            Return m_OldControl
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing when popups are disabled or no shape is given; otherwise it sets item state
    ''' for the shape and returns the shared strip.
    ''' </summary>
    Public Function GetPopupMenusStrip(ByVal oActiveContainer As RptContainerBase, Optional ByVal vShape As RptShapeBase = Nothing) As ContextMenuStrip
        If Me.m_AllowUserToPopupMenus = False OrElse vShape Is Nothing Then


            Return Nothing
        End If


        With Me.PropertyMenus
            ' A Page shape cannot change z-order, so both ordering items are hidden for it.
            If vShape.Type1 = NetRptShapeTypeA.Page Then
                .Item("SendToBack").Visible = False
                .Item("BringToFront").Visible = False

            Else
                .Item("SendToBack").Visible = True
                .Item("BringToFront").Visible = True

            End If

        End With

        ' For a Page only pasting is allowed. PasteImage is set only in the Page branch, so for
        ' other shapes it keeps whatever Enabled value it had before.
        With Me.EditMenus
            If vShape.Type1 = NetRptShapeTypeA.Page Then
                .Item("Copy").Enabled = False
                .Item("Paste").Enabled = True
                .Item("PasteImage").Enabled = True
                .Item("Cut").Enabled = False
                .Item("Delete").Enabled = False
            Else
                .Item("Copy").Enabled = True
                .Item("Paste").Enabled = True
                .Item("Cut").Enabled = True
                .Item("Delete").Enabled = True
            End If
        End With
        ' For the same shape as last time the strip is reused; the Enabled and Visible setters
        ' above have already updated its existing items.
        If Me.m_OldControl Is vShape Then
            Return PopupMenusStrip
        Else
            ' Rebuild before recording the shape; the build copies the state just set into new
            ' menu items.
            Me.ReBuildSystemMenu()
            m_OldControl = vShape
            Return PopupMenusStrip
        End If


    End Function


    ''' <summary>
    ''' Hides only the group flags, which BuildSystemMenu checks at the next rebuild; the variable
    ''' group is unhooked and emptied so a shape can fill it again.
    ''' </summary>
    Public Sub Reset()
        Dim ii As Integer
        For ii = Me.LBound To Me.UBound
            Me.Item(ii).Visible = False
        Next
        Me.VariableMenus.SafeRemoveHanders()
        Me.VariableMenus.Clear()
    End Sub
End Class

''' <summary>
''' 菜单项
''' </summary>
Public Class MyMenuItem
    Private m_Root As IRoot
    Private m_MenuGroup As MenuGroup
    Private m_Name As String = ""
    Private m_Text As String = ""
    Private m_ImageKey As String = ""
    Private m_Enabled As Boolean = True
    Private m_Visible As Boolean = True
    ''' <summary>
    ''' True only while m_SysMenuItem has the Click handler attached; it keeps SafeRemoveHander from
    ''' removing a handler that was never added.
    ''' </summary>
    Private m_AddHandered As Boolean = False
    ''' <summary>
    ''' Built by BuildSystemMenu and disposed by SafeRemoveHander; it stays Nothing for separator
    ''' items.
    ''' </summary>
    Private m_SysMenuItem As ToolStripMenuItem = Nothing
    Private m_DropDownItemsGroup As MenuGroup
    ''' <summary>
    ''' Attaches the built items of a sub group as drop-down entries of this item's built menu item.
    ''' </summary>
    Public Property DropDownItemsGroup() As MenuGroup
        Get
            Return m_DropDownItemsGroup
        End Get
        Set(ByVal value As MenuGroup)
            m_DropDownItemsGroup = value
            ' Nothing is attached until this item has been built, and nothing is attached when the
            ' group is cleared.
            If m_SysMenuItem Is Nothing OrElse value Is Nothing = True Then
                Exit Property
            End If
            ' An existing drop-down list is left as is, so assigning again never adds duplicates.
            If m_SysMenuItem.DropDownItems.Count > 0 Then
                Exit Property
            End If
            Dim ii As Integer
            Dim iCount As Integer = 0
            ' The first pass counts the built items so the array can be sized exactly. Items
            ' without a built menu item, such as separators, are skipped; for example, three items
            ' with two built give an array of two.
            For ii = m_DropDownItemsGroup.LBound To m_DropDownItemsGroup.UBound
                If (Not (m_DropDownItemsGroup.Item(ii).SysMenuItem Is Nothing)) Then

                    iCount += 1
                End If
            Next ii
            If iCount > 0 Then
                Dim aItems(iCount - 1) As ToolStripItem
                iCount = 0
                For ii = m_DropDownItemsGroup.LBound To m_DropDownItemsGroup.UBound
                    If (Not (m_DropDownItemsGroup.Item(ii).SysMenuItem Is Nothing)) Then
                        aItems(iCount) = m_DropDownItemsGroup.Item(ii).SysMenuItem

                        iCount += 1
                    End If
                Next ii
                Me.m_SysMenuItem.DropDownItems.AddRange(aItems)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting True also forces the built item visible even when Visible is False; setting False
    ''' leaves its visibility alone.
    ''' </summary>
    Public Property Enabled() As Boolean
        Get
            Return m_Enabled
        End Get
        Set(ByVal value As Boolean)
            m_Enabled = value
            If Not m_SysMenuItem Is Nothing Then
                m_SysMenuItem.Enabled = m_Enabled

                If m_Enabled Then


                    m_SysMenuItem.Visible = True

                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Updates the built item at once when it exists; otherwise BuildSystemMenu applies the value
    ''' later.
    ''' </summary>
    Public Property Visible() As Boolean
        Get
            Return m_Visible
        End Get
        Set(ByVal value As Boolean)
            m_Visible = value
            If Me.m_SysMenuItem IsNot Nothing Then
                m_SysMenuItem.Visible = m_Visible
            End If
        End Set
    End Property

    Public ReadOnly Property Root() As IRoot
        Get
            Return m_Root
        End Get
    End Property

    Public Sub New(ByVal oRoot As IRoot, ByVal oMenuGroup As MenuGroup, ByVal sName As String, ByVal sText As String, Optional ByVal sImageKey As String = "")
        MyBase.New()
        m_Root = oRoot
        m_Name = sName
        m_Text = sText
        m_MenuGroup = oMenuGroup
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

    ''' <summary>
    ''' For example, item "Copy" in group "Edit" gives "Edit_Copy"; this is both the Collection key
    ''' and the built item's Name.
    ''' </summary>
    Public Function UniqueKey() As String
        Return m_MenuGroup.UniqueKey & "_" & Me.Name
    End Function


    ''' <summary>
    ''' Text "-" produces a ToolStripSeparator that is neither stored nor wired to Click, so it
    ''' cannot be clicked or removed by SafeRemoveHander.
    ''' </summary>
    Friend Sub BuildSystemMenu(ByVal oMenuManager As MenuManager)
        If Me.Text = "-" Then
            Dim oSysMenuItem As New ToolStripSeparator
            oSysMenuItem.Name = Me.Name
            oSysMenuItem.Size = New System.Drawing.Size(95, 6)

            ' Sub group entries are kept off the top level; separators in a sub group are built
            ' but never attached anywhere.
            If MenuGroup.IsSubMenuGroup = False Then
                oMenuManager.PopupMenusStrip.Items.Add(oSysMenuItem)
            End If
            oSysMenuItem.Visible = Me.Visible
            Exit Sub
        End If


        ' A new item is made on every call and the previous one is not released here, so callers
        ' run SafeRemoveHander first, as ReBuildSystemMenu does through ClearSystemMenus.
        m_SysMenuItem = New ToolStripMenuItem()
        m_SysMenuItem.Name = UniqueKey()
        m_SysMenuItem.Size = New System.Drawing.Size(102, 22)
        m_SysMenuItem.Text = Me.Text
        If Len(m_ImageKey) > 0 Then
            m_SysMenuItem.Image = oMenuManager.GetMenuImage(m_ImageKey)
        End If
        ' Sub group items stay detached here and are collected later by DropDownItemsGroup.
        If MenuGroup.IsSubMenuGroup = False Then
            oMenuManager.PopupMenusStrip.Items.Add(m_SysMenuItem)
        End If
        AddHandler m_SysMenuItem.Click, AddressOf OnMenuItemClick
        m_AddHandered = True
        m_SysMenuItem.Enabled = Me.Enabled
        m_SysMenuItem.Visible = Me.Visible
    End Sub
    Public Property ImageKey() As String
        Get
            Return m_ImageKey
        End Get
        Set(ByVal value As String)
            m_ImageKey = value
        End Set
    End Property

    Friend ReadOnly Property SysMenuItem() As ToolStripMenuItem
        Get
            Return m_SysMenuItem
        End Get
    End Property

    ''' <summary>
    ''' Packs this item and the manager's CurrentShape into MenuArgs and hands both to the root,
    ''' which decides what the click does.
    ''' </summary>
    Protected Sub OnMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oArgs As New MenuArgs(Me, Me.Root.MenuManager.CurrentShape)

        Me.Root.OnClickContextMenuItem(Me, oArgs)
    End Sub

    ''' <summary>
    ''' Resetting the flag first means a second call does nothing; afterwards Enabled and Visible
    ''' only update fields until the next build.
    ''' </summary>
    Public Sub SafeRemoveHander()
        If m_AddHandered Then
            m_AddHandered = False
            If Not m_SysMenuItem Is Nothing Then
                RemoveHandler m_SysMenuItem.Click, AddressOf OnMenuItemClick
                m_SysMenuItem.Dispose()
                m_SysMenuItem = Nothing
            End If
        End If
    End Sub
End Class
End Namespace
