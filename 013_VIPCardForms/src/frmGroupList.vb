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
