Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums

Namespace Sales.Order
    ''' <summary>
    ''' The prepaid product counts of the members (Sales_MemberProductInventory): a card sale or a
    ''' count top-up adds counts, a count consumption spends them. A count whose Cut_Off_Date is
    ''' past no longer counts; dates before CFormat.MinUsedDate mean "never expires".
    ''' </summary>
    Public Class CMemberProductInventoryTbl
        Inherits TSalesTable

        Private ReadOnly m_MemberRecord As CMemberTbl.CMemberRecord

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oMemberRecord As CMemberTbl.CMemberRecord)
            MyBase.New(oApp, "Sales_MemberProductInventory", "会员计次")
            m_MemberRecord = oMemberRecord
            AddField("MemberID", "会员", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("ProductID", "项目编号", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer).ShowInGrid = False
            AddField("ProductCode", "项目编码", MyDataCategory.General)
            AddField("ProductName", "项目名称", MyDataCategory.General)
            AddField("Quantity", "数量", MyDataCategory.Numeric)
            AddField("Cut_Off_Date", "截止日期", MyDataCategory.Date)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Dim r As New CMemberProductInventoryRecord(Me)
            If m_MemberRecord IsNot Nothing Then r.FieldValue("MemberID") = m_MemberRecord.MemberID
            Return r
        End Function
        Protected Overrides Function OnGetOrderBySegment(ByVal oFields As TFieldList, ByVal sTableAlias As String) As String
            Return If(sTableAlias = "", "", sTableAlias & ".") & "ProductCode"
        End Function

        ''' <summary>The member's usable counts (above zero, not expired) into Rows and the grid.</summary>
        Public Sub FillGridByMemberID(ByVal nMemberID As Integer, ByVal grd As beldeLio.NetGrid)
            UserFilterWhere = "MemberID=" & CStr(nMemberID) & " and Quantity>0 and (Cut_Off_Date is null or Cut_Off_Date<" &
                DB.AddC(Format(CFormat.MinUsedDate, "yyyy-MM-dd")) & " or Cut_Off_Date>=" & DB.AddC(Format(Today, "yyyy-MM-dd")) & ")"
            LoadFromTable()
            FillGrid(grd, False)
        End Sub

        ''' <summary>
        ''' Spends dQty counts of the product (a negative dQty gives them back); refuses, with the
        ''' error in DB.Errors, when the member holds fewer usable counts.
        ''' </summary>
        Public Function DeductQuantity(ByVal nMemberID As Integer, ByVal nProductID As Integer, ByVal dQty As Double) As Boolean
            Dim r As CMemberProductInventoryRecord = CType(NewRecord(lbeRecordState.rsModified), CMemberProductInventoryRecord)
            r.FieldValue("MemberID") = nMemberID
            r.ProductID = nProductID
            Dim bExist As Boolean = r.GetDetail()
            If dQty > 0 AndAlso (Not bExist OrElse r.Quantity < dQty OrElse r.IsExpired) Then
                DB.Errors.Add(1301, "CMemberProductInventoryTbl.DeductQuantity", "会员计次项目[" & r.StrValue("ProductName") & "]可用次数不足！")
                Return False
            End If
            If Not bExist Then Return True
            r.Quantity = r.Quantity - dQty
            Return r.SubmitFields("Quantity", "Modify_Date")
        End Function

        Public Class CMemberProductInventoryRecord
            Inherits TSalesRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public Property ProductID() As Integer
                Get
                    Return IntValue("ProductID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("ProductID") = value
                End Set
            End Property
            Public Property Quantity() As Double
                Get
                    Return DblValue("Quantity")
                End Get
                Set(ByVal value As Double)
                    FieldValue("Quantity") = value
                End Set
            End Property
            ''' <summary>Past its Cut_Off_Date (dates before CFormat.MinUsedDate never expire).</summary>
            Public ReadOnly Property IsExpired() As Boolean
                Get
                    Dim d As Date = DateValue("Cut_Off_Date")
                    Return d >= CFormat.MinUsedDate AndAlso d < Today
                End Get
            End Property
            ''' <summary>Adds to the member's count of the product (a new row when none).</summary>
            Public Overrides Function SubmitExtend(Optional ByVal bShowErrMsg As Boolean = True) As Boolean
                If RecordState = lbeRecordState.rsAdded AndAlso CheckExist(True) Then
                    Dim dAdd As Double = Quantity
                    Dim oOld As TRecordBase = Table.NewRecord(lbeRecordState.rsModified)
                    oOld.CopyFrom(Me)
                    oOld.GetDetail()
                    Quantity = dAdd + Val(oOld.FieldValue("Quantity") & "")
                    SetModified()
                End If
                Return MyBase.SubmitExtend(bShowErrMsg)
            End Function
        End Class
    End Class
End Namespace
