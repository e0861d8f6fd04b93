' Declares the hooks such a form exposes: load and close handlers, paired adding and removing of
' event handlers, and menu creation with click dispatch.
Imports lbDataAccessHelper.lbnMenu

''' <summary>
''' 此接口为 主动编辑自己的窗体
''' </summary>
''' <remarks></remarks>
Public Interface IEditableForm
    Sub OnMyFormLoad()
    Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
    Sub OnSafeAddHandlers()
    Sub OnSafeRemoveHandlers()

    Sub OnCreateMenus()
    Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As CMenuItemArgs)
End Interface
