Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon
Imports VIPCardLibrary

''' <summary>计量单位: adds or changes one row of Products.CUnitTbl.</summary>
Public Class frmUnit
    Inherits frmTableEdit

    Public Sub New(ByVal oTbl As Products.CUnitTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As ExportedRow = Nothing)
        MyBase.New(oTbl, e, oGridRow, "UnitName", "UnitNote")
        Text = "计量单位"
    End Sub
End Class
