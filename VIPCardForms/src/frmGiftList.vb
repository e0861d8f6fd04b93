Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon
Imports VIPCardLibrary

''' <summary>礼品列表: the list of Products.CGiftTbl (menu GiftList).</summary>
Public Class frmGiftList
    Inherits frmTableList

    Public Const C_FuncKey As String = "GiftList"

    Public Sub New()
        MyBase.New(C_FuncKey, "礼品列表")
    End Sub

    Protected Overrides Function CreateTable() As TTableBase
        Return New Products.CGiftTbl(g_App, True)
    End Function

    Protected Overrides Function CreateEditForm(ByVal e As lbeEditStatus, ByVal oRow As ExportedRow) As Form
        Return New frmGift(CType(m_Tbl, Products.CGiftTbl), e, oRow)
    End Function
End Class
