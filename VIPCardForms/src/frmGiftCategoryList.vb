Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon
Imports VIPCardLibrary

''' <summary>礼品类别: the list of Products.CGiftCategoryTbl (menu GiftCategoryList).</summary>
Public Class frmGiftCategoryList
    Inherits frmTableList

    Public Const C_FuncKey As String = "GiftCategoryList"

    Public Sub New()
        MyBase.New(C_FuncKey, "礼品类别")
    End Sub

    Protected Overrides Function CreateTable() As TTableBase
        Return New Products.CGiftCategoryTbl(g_App)
    End Function

    Protected Overrides Function CreateEditForm(ByVal e As lbeEditStatus, ByVal oRow As ExportedRow) As Form
        Return New frmGiftCategory(CType(m_Tbl, Products.CGiftCategoryTbl), e, oRow)
    End Function
End Class
