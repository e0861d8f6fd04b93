' Extends IEditableForm for forms with a grid. OnLoadGrid fills it, the OnAC_ handlers react after
' a data action, a committed transaction or a record fetch, and the OnGrd_ handlers cover row
' entry, double-click and cell formatting. OnAC_GetBackRecordEvent takes its argument ByRef, so an
' implementer can replace the object its caller sees.
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' 此接口为 主动编辑自己的窗体
''' </summary>
''' <remarks></remarks>
Public Interface IEditableFormHasGrd
    Inherits IEditableForm
    Sub OnLoadGrid()

    Sub OnAC_AfterAction(ByVal sender As Object, ByVal e As DataAction.CDataActionParams)
    Sub OnAC_AfterCommitTransaction(ByVal sender As Object, ByVal e As DataAction.DataActionAfterUpdateArgs)
    Sub OnAC_GetBackRecordEvent(ByVal sender As Object, ByRef e As DataAction.DataActionGetBackRecordArgs)
    Sub OnGrd_AfterRowEnter(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.RowAfterArgs)
    Sub OnGrd_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Sub OnGrd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs)

End Interface
