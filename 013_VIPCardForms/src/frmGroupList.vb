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
        Return New HumanResources.CUGroupTbl(g_App)
    End Function

    Protected Overrides Function CreateEditForm(ByVal e As lbeEditStatus, ByVal oRow As ExportedRow) As Form
        Return New frmGroup(CType(m_Tbl, HumanResources.CUGroupTbl), e, oRow)
    End Function
End Class
