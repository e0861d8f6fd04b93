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

    ''' <summary>A new template is common to all tenants (RegisterID 0), of this trade and program version.</summary>
    Protected Overrides Sub OnNewRecord(ByVal oRecord As TRecordBase)
        oRecord.FieldValue("RegisterID") = 0
        oRecord.FieldValue("ProfessionID") = g_App.RegistryInfo.ProfessionID
        oRecord.FieldValue("VersionID") = g_App.VersionInfo.VersionNumber
    End Sub
End Class
