Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace VIPServer.Registry
    ''' <summary>The trades on the registry server (Svr_Profession); TemplateRegisterID: the registration whose rows are the trade's templates.</summary>
    Public Class CProfessionTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Svr_Profession", "行业")
            AddField("ProfessionID", "行业", MyDataCategory.Integer, True)
            AddField("ProfessionName", "行业名称", MyDataCategory.General)
            AddField("TemplateRegisterID", "模板注册号", MyDataCategory.Integer)
            AddField("State", "状态", MyDataCategory.Integer)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        ''' <summary>The trades in use (State enabled): ProfessionID → name.</summary>
        Public Function ActivedProfessionIDFillItems() As TIntKeyValueList
            Dim l As New TIntKeyValueList
            Dim t As DataTable = DB.GetDataTable("select ProfessionID, ProfessionName from " & TableName & " where DeleteFlag=0 and State=0 order by ProfessionID")
            If t IsNot Nothing Then
                For Each r As DataRow In t.Rows
                    l.Add(CInt(r("ProfessionID")), CStr(r("ProfessionName")))
                Next
            End If
            Return l
        End Function
    End Class
End Namespace
