Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon
Imports VIPCardLibrary

''' <summary>会员文件: adds or changes one row of Sales.CMemberFileTbl.</summary>
Public Class frmMemberFile
    Inherits frmTableEdit

    Public Sub New(ByVal oTbl As Sales.CMemberFileTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As ExportedRow = Nothing)
        MyBase.New(oTbl, e, oGridRow, "FileTitle")
        Text = "会员文件"
        FileFieldName = "FileBody"
    End Sub
End Class
