Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon
Imports VIPCardLibrary

''' <summary>权限管理: the list of HumanResources.CUGroupTbl (menu urUserGroupList).</summary>
Public Class frmGroupList
    Inherits frmTableList

    Public Const C_FuncKey As String = "urUserGroupList"

    Public Sub New()
        MyBase.New(C_FuncKey, "权限管理")
    End Sub

    Protected Overrides Function CreateTable() As TTableBase
        Return New HumanResources.CUGroupTbl(g_App, True)
    End Function

    Protected Overrides Function CreateEditForm(ByVal e As lbeEditStatus, ByVal oRow As ExportedRow) As Form
        Return New frmGroup(CType(m_Tbl, HumanResources.CUGroupTbl), e, oRow)
    End Function

    ''' <summary>导航: every page of the group's key list by name ("1,2" → "会员,商品"); frmTableList's handler, which runs first, names the first key only.</summary>
    Private Sub grd_NavigateIDList(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs) Handles grd.CellFormatting
        If e.Cell.Column.Name <> "NavigateIDList" OrElse m_Tbl Is Nothing Then Return
        Dim l As New List(Of String)
        For Each s As String In Split(e.Cell.Value & "", ",")
            If Trim(s) <> "" Then l.Add(m_Tbl.Fields("NavigateIDList").ComboBoxFillItems.GetValue(CInt(Val(s))))
        Next
        e.Value = String.Join(",", l.ToArray())
    End Sub

    ''' <summary>权限设置: the rights of the chosen group.</summary>
    Private Sub CtlToolBar1_ExecuteRights(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs) Handles CtlToolBar1.ExecuteFunc
        If e.Func.KeyValue <> "ugGroupRights" OrElse Not grd.CurrentCell.IsValid Then Return
        Dim oGroup As HumanResources.CUGroupTbl.CUGroupRecord = CType(m_Tbl.NewRecord(lbeRecordState.rsModified), HumanResources.CUGroupTbl.CUGroupRecord)
        oGroup.GetValuesFromGridRow(grd.CurrentCell.Row, False)
        oGroup.GetDetail()
        Dim frm As New frmGroupRights(oGroup)
        frm.ShowDialog(Me)
    End Sub
End Class
