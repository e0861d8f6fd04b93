' Combines INetGridEnquiry's grid operations with the load, close, menu and handler-attachment
' hooks that IEditableForm also declares, here for enquiry forms.
Imports lbDataAccessHelper.lbnMenu

''' <summary>
''' 此接口为 主动编辑自己的查询窗体
''' </summary>
''' <remarks></remarks>
Public Interface IEnquiryForm
    Inherits INetGridEnquiry
    Sub OnMyFormLoad()
    Sub OnMyFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
    Sub OnCreateMenus()
    Sub OnMenuManager_MenuItemClick(ByVal sender As Object, ByVal e As CMenuItemArgs)

    Sub OnSafeAddHandlers()
    Sub OnSafeRemoveHandlers()

End Interface
