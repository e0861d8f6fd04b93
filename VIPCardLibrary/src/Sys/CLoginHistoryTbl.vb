Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Sys
    ''' <summary>Logons of the users (Sys_LoginHistory): who, in which shop, on which computer, when in and out.</summary>
    Public Class CLoginHistoryTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_LoginHistory", "登录历史")
            AddField("LoginID", "编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("UserID", "用户", MyDataCategory.Integer)
            AddField("ShopID", "店铺", MyDataCategory.Integer)
            AddField("ComputerName", "计算机", MyDataCategory.General)
            AddField("LoginDate", "登录时间", MyDataCategory.DateTime)
            AddField("LogoutDate", "退出时间", MyDataCategory.DateTime)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
        End Sub

        ''' <summary>Writes the current user's logon (shop, computer, time); the row, for the logout time later.</summary>
        Public Function AddLogin() As TRecordBase
            Dim oRec As TRecordBase = NewRecord()
            oRec.FieldValue("LoginID") = New CIDGeneratorTbl(App).GetNewID(TableName, "LoginID")
            oRec.FieldValue("RegisterID") = VIPApp.RegisterID
            oRec.FieldValue("UserID") = VIPApp.CurrentUser.UserID
            oRec.FieldValue("ShopID") = VIPApp.OpShopID
            oRec.FieldValue("ComputerName") = GetHostHame()
            oRec.FieldValue("LoginDate") = Now
            oRec.FieldValue("Modify_Date") = Now
            If oRec.Submit() Then Return oRec
            Return Nothing
        End Function

        ''' <summary>The rows of the logons in the range (LoginDate) go.</summary>
        Protected Overrides Function OnGetDateRangeFieldName() As String
            Return "LoginDate"
        End Function
    End Class

    ''' <summary>The tenant's logons, newest first, with user and shop names.</summary>
    Public Class CLoginTbl
        Inherits CLoginHistoryTbl

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp)
            UserFilterWhere = "RegisterID=" & VIPApp.RegisterID
            Fields("UserID").ComboBoxFillItems = VIPApp.AllUserComboBoxFillItems
            Fields("ShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
        End Sub

        Protected Overrides Function OnGetOrderBySegment(ByVal oFields As TFieldList, ByVal sTableAlias As String) As String
            Return If(sTableAlias = "", "", sTableAlias & ".") & "LoginDate desc"
        End Function
    End Class

    ''' <summary>
    ''' The column setup of a grid (Sys_GridControl) per grid and grid access rule: which fields a
    ''' user with that rule sees.
    ''' </summary>
    Public Class CGrid_ControlTable
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase, ByVal sGridID As String, ByVal nGridAccessRuleID As Short)
            MyBase.New(oApp, "Sys_GridControl", "表格列设置")
            AddField("GridID", "表格", MyDataCategory.General, True)
            AddField("GridAccessRuleID", "表格规则", MyDataCategory.Integer, True)
            AddField("FieldName", "字段", MyDataCategory.General, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer)
            AddField("ShowInGrid", "显示", MyDataCategory.Flag)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
            UserFilterWhere = "RegisterID=" & VIPApp.RegisterID & " and GridID=" & DB.AddC(sGridID) & " and GridAccessRuleID=" & nGridAccessRuleID
        End Sub

        ''' <summary>Shows and hides the enquiry's columns as the loaded rows say; fields without a row stay as they are.</summary>
        Public Sub ApplyToEnquiry(ByVal oEnquiry As TTableBase)
            For i As Integer = 0 To Rows.UBound
                Dim f As TField = Nothing
                If oEnquiry.Fields.TryGetValue(CStr(Rows(i).FieldValue("FieldName")), f) Then f.ShowInGrid = Val(Rows(i).FieldValue("ShowInGrid")) <> 0
            Next
        End Sub
    End Class

    ''' <summary>Help notes of a form's controls (Sys_FormHelpNote), shown as their tool tips.</summary>
    Public Class CIniTable
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase, ByVal sFormName As String)
            MyBase.New(oApp, "Sys_FormHelpNote", "窗口帮助")
            AddField("FormName", "窗口", MyDataCategory.General, True)
            AddField("CtlName", "控件", MyDataCategory.General, True)
            AddField("HelpNote", "帮助", MyDataCategory.General)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
            UserFilterWhere = "FormName=" & DB.AddC(sFormName)
        End Sub

        ''' <summary>Reads the form's notes and sets them as tool tips of its controls.</summary>
        Public Sub ApplyToForm(ByVal oForm As Form)
            If Not LoadFromTable() OrElse Rows.Count = 0 Then Return
            Dim oTip As New ToolTip()
            For i As Integer = 0 To Rows.UBound
                Dim a() As Control = oForm.Controls.Find(CStr(Rows(i).FieldValue("CtlName")), True)
                If a.Length > 0 Then oTip.SetToolTip(a(0), CStr(If(IsDBNull(Rows(i).FieldValue("HelpNote")), "", Rows(i).FieldValue("HelpNote"))))
            Next
        End Sub
    End Class

    ''' <summary>The company (the tenant's Sys_LtdInfo row; CompanyID is its RegisterID).</summary>
    Public Class CCompanyInfoTable
        Inherits CLtdInfoTbl

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CCompanyInfoRecord(Me)
        End Function

        Public Class CCompanyInfoRecord
            Inherits CLtdInfoRecord
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub
            Public Property CompanyID() As Integer
                Get
                    Return IntValue("RegisterID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("RegisterID") = value
                End Set
            End Property
        End Class
    End Class
End Namespace
