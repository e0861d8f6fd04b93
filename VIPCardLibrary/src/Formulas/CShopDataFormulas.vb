Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales

Namespace Formulas
    ''' <summary>
    ''' Adjusting one quota of a shop (stored value, points or SMS count, ShopDataType) by
    ''' ShopAdjustdData, up (AddData) or down: the shop's row in Sales_ShopData and a row in
    ''' Sales_ShopStoredValHistory. TotalAmountDiscount is the money value the form works out.
    ''' </summary>
    Public Class CShopChangeDataFormula
        Protected ReadOnly m_ShopDataRecord As CShopDataTbl.CShopDataRecord

        Public Property ShopDataType As lbeShopDataType
        Public Property ShopDataOpType As lbeShopDataOpType
        Public Property ShopAdjustdData As Double
        Public Property OrderNote As String = ""
        Public Property TotalAmountDiscount As Double

        Public Sub New(ByVal oShopDataRecord As CShopDataTbl.CShopDataRecord, ByVal eShopDataType As lbeShopDataType, ByVal eShopDataOpType As lbeShopDataOpType)
            m_ShopDataRecord = oShopDataRecord
            ShopDataType = eShopDataType
            ShopDataOpType = eShopDataOpType
            m_ShopDataRecord.GetDetail()
        End Sub

        Public ReadOnly Property ShopDataRecord() As CShopDataTbl.CShopDataRecord
            Get
                Return m_ShopDataRecord
            End Get
        End Property
        Protected ReadOnly Property App() As TVIPCardApplicationLib
            Get
                Return CType(m_ShopDataRecord.App, TVIPCardApplicationLib)
            End Get
        End Property

        ''' <summary>The column of the quota in Sales_ShopData.</summary>
        Protected Function DataField() As String
            Select Case ShopDataType
                Case lbeShopDataType.Score : Return "StoredScoreQty"
                Case lbeShopDataType.Money : Return "StoredValueAmount"
                Case Else : Return "StoredMsgCount"
            End Select
        End Function
        Public Function GetStoredData(ByVal oRecord As CShopDataTbl.CShopDataRecord) As Double
            Return Val(oRecord.FieldValue(DataField()) & "")
        End Function
        Public Function GetDataTypeText() As String
            Select Case ShopDataType
                Case lbeShopDataType.Score : Return "积分"
                Case lbeShopDataType.Money : Return "储值"
                Case Else : Return "短信"
            End Select
        End Function
        Protected ReadOnly Property IsIncrease() As Boolean
            Get
                Return ShopDataOpType = lbeShopDataOpType.Increase
            End Get
        End Property

        ''' <summary>A positive amount; a decrease not beyond what the shop holds (else an exception with the reason).</summary>
        Public Overridable Function OnValid() As Boolean
            If ShopAdjustdData <= 0 Then Throw New Exception(GetDataTypeText() & "数量必须大于0！")
            If Not IsIncrease AndAlso ShopAdjustdData > GetStoredData(m_ShopDataRecord) Then Throw New Exception("店面剩余" & GetDataTypeText() & "不足！")
            Return True
        End Function

        ''' <summary>Changes the shop's quota by dDelta and writes its history row (nRelatedShopID: the other shop of a transfer).</summary>
        Protected Sub ChangeShopData(ByVal oRecord As CShopDataTbl.CShopDataRecord, ByVal dDelta As Double, ByVal nRelatedShopID As Integer)
            oRecord.GetDetail()
            oRecord.FieldValue(DataField()) = GetStoredData(oRecord) + dDelta
            oRecord.SubmitExtend(False)
            Dim oHist As New CShopStoredValHistoryView(App, ShopDataType, False)
            Dim h As TRecordBase = oHist.NewRecord(lbeRecordState.rsAdded)
            h.FieldValue("ShopID") = oRecord.ShopID
            h.FieldValue("RelatedShopID") = nRelatedShopID
            h.FieldValue("StoredType") = CInt(ShopDataType)
            h.FieldValue("OpType") = CInt(If(dDelta >= 0, lbeShopDataOpType.Increase, lbeShopDataOpType.DeleteData))
            h.FieldValue("StoredValue") = dDelta
            h.FieldValue("Note") = OrderNote
            If App.CurrentUser IsNot Nothing Then h.FieldValue("OpUserID") = App.CurrentUser.UserID
            h.FieldValue("StoredDate") = Now
            h.FieldValue("DeleteFlag") = 0
            h.SubmitExtend(False)
        End Sub

        Public Overridable Sub SubmitExtend()
            ChangeShopData(m_ShopDataRecord, If(IsIncrease, 1, -1) * Math.Abs(ShopAdjustdData), 0)
        End Sub

        Public Overridable Sub AddSysLog()
            App.AddSysLog(lbeLogOpType.Modify, "店面" & GetDataTypeText() & If(IsIncrease, "增加:", "扣除:") & m_ShopDataRecord.ShopName & "," & CStr(ShopAdjustdData) & "," & OrderNote)
        End Sub
    End Class

    ''' <summary>
    ''' Moving a quota between a shop and its parent shop: Increase moves ShopAdjustdData from the
    ''' parent to the shop, Decrease back; the giving side must hold it.
    ''' </summary>
    Public Class CShopTranlateDataFormula
        Inherits CShopChangeDataFormula

        Private ReadOnly m_ParentRecord As CShopDataTbl.CShopDataRecord

        Public Sub New(ByVal oShopDataRecord As CShopDataTbl.CShopDataRecord, ByVal oParentShopDataRecord As CShopDataTbl.CShopDataRecord, ByVal eShopDataType As lbeShopDataType, ByVal eShopDataOpType As lbeShopDataOpType)
            MyBase.New(oShopDataRecord, eShopDataType, eShopDataOpType)
            m_ParentRecord = oParentShopDataRecord
            m_ParentRecord.GetDetail()
        End Sub

        Public ReadOnly Property ParentShopDataRecord() As CShopDataTbl.CShopDataRecord
            Get
                Return m_ParentRecord
            End Get
        End Property

        Public Overrides Function OnValid() As Boolean
            If ShopAdjustdData <= 0 Then Throw New Exception(GetDataTypeText() & "数量必须大于0！")
            Dim oGiver As CShopDataTbl.CShopDataRecord = If(IsIncrease, m_ParentRecord, m_ShopDataRecord)
            If ShopAdjustdData > GetStoredData(oGiver) Then Throw New Exception(oGiver.ShopName & "剩余" & GetDataTypeText() & "不足！")
            Return True
        End Function

        Public Overrides Sub SubmitExtend()
            Dim d As Double = If(IsIncrease, 1, -1) * Math.Abs(ShopAdjustdData)
            ChangeShopData(m_ShopDataRecord, d, m_ParentRecord.ShopID)
            ChangeShopData(m_ParentRecord, -d, m_ShopDataRecord.ShopID)
        End Sub

        Public Overrides Sub AddSysLog()
            App.AddSysLog(lbeLogOpType.Modify, "店面" & GetDataTypeText() & "转移:" & m_ParentRecord.ShopName & If(IsIncrease, "→", "←") & m_ShopDataRecord.ShopName & "," & CStr(ShopAdjustdData) & "," & OrderNote)
        End Sub
    End Class
End Namespace
