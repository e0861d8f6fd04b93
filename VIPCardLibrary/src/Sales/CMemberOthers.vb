Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums

Namespace Sales
    ''' <summary>Members whose birthday falls within the next days (GenUserFilterWhere), with their balances.</summary>
    Public Class CMemberBirthdayTbl
        Inherits CMemberMainEnquiry

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(New CMemberTbl(oApp, True, False))
        End Sub

        ''' <summary>The members born on one of the days dFrom … dFrom + nDays (month and day; nDays 0: that day).</summary>
        Public Function GenUserFilterWhere(ByVal dFrom As Date, ByVal nDays As Integer) As String
            Dim l As New List(Of String)
            For i As Integer = 0 To Math.Max(0, Math.Min(nDays, 366))
                Dim d As Date = dFrom.Date.AddDays(i)
                Dim s As String = "(extract(month from a.Birthday)=" & d.Month & " and extract(day from a.Birthday)=" & d.Day & ")"
                If Not l.Contains(s) Then l.Add(s)
            Next
            Return "a.Birthday is not null and (" & String.Join(" or ", l) & ")"
        End Function
    End Class

    ''' <summary>Phone calls received from members (Sales_MemberCallInHistory).</summary>
    Public Class CMemberCallInHistoryTbl
        Inherits TSalesTable

        Private ReadOnly m_MemberRecord As CMemberTbl.CMemberRecord

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oMemberRecord As CMemberTbl.CMemberRecord, ByVal bLoadFillItems As Boolean)
            MyBase.New(oApp, "Sales_MemberCallInHistory", "来电记录")
            m_MemberRecord = oMemberRecord
            AddField("CallInID", "编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer)
            AddField("MemberID", "会员", MyDataCategory.Integer).ShowInGrid = False
            AddField("CallInPhoneNo", "来电号码", MyDataCategory.General)
            AddField("CallInDateTime", "来电时间", MyDataCategory.DateTime)
            AddField("UserReceived", "已接听", MyDataCategory.Integer)
            AddField("ShopPhoneNo", "店铺电话", MyDataCategory.General)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            With Fields("UserReceived").ComboBoxFillItems
                .Add(lbeYesNo.Yes, "是")
                .Add(lbeYesNo.No, "否")
            End With
            If bLoadFillItems Then Fields("ShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
            If oMemberRecord IsNot Nothing Then UserFilterWhere = "a.MemberID=" & CStr(oMemberRecord.MemberID)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Dim oRec As New CMemberCallInHistoryRecord(Me)
            If m_MemberRecord IsNot Nothing Then oRec.MemberID = m_MemberRecord.MemberID
            Return oRec
        End Function
        Protected Overrides Function OnGetOrderBySegment(ByVal oFields As TFieldList, ByVal sTableAlias As String) As String
            Return sTableAlias & ".CallInDateTime desc"
        End Function

        Public Class CMemberCallInHistoryRecord
            Inherits TSalesRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public Property MemberID() As Integer
                Get
                    Return IntValue("MemberID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("MemberID") = value
                End Set
            End Property
            Public Property CallInPhoneNo() As String
                Get
                    Return StrValue("CallInPhoneNo")
                End Get
                Set(ByVal value As String)
                    FieldValue("CallInPhoneNo") = value
                End Set
            End Property
            Public Property CallInDateTime() As Date
                Get
                    Return DateValue("CallInDateTime")
                End Get
                Set(ByVal value As Date)
                    FieldValue("CallInDateTime") = value
                End Set
            End Property
            Public Property ShopID() As Integer
                Get
                    Return IntValue("ShopID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("ShopID") = value
                End Set
            End Property
            Public Property UserReceived() As Integer
                Get
                    Return IntValue("UserReceived")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("UserReceived") = value
                End Set
            End Property
            Public Property ShopPhoneNo() As String
                Get
                    Return StrValue("ShopPhoneNo")
                End Get
                Set(ByVal value As String)
                    FieldValue("ShopPhoneNo") = value
                End Set
            End Property
        End Class
    End Class

    ''' <summary>The received calls (alias a) with the caller's card and name.</summary>
    Public Class CMemberCallInHistoryView
        Inherits CMemberCallInHistoryTbl

        Public Sub New(ByVal oApp As TApplicationBase, ByVal bLoadFillItems As Boolean)
            MyBase.New(oApp, Nothing, bLoadFillItems)
            AddField(New TFormulaField(Me, "CardNo", "卡号", MyDataCategory.General))
            AddField(New TFormulaField(Me, "MemberName", "姓名", MyDataCategory.General))
        End Sub

        Protected Overrides Function OnGetSelectFieldsSegment(ByVal sTableAlias As String) As String
            Return MyBase.OnGetSelectFieldsSegment(sTableAlias) & ",m.CardNo,m.MemberName"
        End Function
        Protected Overrides Function OnGetFromSegment(ByVal sTableAlias As String) As String
            Return TableName & " " & sTableAlias & " left join Sales_Member m on m.MemberID=" & sTableAlias & ".MemberID"
        End Function
    End Class

    ''' <summary>Files kept for a member (Sales_MemberFile): a title and the file's bytes.</summary>
    Public Class CMemberFileTbl
        Inherits TSalesTable

        Private ReadOnly m_MemberRecord As CMemberTbl.CMemberRecord

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oMemberRecord As CMemberTbl.CMemberRecord)
            MyBase.New(oApp, "Sales_MemberFile", "会员文件")
            m_MemberRecord = oMemberRecord
            AddField("MemberFileID", "编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("MemberID", "会员", MyDataCategory.Integer).ShowInGrid = False
            AddField("FileTitle", "文件名", MyDataCategory.General)
            AddField("FileBody", "文件", MyDataCategory.Binary).ShowInGrid = False
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
            If oMemberRecord IsNot Nothing Then UserFilterWhere = "a.MemberID=" & CStr(oMemberRecord.MemberID)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Dim oRec As New CMemberFileRecord(Me)
            If m_MemberRecord IsNot Nothing Then oRec.FieldValue("MemberID") = m_MemberRecord.MemberID
            Return oRec
        End Function
        ''' <summary>The grid pages leave the file bytes out; a record reads them with GetDetail.</summary>
        Protected Overrides Function OnGetSelectFieldsSegment(ByVal sTableAlias As String) As String
            Return sTableAlias & ".MemberFileID," & sTableAlias & ".RegisterID," & sTableAlias & ".MemberID," & sTableAlias & ".FileTitle," & sTableAlias & ".DeleteFlag," & sTableAlias & ".Modify_Date"
        End Function
        Public Overrides Function NewTable() As TTableBase
            Return New CMemberFileTbl(App, m_MemberRecord)
        End Function

        Public Class CMemberFileRecord
            Inherits TSalesRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public Property FileTitle() As String
                Get
                    Return StrValue("FileTitle")
                End Get
                Set(ByVal value As String)
                    FieldValue("FileTitle") = value
                End Set
            End Property
            Public Property FileBody() As Byte()
                Get
                    Return TryCast(FieldValue("FileBody"), Byte())
                End Get
                Set(ByVal value As Byte())
                    FieldValue("FileBody") = value
                End Set
            End Property
        End Class
    End Class

    ''' <summary>Members imported from a sheet: with their opening stored value and points.</summary>
    Public Class CMemberTblImport
        Inherits CMemberTbl

        Public Sub New(ByVal oApp As TApplicationBase, ByVal bLoadFillItems As Boolean, ByVal bWithMemberData As Boolean)
            MyBase.New(oApp, bLoadFillItems, bWithMemberData)
        End Sub

        ''' <summary>The balance columns a sheet of members may carry (kept in the member data on import).</summary>
        Public Sub AddImportMustFields()
            For Each sName As String In New String() {"StoredValueAmount", "StoredScoreQty"}
                If Not Fields.ContainsKey(sName) Then AddField(New TFormulaField(Me, sName, MemberDataTbl.Fields(sName).Text, MemberDataTbl.Fields(sName).MyDataCategory))
            Next
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CMemberImportRecord(Me)
        End Function

        Public Class CMemberImportRecord
            Inherits CMemberRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            ''' <summary>A new member comes with its member data holding the sheet's balances.</summary>
            Public Overrides Function SubmitExtend(Optional ByVal bShowErrMsg As Boolean = True) As Boolean
                Dim bNew As Boolean = (RecordState = lbeRecordState.rsAdded)
                Dim bOwn As Boolean = Not DB.isTransacting
                If bOwn Then DB.BeginTransaction()
                Dim b As Boolean = MyBase.SubmitExtend(False)
                If b AndAlso bNew Then
                    MemberDataRecord.SaveZeroData()
                    With MemberDataRecord.IncreaseData
                        .Clear()
                        If Fields.ContainsKey("StoredValueAmount") Then .StoredValueAmount = Val(FieldValue("StoredValueAmount"))
                        If Fields.ContainsKey("StoredScoreQty") Then .StoredScoreQty = Val(FieldValue("StoredScoreQty"))
                    End With
                    b = MemberDataRecord.OnUpdateCoreData(MemberDataRecord.IncreaseData)
                End If
                If bOwn Then
                    If b AndAlso Not DB.HasError Then DB.CommitTransaction() Else DB.RollbackTransaction()
                End If
                If Not b AndAlso bShowErrMsg Then DB.DisplayErrorMsgIfExist()
                Return b
            End Function
        End Class
    End Class
End Namespace
