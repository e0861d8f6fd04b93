Imports VIPCardLibrary.Enums
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Purchase
    ''' <summary>Vendors (Purch_Vendor); PayAmount is what the tenant owes the vendor.</summary>
    Public Class CVendorTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            Me.New(oApp, lbeVendorType.Supplier, False)
        End Sub
        Public Sub New(ByVal oApp As TApplicationBase, ByVal eVendorType As lbeVendorType, ByVal bLoadFillItems As Boolean)
            MyBase.New(oApp, "Purch_Vendor", "供应商")
            AddField("VendorID", "供应商编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("VendorName", "供应商名称", MyDataCategory.General).IsUnique = True
            AddField("ContactName", "联系人", MyDataCategory.General)
            AddField("PhoneNo", "电话", MyDataCategory.General)
            AddField("MobilePhoneNo", "手机", MyDataCategory.General)
            AddField("EmailAddress", "电子邮件", MyDataCategory.General)
            AddField("QQ", "QQ", MyDataCategory.General)
            AddField("AddressLine1", "地址1", MyDataCategory.General)
            AddField("AddressLine2", "地址2", MyDataCategory.General)
            AddField("AddressLine3", "地址3", MyDataCategory.General)
            AddField("AddressLine4", "地址4", MyDataCategory.General)
            AddField("PostalCode", "邮编", MyDataCategory.General)
            AddField("BankName", "开户银行", MyDataCategory.General)
            AddField("AccountNumber", "银行帐号", MyDataCategory.General)
            AddField("TaxNumber", "税号", MyDataCategory.General)
            AddField("CreditRating", "信用等级", MyDataCategory.Integer)
            AddField("ActiveFlag", "有效", MyDataCategory.Flag)
            AddField("dboWebServiceURL", "网址", MyDataCategory.General)
            AddField("VendorNote", "备注", MyDataCategory.General)
            AddField("PayAmount", "应付金额", MyDataCategory.Money)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CVendorRecord(Me)
        End Function

        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Return MergeWhere_And(MyBase.OnGetBaseWhere(sTableAlias), If(sTableAlias = "", "", sTableAlias & ".") & "RegisterID=" & VIPApp.RegisterID)
        End Function

        ''' <summary>The tenant's vendors (key VendorID, value the name); bAddAllItem puts "全部" (0) first.</summary>
        Public Function VerdorComboBoxFillItems(ByVal bAddAllItem As Boolean) As TIntKeyValueList
            Dim l As New TIntKeyValueList
            If bAddAllItem Then l.Add(0, "全部")
            Dim t As DataTable = DB.GetDataTable("select a.VendorID,a.VendorName from Purch_Vendor a where " & OnGetBaseWhere("a") & " order by a.VendorName")
            If t IsNot Nothing Then
                For Each r As DataRow In t.Rows
                    l.Add(CInt(r(0)), CStr(r(1) & ""))
                Next
            End If
            Return l
        End Function

        Public Class CVendorRecord
            Inherits TVIPCardRecord
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub
            Public Property VendorID() As Integer
                Get
                    Return IntValue("VendorID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("VendorID") = value
                End Set
            End Property
            Public ReadOnly Property VendorName() As String
                Get
                    Return StrValue("VendorName")
                End Get
            End Property
            Public ReadOnly Property PayAmount() As Double
                Get
                    Return Val(FieldValue("PayAmount") & "")
                End Get
            End Property

            ''' <summary>
            ''' What is owed to the vendor changes by dAmount (an order adds its total, a payment
            ''' takes its amount off), in the caller's transaction; the record keeps the balance it was read with,
            ''' which the order forms print their slips from.
            ''' </summary>
            Public Function UpdateCoreData(ByVal dAmount As Double) As Boolean
                If dAmount = 0 Then Return True
                Dim a As New TFieldBase("Amount", "", MyDataCategory.Money) With {.Value = dAmount}
                Dim d As New TFieldBase("Modify_Date", "", MyDataCategory.DateTime) With {.Value = Now}
                Dim n As Integer = DB.Errors.Count
                Try
                    Dim cmd As lbDataAccessHelper.lbnDB.lbcCommandBase = DB.CreateUpdatingCmd(DB.UpdateHead() & Table.TableName & " set PayAmount=coalesce(PayAmount,0)+" & a.ParameterName & ",Modify_Date=" & d.ParameterName & " where VendorID=" & Fields("VendorID").ParameterName)
                    cmd.AddParameter(a)
                    cmd.AddParameter(d)
                    cmd.AddParameter(Fields("VendorID"))
                    cmd.Execute()
                Catch ex As Exception
                    If DB.Errors.Count = n Then DB.Errors.Add(2201, "CVendorRecord.UpdateCoreData", ex.Message)
                End Try
                If DB.Errors.Count > n Then Return False
                Table.DataChanged = True
                Return True
            End Function

            Public Overrides Function Submit() As Boolean
                If RecordState = lbeRecordState.rsAdded Then FieldValue("RegisterID") = VIPApp.RegisterID
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class
    End Class

    ''' <summary>Vendors with what is owed to them, for paying them (frmPurchPays).</summary>
    Public Class CVendorPayEnquiryTbl
        Inherits CVendorTbl

        Public Sub New(ByVal oApp As TApplicationBase)
            Me.New(oApp, lbeVendorType.Normal)
        End Sub
        Public Sub New(ByVal oApp As TApplicationBase, ByVal eVendorType As lbeVendorType)
            MyBase.New(oApp, eVendorType, False)
        End Sub

        ''' <summary>The vendors of the current filter into Rows and the grid.</summary>
        Public Overrides Sub FillGrid(ByVal grd As beldeLio.NetGrid, ByVal bAppend As Boolean)
            LoadFromTable()
            MyBase.FillGrid(grd, bAppend)
        End Sub
    End Class
End Namespace
