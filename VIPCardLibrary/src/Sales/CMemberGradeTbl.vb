Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnDragTree
Imports VIPCardLibrary.Enums

Namespace Sales
    ''' <summary>
    ''' Member grades (Sales_MemberGrade): discount and points factors, the opening stored value
    ''' and points, the card's price and validity. Detail tables of a grade: the product counts a
    ''' new card starts with, the rule top-ups, the quick top-up bonuses and the management fees.
    ''' </summary>
    Public Class CMemberGradeTbl
        Inherits TSalesTable

        Private ReadOnly m_InitTbl As CMemberGradeInitTbl
        Private ReadOnly m_StoreValueRuleTbl As CMemberGradeStoreValueRuleTbl
        Private ReadOnly m_QuickStoreValueTbl As CMemberGradeQuickStoreValueTbl
        Private ReadOnly m_ManagementFeeTbl As CMemberManagementFeeTbl

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_MemberGrade", "会员级别")
            AddField("MemberGradeID", "级别编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("GradeName", "级别名称", MyDataCategory.General).IsUnique = True
            AddField("DiccountFactor", "折扣率(%)", MyDataCategory.Numeric)
            AddField("ScoreFactor", "积分率(%)", MyDataCategory.Numeric)
            AddField("InitStoredValueAmount", "初始储值", MyDataCategory.Money)
            AddField("InitStoredScoreQty", "初始积分", MyDataCategory.Numeric)
            AddField("CardSalePrice", "卡售价", MyDataCategory.Money)
            AddField("PeriodOfValidity", "有效期", MyDataCategory.Integer)
            AddField("ValidityType", "有效期类型", MyDataCategory.Integer)
            AddField("BitArrayVal", "选项", MyDataCategory.Integer).ShowInGrid = False
            AddField("GradeNote", "备注", MyDataCategory.General)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("State", "状态", MyDataCategory.Integer).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            With Fields("ValidityType").ComboBoxFillItems
                .Add(CMemberTbl.C_ValidityForever, "永久")
                .Add(CMemberTbl.C_ValidityDay, "天")
                .Add(CMemberTbl.C_ValidityMonth, "月")
                .Add(CMemberTbl.C_ValidityYear, "年")
            End With
            m_InitTbl = New CMemberGradeInitTbl(oApp)
            m_StoreValueRuleTbl = New CMemberGradeStoreValueRuleTbl(oApp)
            m_QuickStoreValueTbl = New CMemberGradeQuickStoreValueTbl(oApp)
            m_ManagementFeeTbl = New CMemberManagementFeeTbl(oApp)
            ChildTables.AddRange(New TDetailTable() {m_InitTbl, m_StoreValueRuleTbl, m_QuickStoreValueTbl, m_ManagementFeeTbl})
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CMemberGradeRecord(Me)
        End Function

        Public ReadOnly Property MemberGradeInitTbl() As CMemberGradeInitTbl
            Get
                SetChildOwner()
                Return m_InitTbl
            End Get
        End Property
        Public ReadOnly Property MemberGradeStoreValueRuleTbl() As CMemberGradeStoreValueRuleTbl
            Get
                SetChildOwner()
                Return m_StoreValueRuleTbl
            End Get
        End Property
        Public ReadOnly Property MemberGradeQuickStoreValueTbl() As CMemberGradeQuickStoreValueTbl
            Get
                SetChildOwner()
                Return m_QuickStoreValueTbl
            End Get
        End Property
        Public ReadOnly Property MemberManagementFeeTbl() As CMemberManagementFeeTbl
            Get
                SetChildOwner()
                Return m_ManagementFeeTbl
            End Get
        End Property

        ''' <summary>The detail tables hold the rows of the current grade (CurRecord).</summary>
        Private Sub SetChildOwner()
            If CurRecord Is Nothing OrElse m_InitTbl Is Nothing Then Return
            Dim nID As Integer = CType(CurRecord, CMemberGradeRecord).MemberGradeID
            For Each t As TSalesDetailTable In ChildTables
                t.SetOwner("MemberGradeID", nID)
            Next
        End Sub

        ''' <summary>The grades: MemberGradeID → name (bAddAllItem puts "全部" (0) first; bOnlyEnabled leaves out disabled grades).</summary>
        Public Function GradeIDComboBoxFillItems(Optional ByVal bAddAllItem As Boolean = False, Optional ByVal bOnlyEnabled As Boolean = False) As TIntKeyValueList
            Dim l As New TIntKeyValueList
            If bAddAllItem Then l.Add(0, "全部")
            Dim t As DataTable = GetDataTable()
            If t IsNot Nothing Then
                For Each r As DataRow In t.Rows
                    If bOnlyEnabled AndAlso CInt(r("State")) <> lbeState.Enabled Then Continue For
                    l.Add(CInt(r("MemberGradeID")), CStr(r("GradeName")))
                Next
            End If
            Return l
        End Function

        Public Class CMemberGradeRecord
            Inherits TSalesRecord
            Implements ITreeViewMgrTreeNode

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            ''' <summary>A node of the grade tree (memMemberList): the grade's name, keyed by its ID.</summary>
            Public Function GetNodeText() As String Implements ITreeViewMgrTreeNode.GetNodeText
                Return GradeName
            End Function
            Public Function GetNodeKey() As String Implements ITreeViewMgrTreeNode.GetNodeKey
                Return CStr(MemberGradeID)
            End Function
            Public Function GetParentNodeKey() As String Implements ITreeViewMgrTreeNode.GetParentNodeKey
                Return "0"
            End Function
            Public Function GetNodeImageIndex() As Integer Implements ITreeViewMgrTreeNode.GetNodeImageIndex
                Return 0
            End Function

            Public Shadows ReadOnly Property Table() As CMemberGradeTbl
                Get
                    Return CType(MyBase.Table, CMemberGradeTbl)
                End Get
            End Property
            Public Property MemberGradeID() As Integer
                Get
                    Return IntValue("MemberGradeID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("MemberGradeID") = value
                End Set
            End Property
            Public ReadOnly Property GradeName() As String
                Get
                    Return StrValue("GradeName")
                End Get
            End Property
            Public ReadOnly Property DiccountFactor() As Double
                Get
                    Return DblValue("DiccountFactor")
                End Get
            End Property
            Public ReadOnly Property ScoreFactor() As Double
                Get
                    Return DblValue("ScoreFactor")
                End Get
            End Property
            Public ReadOnly Property InitStoredValueAmount() As Double
                Get
                    Return DblValue("InitStoredValueAmount")
                End Get
            End Property
            Public ReadOnly Property InitStoredScoreQty() As Double
                Get
                    Return DblValue("InitStoredScoreQty")
                End Get
            End Property
            Public ReadOnly Property CardSalePrice() As Double
                Get
                    Return DblValue("CardSalePrice")
                End Get
            End Property
            Public ReadOnly Property PeriodOfValidity() As Integer
                Get
                    Return IntValue("PeriodOfValidity")
                End Get
            End Property
            Public ReadOnly Property ValidityType() As Integer
                Get
                    Return IntValue("ValidityType")
                End Get
            End Property

            ''' <summary>Reading a card stores the day as the member's last consumption (bit 0 of BitArrayVal).</summary>
            Private m_bAutoConsumeAfterReadCard As Boolean?
            Public Property AutoConsumeAfterReadCard() As Boolean
                Get
                    If m_bAutoConsumeAfterReadCard.HasValue Then Return m_bAutoConsumeAfterReadCard.Value
                    Return (IntValue("BitArrayVal") And 1) <> 0
                End Get
                Set(ByVal value As Boolean)
                    m_bAutoConsumeAfterReadCard = value
                End Set
            End Property
            ''' <summary>Writes the option of bit nBit into BitArrayVal.</summary>
            Public Sub UpdateBitArrayFieldVal(ByVal nBit As Integer)
                Dim nMask As Integer = 1 << nBit
                Dim bOn As Boolean = (IntValue("BitArrayVal") And nMask) <> 0
                If nBit = 0 Then bOn = AutoConsumeAfterReadCard
                FieldValue("BitArrayVal") = If(bOn, IntValue("BitArrayVal") Or nMask, IntValue("BitArrayVal") And Not nMask)
            End Sub

            ''' <summary>The grade's detail rows go to the form with it: the detail tables are read for this grade first.</summary>
            Public Overrides Sub SetValuesToControls()
                m_bAutoConsumeAfterReadCard = Nothing
                Table.CurRecord = Me
                For Each t As TSalesDetailTable In Table.ChildTables
                    t.SetOwner("MemberGradeID", MemberGradeID)
                    If MemberGradeID > 0 Then t.LoadFromTable() Else t.Rows.Clear()
                Next
                MyBase.SetValuesToControls()
            End Sub

            ''' <summary>A new grade gets its key first; the detail tables then belong to it.</summary>
            Public Overrides Function SubmitExtend(Optional ByVal bShowErrMsg As Boolean = True) As Boolean
                If RecordState = lbeRecordState.rsAdded AndAlso MemberGradeID <= 0 Then MemberGradeID = CInt(OnGetNewID(Fields("MemberGradeID")))
                Dim b As Boolean = MyBase.SubmitExtend(bShowErrMsg)
                If b Then
                    For Each t As TSalesDetailTable In Table.ChildTables
                        t.SetOwner("MemberGradeID", MemberGradeID)
                    Next
                End If
                Return b
            End Function
        End Class
    End Class

    ''' <summary>Product counts a new card of the grade starts with (Sales_MemberGradeInit).</summary>
    Public Class CMemberGradeInitTbl
        Inherits TSalesDetailTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_MemberGradeInit", "级别初始项目")
            AddField("MemberGradeID", "级别", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("LineNumber", "行号", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ProductID", "项目编号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ProductCode", "项目编码", MyDataCategory.General)
            AddField("ProductName", "项目名称", MyDataCategory.General)
            AddField("InitProductValue", "初始数量", MyDataCategory.Numeric)
            AddField("PeriodOfValidity", "有效期", MyDataCategory.Integer)
            AddField("ValidityType", "有效期类型", MyDataCategory.Integer)
            AddField(New TFormulaField(Me, "TempCut_Off_Date", "截止日期", MyDataCategory.Date))
            With Fields("ValidityType").ComboBoxFillItems
                .Add(CMemberTbl.C_ValidityForever, "永久")
                .Add(CMemberTbl.C_ValidityDay, "天")
                .Add(CMemberTbl.C_ValidityMonth, "月")
                .Add(CMemberTbl.C_ValidityYear, "年")
            End With
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CMemberGradeInitTblRecord(Me)
        End Function

        Public Class CMemberGradeInitTblRecord
            Inherits TSalesRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            ''' <summary>The cut-off date of the counts of a card sold now (shown, not stored).</summary>
            Public Property TempCut_Off_Date() As Object
                Get
                    Return FieldValue("TempCut_Off_Date")
                End Get
                Set(ByVal value As Object)
                    FieldValue("TempCut_Off_Date") = value
                End Set
            End Property
            Public Function CalcCut_Off_Date(ByVal dStart As Date) As Object
                Return CMemberTbl.CMemberRecord.CalcCutOffDate(dStart, IntValue("ValidityType"), IntValue("PeriodOfValidity"))
            End Function
        End Class
    End Class

    ''' <summary>
    ''' Rule top-ups of a grade (Sales_MemberGradeStoreValueRule): topping up StoredValueAmount
    ''' gives FirstGiveAmount and FirstGiveScoreQty at once, then GiveAmountEveryTime every
    ''' SeperateDays days, GiveTotalCount times.
    ''' </summary>
    Public Class CMemberGradeStoreValueRuleTbl
        Inherits TSalesDetailTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_MemberGradeStoreValueRule", "规则充值")
            AddField("MemberGradeID", "级别", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("LineNumber", "行号", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("StoredValueAmount", "充值金额", MyDataCategory.Money)
            AddField("FirstGiveAmount", "首次赠送金额", MyDataCategory.Money)
            AddField("FirstGiveScoreQty", "首次赠送积分", MyDataCategory.Numeric)
            AddField("SeperateDays", "间隔天数", MyDataCategory.Integer)
            AddField("GiveAmountEveryTime", "每次赠送金额", MyDataCategory.Money)
            AddField("GiveTotalCount", "赠送次数", MyDataCategory.Integer)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CMemberGradeStoreValueRuleRecord(Me)
        End Function

        Public Class CMemberGradeStoreValueRuleRecord
            Inherits TSalesRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public ReadOnly Property StoredValueAmount() As Double
                Get
                    Return DblValue("StoredValueAmount")
                End Get
            End Property
            Public Overrides Function GetDescription() As String
                Dim s As String = "充值" & CFormat.FormatMoney(StoredValueAmount) & "：首次送" & CFormat.FormatMoney(DblValue("FirstGiveAmount")) & "元"
                If DblValue("FirstGiveScoreQty") <> 0 Then s &= "、" & CFormat.FormatScoreQty(DblValue("FirstGiveScoreQty")) & "积分"
                If IntValue("GiveTotalCount") > 0 Then
                    s &= "，以后每" & IntValue("SeperateDays") & "天送" & CFormat.FormatMoney(DblValue("GiveAmountEveryTime")) & "元，共" & IntValue("GiveTotalCount") & "次"
                End If
                Return s
            End Function
        End Class
    End Class

    ''' <summary>Quick top-up bonuses of a grade (Sales_MemberGradeQuickStore): an amount band gives GivePercent % more.</summary>
    Public Class CMemberGradeQuickStoreValueTbl
        Inherits TSalesDetailTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_MemberGradeQuickStore", "快速充值")
            AddField("MemberGradeID", "级别", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("LineNumber", "行号", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("StoredValueAmountFrom", "金额从", MyDataCategory.Money)
            AddField("StoredValueAmountTo", "金额到", MyDataCategory.Money)
            AddField("GivePercent", "赠送比例(%)", MyDataCategory.Numeric)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CMemberGradeQuickStoreValueRecord(Me)
        End Function

        ''' <summary>The grade's bands (those held, else the stored ones of the grade).</summary>
        Private Function Bands() As List(Of CMemberGradeQuickStoreValueRecord)
            If Rows.Count = 0 AndAlso Trim(UserFilterWhere) <> "" Then LoadFromTable()
            Dim l As New List(Of CMemberGradeQuickStoreValueRecord)
            For i As Integer = 0 To Rows.UBound
                l.Add(CType(Rows(i), CMemberGradeQuickStoreValueRecord))
            Next
            Return l
        End Function

        ''' <summary>The band the amount falls in (from ≤ amount ≤ to); Nothing when none.</summary>
        Public Function FindByStoredValue(ByVal fAmount As Double) As CMemberGradeQuickStoreValueRecord
            For Each r As CMemberGradeQuickStoreValueRecord In Bands()
                If fAmount >= r.AmountFrom AndAlso fAmount <= r.AmountTo Then Return r
            Next
            Return Nothing
        End Function

        ''' <summary>The lowest and highest amount the bands take (0 and 0 without bands).</summary>
        Public Sub GetMinMax(ByRef fMin As Single, ByRef fMax As Single)
            Dim l As List(Of CMemberGradeQuickStoreValueRecord) = Bands()
            fMin = If(l.Count = 0, 0, CSng(l.Min(Function(r) r.AmountFrom)))
            fMax = If(l.Count = 0, 0, CSng(l.Max(Function(r) r.AmountTo)))
        End Sub

        Public Class CMemberGradeQuickStoreValueRecord
            Inherits TSalesRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public ReadOnly Property GivePercent() As Double
                Get
                    Return DblValue("GivePercent")
                End Get
            End Property
            Public ReadOnly Property AmountFrom() As Double
                Get
                    Return DblValue("StoredValueAmountFrom")
                End Get
            End Property
            Public ReadOnly Property AmountTo() As Double
                Get
                    Return DblValue("StoredValueAmountTo")
                End Get
            End Property
            Public Overrides Function GetDescription() As String
                Return "充值" & CFormat.FormatMoney(DblValue("StoredValueAmountFrom")) & "至" & CFormat.FormatMoney(DblValue("StoredValueAmountTo")) & "，赠送" & CFormat.FormatNumber2(GivePercent) & "%"
            End Function
        End Class
    End Class

    ''' <summary>Periodic management fees of a grade (Sales_MemberManagementFee), deducted per lbeMgFeeDeductType.</summary>
    Public Class CMemberManagementFeeTbl
        Inherits TSalesDetailTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_MemberManagementFee", "管理费")
            AddField("MemberGradeID", "级别", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("LineNumber", "行号", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("DeductType", "扣除周期", MyDataCategory.Integer)
            AddField("DayOfWeek", "星期", MyDataCategory.Integer)
            AddField("DeductDateTime", "扣除时间", MyDataCategory.DateTime)
            AddField("DeductActionType", "扣除对象", MyDataCategory.Integer)
            AddField("DeductValue", "扣除数量", MyDataCategory.Numeric)
            With Fields("DeductType").ComboBoxFillItems
                .Add(lbeMgFeeDeductType.year, "每年")
                .Add(lbeMgFeeDeductType.weekAndDay, "每周")
                .Add(lbeMgFeeDeductType.day, "每天")
                .Add(lbeMgFeeDeductType.monthAndDay, "每年某月某日")
                .Add(lbeMgFeeDeductType.month, "每月")
            End With
            With Fields("DayOfWeek").ComboBoxFillItems
                For i As Integer = 0 To 6
                    .Add(i, WeekdayName(i + 1, False, FirstDayOfWeek.Sunday))
                Next
            End With
            With Fields("DeductActionType").ComboBoxFillItems
                .Add(0, "储值")
                .Add(1, "积分")
            End With
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CMemberManagementFeeRecord(Me)
        End Function

        Public Class CMemberManagementFeeRecord
            Inherits TSalesRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public Overrides Function GetDescription() As String
                Dim d As Date = DateValue("DeductDateTime")
                Dim s As String
                Select Case CType(IntValue("DeductType"), lbeMgFeeDeductType)
                    Case lbeMgFeeDeductType.day : s = "每天" & d.ToString("HH:mm")
                    Case lbeMgFeeDeductType.weekAndDay : s = "每周" & Table.Fields("DayOfWeek").ComboBoxFillItems.GetValue(IntValue("DayOfWeek")) & d.ToString("HH:mm")
                    Case lbeMgFeeDeductType.month : s = "每月" & d.ToString("dd日HH:mm")
                    Case lbeMgFeeDeductType.monthAndDay : s = "每年" & d.ToString("MM月dd日HH:mm")
                    Case Else : s = d.ToString("yyyy-MM-dd HH:mm")
                End Select
                Return s & "扣除" & Table.Fields("DeductActionType").ComboBoxFillItems.GetValue(IntValue("DeductActionType")) & CFormat.FormatNumber2(DblValue("DeductValue"))
            End Function
        End Class
    End Class
End Namespace
