Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon
Imports VIPCardLibrary

''' <summary>职员: adds or changes one row of HumanResources.CWorkerTbl.</summary>
Public Class frmWorker
    Inherits frmTableEdit

    Public Sub New(ByVal oTbl As HumanResources.CWorkerTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As ExportedRow = Nothing)
        MyBase.New(oTbl, e, oGridRow, "ShopID", "WorkerNo", "WorkerName", "PosiID", "Sex", "MobilePhoneNo", "IsSalesWorker", "CanBePointed")
        Text = "职员"
    End Sub
End Class
