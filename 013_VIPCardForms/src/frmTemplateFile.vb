Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon
Imports VIPCardLibrary

''' <summary>模板文件: adds or changes one row of Sys.CTemplateFileTbl.</summary>
Public Class frmTemplateFile
    Inherits frmTableEdit

    Public Sub New(ByVal oTbl As Sys.CTemplateFileTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As ExportedRow = Nothing)
        MyBase.New(oTbl, e, oGridRow, "FuncID", "FileTitle")
        Text = "模板文件"
        FileFieldName = "TemplateFile"
    End Sub
End Class
