Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales.Order

Namespace Summary
    ''' <summary>One figure of the summary report: its caption, its value and the orders behind it.</summary>
    Public Class TChildResultBase
        Private ReadOnly m_Text As String
        Private ReadOnly m_Result As Double
        Private ReadOnly m_Enquiry As IEnquiryNavigate

        Public Sub New(ByVal sText As String, ByVal dResult As Double, ByVal oEnquiry As IEnquiryNavigate)
            m_Text = sText
            m_Result = dResult
            m_Enquiry = oEnquiry
        End Sub
        Public Function GetText() As String
            Return m_Text
        End Function
        Public ReadOnly Property Result() As Double
            Get
                Return m_Result
            End Get
        End Property
        ''' <summary>The orders the figure sums (Nothing for figures not made of orders).</summary>
        Public ReadOnly Property GetChildEnquiry() As IEnquiryNavigate
            Get
                Return m_Enquiry
            End Get
        End Property
    End Class

    ''' <summary>The sums of one kind of orders within the report's range (one row of the grouped read).</summary>
    Public Class CSummaryItem
        Public OrderCount As Integer
        Public TotalAmountDiscount As Double
        Public Payment_Cash As Double
        Public Payment_StoredVal As Double
        Public Payment_BankCard As Double
        Public Payment_Other As Double
        Public Payment_ReplaceMoney As Double
        Public StoredValAdded As Double
        Public StoredValDeducted As Double
        Public StoredScoreAdded As Double
        Public StoredScoreDeducted As Double

        Friend Sub AddFrom(ByVal r As DataRow)
            OrderCount += CInt(Val(r("OrderCount") & ""))
            TotalAmountDiscount += Val(r("TotalAmountDiscount") & "")
            Payment_Cash += Val(r("Payment_Cash") & "")
            Payment_StoredVal += Val(r("Payment_StoredVal") & "")
            Payment_BankCard += Val(r("Payment_BankCard") & "")
            Payment_Other += Val(r("Payment_Other") & "")
            Payment_ReplaceMoney += Val(r("Payment_ReplaceMoney") & "")
            StoredValAdded += Val(r("StoredValAdded") & "")
            StoredValDeducted += Val(r("StoredValDeducted") & "")
            StoredScoreAdded += Val(r("StoredScoreAdded") & "")
            StoredScoreDeducted += Val(r("StoredScoreDeducted") & "")
        End Sub
    End Class

    ''' <summary>
    ''' The business summary of a shop (0: all) and operator (0: all) over a time range: income by
    ''' kind of order and by payment, stored value and points added and taken off, undone orders,
    ''' new members, count consumptions.
    ''' </summary>
    Public Class CSummaryReportTbl
        Inherits TTableBase

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_SummaryReport", "营业汇总")
            AddField("ShopID", "店铺", MyDataCategory.Integer)
            AddField("UserID", "操作员", MyDataCategory.Integer)
            AddField("StartTime", "开始时间", MyDataCategory.DateTime)
            AddField("EndTime", "结束时间", MyDataCategory.DateTime)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CSummaryReportRecord(Me)
        End Function

        Public Class CSummaryReportRecord
            Inherits TVIPCardRecord

            Private ReadOnly m_Items As New Dictionary(Of Integer, CSummaryItem)
            Private ReadOnly m_Deleted As New CSummaryItem
            Private m_NewMemberCount As Integer

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public Property ShopID() As Integer
                Get
                    Return IntValue("ShopID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("ShopID") = value
                End Set
            End Property
            Public Property UserID() As Integer
                Get
                    Return IntValue("UserID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("UserID") = value
                End Set
            End Property
            Public Property StartTime() As Date
                Get
                    Return CDate(FieldValue("StartTime"))
                End Get
                Set(ByVal value As Date)
                    FieldValue("StartTime") = value
                End Set
            End Property
            Public Property EndTime() As Date
                Get
                    Return CDate(FieldValue("EndTime"))
                End Get
                Set(ByVal value As Date)
                    FieldValue("EndTime") = value
                End Set
            End Property

            Private Function RangeWhere(ByVal sAlias As String) As String
                Dim s As String = sAlias & "RegisterID=" & VIPApp.RegisterID & " and " & sAlias & "OrderDate between @dStart and @dEnd"
                If ShopID > 0 Then s &= " and " & sAlias & "ShopID=" & ShopID
                If UserID > 0 Then s &= " and " & sAlias & "OpUserID=" & UserID
                Return s
            End Function
            Private Function RangeParams() As List(Of TFieldBase)
                Return New List(Of TFieldBase) From {
                    New TFieldBase("dStart", "", MyDataCategory.DateTime) With {.Value = StartTime},
                    New TFieldBase("dEnd", "", MyDataCategory.DateTime) With {.Value = EndTime}}
            End Function

            ''' <summary>Reads the sums of the range's orders per order type (undone orders apart) and the new members.</summary>
            Public Sub GetSalesOrderHeaderDatas()
                m_Items.Clear()
                Dim sql As String = "select OrderType,DeleteFlag,count(*) as OrderCount,sum(TotalAmountDiscount) as TotalAmountDiscount," &
                    "sum(Payment_Cash) as Payment_Cash,sum(Payment_StoredVal) as Payment_StoredVal,sum(Payment_BankCard) as Payment_BankCard," &
                    "sum(Payment_Other) as Payment_Other,sum(Payment_ReplaceMoney) as Payment_ReplaceMoney," &
                    "sum(case when StoredValueAmount>0 then StoredValueAmount else 0 end) as StoredValAdded," &
                    "sum(case when StoredValueAmount<0 then StoredValueAmount else 0 end) as StoredValDeducted," &
                    "sum(case when StoredScoreQty>0 then StoredScoreQty else 0 end) as StoredScoreAdded," &
                    "sum(case when StoredScoreQty<0 then StoredScoreQty else 0 end) as StoredScoreDeducted" &
                    " from Sales_OrderHeader where " & RangeWhere("") & " group by OrderType,DeleteFlag"
                Dim t As DataTable = DB.GetDataTable(sql, RangeParams())
                If t IsNot Nothing Then
                    For Each r As DataRow In t.Rows
                        If Val(r("DeleteFlag") & "") <> 0 Then
                            m_Deleted.AddFrom(r)
                        Else
                            Dim n As Integer = CInt(Val(r("OrderType") & ""))
                            If Not m_Items.ContainsKey(n) Then m_Items(n) = New CSummaryItem
                            m_Items(n).AddFrom(r)
                        End If
                    Next
                End If
                Dim sMember As String = "select count(*) from Sales_Member where DeleteFlag=0 and RegisterID=" & VIPApp.RegisterID & " and RegisterDate between @dStart and @dEnd"
                If ShopID > 0 Then sMember &= " and ShopID=" & ShopID
                t = DB.GetDataTable(sMember, RangeParams())
                m_NewMemberCount = If(t Is Nothing OrElse t.Rows.Count = 0, 0, CInt(Val(t.Rows(0)(0) & "")))
            End Sub

            Private Function Item(ByVal eType As lbeSalesOrderType) As CSummaryItem
                Dim o As CSummaryItem = Nothing
                If m_Items.TryGetValue(CInt(eType), o) Then Return o
                Return New CSummaryItem
            End Function
            Private Function AllItems() As CSummaryItem
                Dim s As New CSummaryItem
                For Each o As CSummaryItem In m_Items.Values
                    s.OrderCount += o.OrderCount : s.TotalAmountDiscount += o.TotalAmountDiscount
                    s.Payment_Cash += o.Payment_Cash : s.Payment_BankCard += o.Payment_BankCard
                    s.Payment_Other += o.Payment_Other : s.Payment_ReplaceMoney += o.Payment_ReplaceMoney
                    s.StoredValAdded += o.StoredValAdded : s.StoredValDeducted += o.StoredValDeducted
                    s.StoredScoreAdded += o.StoredScoreAdded : s.StoredScoreDeducted += o.StoredScoreDeducted
                Next
                Return s
            End Function
            ''' <summary>The range's orders of the types (none: all types).</summary>
            Private Function Orders(ByVal ParamArray aTypes() As lbeSalesOrderType) As IEnquiryNavigate
                Dim e As New CSalesOrderHeaderEnquiry(New CSalesOrderHeaderTbl(App))
                Dim s As String = "a.OrderDate between " & DB.AddC(Format(StartTime, "yyyy-MM-dd HH:mm:ss")) & " and " & DB.AddC(Format(EndTime, "yyyy-MM-dd HH:mm:ss"))
                If ShopID > 0 Then s &= " and a.ShopID=" & ShopID
                If UserID > 0 Then s &= " and a.OpUserID=" & UserID
                If aTypes.Length > 0 Then
                    Dim l As New List(Of String)
                    For Each x As lbeSalesOrderType In aTypes
                        l.Add(CStr(CInt(x)))
                    Next
                    s &= " and a.OrderType in (" & String.Join(",", l) & ")"
                End If
                e.UserFilterWhere = s
                Return CType(e, IEnquiryNavigate)
            End Function

            Public Function I_SalesNormalAmount() As TChildResultBase
                Return New TChildResultBase("消费", Item(lbeSalesOrderType.Consume).TotalAmountDiscount, Orders(lbeSalesOrderType.Consume))
            End Function
            Public Function I_SalesCardAmount() As TChildResultBase
                Return New TChildResultBase("售卡", Item(lbeSalesOrderType.SaleCard).TotalAmountDiscount, Orders(lbeSalesOrderType.SaleCard))
            End Function
            Public Function I_StoredValAmount() As TChildResultBase
                Return New TChildResultBase("充值", Item(lbeSalesOrderType.ChargePoint).TotalAmountDiscount, Orders(lbeSalesOrderType.ChargePoint))
            End Function
            Public Function I_StoredCountAmount() As TChildResultBase
                Return New TChildResultBase("充次", Item(lbeSalesOrderType.smMemberStorePoint).TotalAmountDiscount, Orders(lbeSalesOrderType.smMemberStorePoint))
            End Function
            Public Function I_MemberInvestAmount() As TChildResultBase
                Return New TChildResultBase("理财", Item(lbeSalesOrderType.smInvestment).TotalAmountDiscount, Orders(lbeSalesOrderType.smInvestment))
            End Function
            Public Function I_MbrRejectedAmount() As TChildResultBase
                Return New TChildResultBase("退货", Item(lbeSalesOrderType.退货单).TotalAmountDiscount, Orders(lbeSalesOrderType.退货单))
            End Function
            Public Function I_SalesTotalAmount() As TChildResultBase
                Dim d As Double = 0
                For Each x As lbeSalesOrderType In New lbeSalesOrderType() {lbeSalesOrderType.Consume, lbeSalesOrderType.SaleCard, lbeSalesOrderType.ChargePoint, lbeSalesOrderType.smMemberStorePoint, lbeSalesOrderType.smInvestment, lbeSalesOrderType.退货单}
                    d += Item(x).TotalAmountDiscount
                Next
                Return New TChildResultBase("合计", d, Orders())
            End Function
            Public Function I_SalesNormalCash() As TChildResultBase
                Return New TChildResultBase("消费现金", Item(lbeSalesOrderType.Consume).Payment_Cash, Orders(lbeSalesOrderType.Consume))
            End Function
            Public Function I_SalesCardCash() As TChildResultBase
                Return New TChildResultBase("售卡现金", Item(lbeSalesOrderType.SaleCard).Payment_Cash, Orders(lbeSalesOrderType.SaleCard))
            End Function
            Public Function I_StoredValCash() As TChildResultBase
                Return New TChildResultBase("充值现金", Item(lbeSalesOrderType.ChargePoint).Payment_Cash, Orders(lbeSalesOrderType.ChargePoint))
            End Function
            Public Function I_StoredCountCash() As TChildResultBase
                Return New TChildResultBase("充次现金", Item(lbeSalesOrderType.smMemberStorePoint).Payment_Cash, Orders(lbeSalesOrderType.smMemberStorePoint))
            End Function
            Public Function I_MbrRejectedCash() As TChildResultBase
                Return New TChildResultBase("退货现金", Item(lbeSalesOrderType.退货单).Payment_Cash, Orders(lbeSalesOrderType.退货单))
            End Function
            Public Function I_MbrExchangedCash() As TChildResultBase
                Return New TChildResultBase("兑现现金", Item(lbeSalesOrderType.eMemberExchange).Payment_Cash, Orders(lbeSalesOrderType.eMemberExchange))
            End Function
            Public Function I_SalesTotalCash() As TChildResultBase
                Return New TChildResultBase("现金合计", AllItems().Payment_Cash, Orders())
            End Function
            Public Function I_BankIncome() As TChildResultBase
                Return New TChildResultBase("银行卡", AllItems().Payment_BankCard, Orders())
            End Function
            Public Function I_ReplaceMoneyIncome() As TChildResultBase
                Return New TChildResultBase("代金券", AllItems().Payment_ReplaceMoney, Orders())
            End Function
            Public Function I_OtherIncome() As TChildResultBase
                Return New TChildResultBase("其它", AllItems().Payment_Other, Orders())
            End Function
            Public Function I_StoredValAdded() As TChildResultBase
                Return New TChildResultBase("储值增加", AllItems().StoredValAdded, Orders())
            End Function
            Public Function I_StoredValDeducted() As TChildResultBase
                Return New TChildResultBase("储值扣除", AllItems().StoredValDeducted, Orders())
            End Function
            Public Function I_StoredScoreAdded() As TChildResultBase
                Return New TChildResultBase("积分增加", AllItems().StoredScoreAdded, Orders())
            End Function
            Public Function I_StoredScoreDeducted() As TChildResultBase
                Return New TChildResultBase("积分扣除", AllItems().StoredScoreDeducted, Orders())
            End Function
            Public Function I_DeletedOrderCount() As TChildResultBase
                Return New TChildResultBase("撤消单据数", m_Deleted.OrderCount, Nothing)
            End Function
            Public Function I_NewMemberCount() As TChildResultBase
                Return New TChildResultBase("新增会员数", m_NewMemberCount, Nothing)
            End Function
            Public Function I_CountConsumedCt() As TChildResultBase
                Return New TChildResultBase("计次消费单数", Item(lbeSalesOrderType.计次消费单).OrderCount, Orders(lbeSalesOrderType.计次消费单))
            End Function
        End Class
    End Class
End Namespace
