Imports lbDataAccessHelper.lbnUserRight
Imports VIPCardLibrary.Enums

''' <summary>Options of CMainMenuCreator.AddMenus.</summary>
Public Class CMainMenuCreatorArgs
    Public ReadOnly CreateOption As lbeMainMenuCreateOption
    Public Sub New(ByVal eOption As lbeMainMenuCreateOption)
        CreateOption = eOption
    End Sub
End Class

''' <summary>
''' Builds the main window's menu bar from the function list: top menus and their menu items
''' (the user's rights decide which), each raising ExecuteFunc when clicked.
''' </summary>
Public Class CMainMenuCreator
    Public Event ExecuteFunc(ByVal sender As Object, ByVal e As CFuncExecArgs)

    Private m_App As TVIPCardApplicationLib
    Private m_MenuStrip As MenuStrip
    Private m_ImageList As ImageList
    Private m_Funcs As CFuncCollection

    Public Sub New(ByVal oApp As TVIPCardApplicationLib, ByVal oMenuStrip As MenuStrip, ByVal oImageList As ImageList)
        m_App = oApp
        m_MenuStrip = oMenuStrip
        m_ImageList = oImageList
    End Sub

    ''' <summary>Adds the top menus (functions of ParentID 0) and their items to the menu bar.</summary>
    Public Sub AddMenus(ByVal oFuncs As CFuncCollection, ByVal oArgs As CMainMenuCreatorArgs)
        m_Funcs = oFuncs
        For Each oTop As CFunc In oFuncs.GetSubFuncs(New CGetSubFuncsArgs(0, True, CFuncTypeList.TopMenuItem)).ToSortedArray()
            Dim oTopItem As ToolStripMenuItem = NewItem(oTop)
            AddItems(oFuncs, oTop, oTopItem, oArgs)
            If oTopItem.DropDownItems.Count > 0 Then m_MenuStrip.Items.Add(oTopItem)
        Next
    End Sub

    Private Sub AddItems(ByVal oFuncs As CFuncCollection, ByVal oParent As CFunc, ByVal oParentItem As ToolStripMenuItem, ByVal oArgs As CMainMenuCreatorArgs)
        Dim oSubArgs As New CGetSubFuncsArgs(oParent.FuncID, True, CFuncTypeList.NormalMenuItem, CFuncTypeList.Seperator)
        If oArgs Is Nothing OrElse oArgs.CreateOption <> lbeMainMenuCreateOption.ExcludeShortCut Then oSubArgs.SetExpandFuncTypes(CFuncTypeList.ShortCutMenuItem)
        For Each oFunc As CFunc In oFuncs.GetSubFuncs(oSubArgs).ToSortedArray()
            If oFunc.FuncType = CFuncTypeList.Seperator Then
                oParentItem.DropDownItems.Add(New ToolStripSeparator)
            Else
                Dim oItem As ToolStripMenuItem = NewItem(oFunc)
                AddItems(oFuncs, oFunc, oItem, oArgs)
                oParentItem.DropDownItems.Add(oItem)
            End If
        Next
    End Sub

    Private Function NewItem(ByVal oFunc As CFunc) As ToolStripMenuItem
        Dim oItem As New ToolStripMenuItem(oFunc.Text)
        oItem.Name = oFunc.KeyValue
        oItem.Tag = oFunc
        If m_ImageList IsNot Nothing AndAlso oFunc.MiddleIcon <> "" AndAlso m_ImageList.Images.ContainsKey(oFunc.MiddleIcon) Then
            oItem.Image = m_ImageList.Images(oFunc.MiddleIcon)
        End If
        AddHandler oItem.Click, AddressOf OnItemClick
        Return oItem
    End Function

    Private Sub OnItemClick(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent ExecuteFunc(sender, New CFuncExecArgs(CType(CType(sender, ToolStripItem).Tag, CFunc), lbeExecMethod.ByMenuClick))
    End Sub

    ''' <summary>The functions the help tree shows: the menus and menu items of the menu bar.</summary>
    Public ReadOnly Property GetHelpTreeFuncs() As CFuncCollection
        Get
            Dim c As New CFuncCollection(m_App.UR)
            If m_Funcs Is Nothing Then Return c
            For Each oFunc As CFunc In m_Funcs.ToSortedArray()
                If oFunc.FuncType = CFuncTypeList.TopMenuItem OrElse oFunc.FuncType = CFuncTypeList.NormalMenuItem Then c.Add(oFunc)
            Next
            Return c
        End Get
    End Property
End Class
