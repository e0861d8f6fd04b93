Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon
Imports VIPCardLibrary

''' <summary>员工列表: the list of HumanResources.CWorkerTbl (menu wmWorkerList).</summary>
Public Class frmWorkerList
    Inherits frmTableList

    Public Const C_FuncKey As String = "wmWorkerList"

    Public Sub New()
        MyBase.New(C_FuncKey, "员工列表")
    End Sub

    Protected Overrides Function CreateTable() As TTableBase
        Return New HumanResources.CWorkerTbl(g_App, False, g_App.CurrentUser, False)
    End Function

    Protected Overrides Function CreateEditForm(ByVal e As lbeEditStatus, ByVal oRow As ExportedRow) As Form
        Return New frmWorker(CType(m_Tbl, HumanResources.CWorkerTbl), e, oRow)
    End Function
End Class
