Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon
Imports VIPCardLibrary

''' <summary>用户列表: the list of HumanResources.CUserTbl (menu urUserList).</summary>
Public Class frmUserList
    Inherits frmTableList

    Public Const C_FuncKey As String = "urUserList"

    Public Sub New()
        MyBase.New(C_FuncKey, "用户列表")
    End Sub

    Protected Overrides Function CreateTable() As TTableBase
        Return New HumanResources.CUserTbl(g_App, True)
    End Function

    Protected Overrides Function CreateEditForm(ByVal e As lbeEditStatus, ByVal oRow As ExportedRow) As Form
        Return New frmUser(CType(m_Tbl, HumanResources.CUserTbl), e, oRow)
    End Function
End Class
