Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon
Imports VIPCardLibrary

''' <summary>员工类型: the list of HumanResources.CWKTypeTbl (menu wmWKType).</summary>
Public Class frmWKTypeList
    Inherits frmTableList

    Public Const C_FuncKey As String = "wmWKType"

    Public Sub New()
        MyBase.New(C_FuncKey, "员工类型")
    End Sub

    Protected Overrides Function CreateTable() As TTableBase
        Return New HumanResources.CWKTypeTbl(g_App)
    End Function

    Protected Overrides Function CreateEditForm(ByVal e As lbeEditStatus, ByVal oRow As ExportedRow) As Form
        Return New frmTableEdit(m_Tbl, e, oRow, "ShopID", "PosiName") With {.Text = "员工类型"}
    End Function
End Class
