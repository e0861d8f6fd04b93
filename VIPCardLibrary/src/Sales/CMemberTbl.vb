Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums

Namespace Sales
    ''' <summary>
    ''' Members (Sales_Member). Their balances are in Sales_MemberData (MemberDataTbl), their
    ''' user-defined fields in the expand table Sales_MemberExpand (ExpandTbl, when it exists).
    ''' bLoadFillItems fills the combo lists (grade, shop); bWithMemberData adds the balance
    ''' columns of the member data (alias b) to the table's select.
    ''' </summary>
    Public Class CMemberTbl
        Inherits TSalesTable

        Public Event DataChangedEvent()

        Public Const C_ValidityForever As Integer = 0
        Public Const C_ValidityDay As Integer = 1
        Public Const C_ValidityMonth As Integer = 2
        Public Const C_ValidityYear As Integer = 3
        Private Shared ReadOnly s_DataColumns() As String = {"StoredValueAmount", "StoredScoreQty", "AccTotalScoreQty", "ConsumedCount", "ConsumedAmount", "LastConsumedDate"}

        Private m_bWithMemberData As Boolean
        Private m_MemberDataTbl As CMemberDataTbl
        Private m_ExpandTbl As CMemberExpandTbl
        Private m_bExpandChecked As Boolean
        Private m_MemberProductInventoryTbl As TVIPCardTable
        Private ReadOnly m_HookedControls As New List(Of Control)
        Private Shared s_DefaultTbl As CMemberTbl

        Public Sub New(ByVal oApp As TApplicationBase, ByVal bLoadFillItems As Boolean, ByVal bWithMemberData As Boolean)
            MyBase.New(oApp, "Sales_Member", "会员")
            m_bWithMemberData = bWithMemberData
            AddField("MemberID", "会员编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("CardNo", "卡号", MyDataCategory.General).IsUnique = True
            AddField("SubCardNo", "副卡号", MyDataCategory.General)
            AddField("MemberName", "姓名", MyDataCategory.General)
            AddField("MemberGradeID", "会员级别", MyDataCategory.Integer)
            AddField("ShopID", "开卡店面", MyDataCategory.Integer)
            AddField("Sex", "性别", MyDataCategory.Integer)
            AddField("Birthday", "生日", MyDataCategory.Date)
            AddField("BirthdayType", "生日类型", MyDataCategory.Integer)
            AddField("wkidno", "身份证号", MyDataCategory.General)
            AddField("PasswordHash", "密码", MyDataCategory.General).ShowInGrid = False
            AddField("IntroducerID", "介绍人", MyDataCategory.Integer).ShowInGrid = False
            AddField("SalesPersonWorkerID", "开卡员工", MyDataCategory.Integer)
            AddField("MobilePhoneNo", "手机", MyDataCategory.General)
            AddField("PhoneNo", "电话", MyDataCategory.General)
            AddField("AddressLine1", "地址", MyDataCategory.General)
            AddField("AddressLine2", "地址2", MyDataCategory.General)
            AddField("AddressLine3", "地址3", MyDataCategory.General)
            AddField("AddressLine4", "地址4", MyDataCategory.General)
            AddField("PostalCode", "邮编", MyDataCategory.General)
            AddField("EmailAddress", "电子邮件", MyDataCategory.General)
            AddField("QQ", "QQ", MyDataCategory.General)
            AddField("UnitID", "单位", MyDataCategory.Integer)
            AddField("PeriodOfValidity", "有效期", MyDataCategory.Integer)
            AddField("ValidityType", "有效期类型", MyDataCategory.Integer)
            AddField("Cut_Off_Date", "截止日期", MyDataCategory.Date)
            AddField("RegisterDate", "登记日期", MyDataCategory.DateTime)
            AddField("PhotoFileID", "照片", MyDataCategory.Integer).ShowInGrid = False
            AddField("MemberNote", "备注", MyDataCategory.General)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("State", "状态", MyDataCategory.Integer)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
            AddField(New TFormulaField(Me, "Confirm_Password", "确认密码", MyDataCategory.General)).ShowInGrid = False
            AddField(New TFormulaField(Me, "IntroducerCardNo", "介绍人卡号", MyDataCategory.General)).ShowInGrid = False
            With AddField(New TFormulaField(Me, "BirthdayCalc", "出生年月", MyDataCategory.Integer))
                .ShowInGrid = False : .FieldCategory = lbeFieldCategory.OnlyWhereFiled
            End With
            With AddField(New TFormulaField(Me, "RegisterDateRecent", "最近登记", MyDataCategory.Integer))
                .ShowInGrid = False : .FieldCategory = lbeFieldCategory.OnlyWhereFiled
            End With
            If bWithMemberData Then
                AddField(New TFormulaField(Me, "StoredValueAmount", "可用储值", MyDataCategory.Money))
                AddField(New TFormulaField(Me, "StoredScoreQty", "可用积分", MyDataCategory.Numeric))
                AddField(New TFormulaField(Me, "AccTotalScoreQty", "累计积分", MyDataCategory.Numeric))
                AddField(New TFormulaField(Me, "ConsumedCount", "消费次数", MyDataCategory.Integer))
                AddField(New TFormulaField(Me, "ConsumedAmount", "消费金额", MyDataCategory.Money))
                AddField(New TFormulaField(Me, "LastConsumedDate", "最后消费", MyDataCategory.DateTime))
            End If
            With Fields("Sex").ComboBoxFillItems
                .Add(lbeSex.Male, "男")
                .Add(lbeSex.Female, "女")
            End With
            With Fields("ValidityType").ComboBoxFillItems
                .Add(C_ValidityForever, "永久")
                .Add(C_ValidityDay, "天")
                .Add(C_ValidityMonth, "月")
                .Add(C_ValidityYear, "年")
            End With
            If bLoadFillItems Then
                Fields("MemberGradeID").ComboBoxFillItems = New CMemberGradeTbl(oApp).GradeIDComboBoxFillItems()
                Fields("ShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
                Fields("SalesPersonWorkerID").ComboBoxFillItems = VIPApp.AllWorkerComboBoxFillItems
            End If
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CMemberRecord(Me)
        End Function

        ''' <summary>The member table the library's services share (no fill items, no balances).</summary>
        Public Shared Function DefaultTbl(ByVal oApp As TApplicationBase) As CMemberTbl
            If s_DefaultTbl Is Nothing OrElse s_DefaultTbl.App IsNot oApp Then s_DefaultTbl = New CMemberTbl(oApp, False, False)
            Return s_DefaultTbl
        End Function

        Protected Overrides Function OnGetSelectFieldsSegment(ByVal sTableAlias As String) As String
            Dim s As String = MyBase.OnGetSelectFieldsSegment(sTableAlias)
            If m_bWithMemberData Then
                For Each sName As String In s_DataColumns
                    s &= ",b." & sName
                Next
            End If
            Return s
        End Function
        Protected Overrides Function OnGetFromSegment(ByVal sTableAlias As String) As String
            If m_bWithMemberData AndAlso sTableAlias <> "" Then
                Return TableName & " " & sTableAlias & " left join Sales_MemberData b on b.MemberID=" & sTableAlias & ".MemberID"
            End If
            Return MyBase.OnGetFromSegment(sTableAlias)
        End Function

        ''' <summary>The balances of the members (Sales_MemberData).</summary>
        Public ReadOnly Property MemberDataTbl() As CMemberDataTbl
            Get
                If m_MemberDataTbl Is Nothing Then m_MemberDataTbl = New CMemberDataTbl(App)
                Return m_MemberDataTbl
            End Get
        End Property

        ''' <summary>The user-defined fields of the members; Nothing when no expand table was created.</summary>
        Public ReadOnly Property ExpandTbl() As CMemberExpandTbl
            Get
                If Not m_bExpandChecked Then
                    m_bExpandChecked = True
                    Dim o As New CMemberExpandTbl(App)
                    If o.Exists() Then m_ExpandTbl = o
                End If
                Return m_ExpandTbl
            End Get
        End Property
        Public ReadOnly Property MemberExpandTbl() As CMemberExpandTbl
            Get
                Return ExpandTbl
            End Get
        End Property
        Public Function HasExpandTable() As Boolean
            Return ExpandTbl IsNot Nothing
        End Function

        ''' <summary>The members' prepaid product counts (Sales_MemberProductInventory).</summary>
        Public ReadOnly Property MemberProductInventoryTbl() As TVIPCardTable
            Get
                If m_MemberProductInventoryTbl Is Nothing Then m_MemberProductInventoryTbl = New Order.CMemberProductInventoryTbl(App, Nothing)
                Return m_MemberProductInventoryTbl
            End Get
        End Property

        ''' <summary>The fields bound to an editor.</summary>
        Public ReadOnly Property ControledFields() As List(Of TField)
            Get
                Dim l As New List(Of TField)
                For i As Integer = 0 To Fields.UBound
                    If Fields(i).HasBindedControl Then l.Add(Fields(i))
                Next
                Return l
            End Get
        End Property

        ''' <summary>The columns a member grid must always show.</summary>
        Public ReadOnly Property GetMustSelectedFieldList() As List(Of String)
            Get
                Return New List(Of String) From {"MemberID", "CardNo", "MemberName", "State"}
            End Get
        End Property

        ''' <summary>The member with this mobile or phone number (first found); Nothing when none.</summary>
        Public Function FindMemberByPhoneNo(ByVal sPhoneNo As String) As CMemberRecord
            If Trim(sPhoneNo) = "" Then Return Nothing
            Dim oRec As CMemberRecord = CType(NewRecord(lbeRecordState.rsModified), CMemberRecord)
            oRec.FieldValue("MobilePhoneNo") = Trim(sPhoneNo)
            If LoadRecordByFields(oRec, "MobilePhoneNo") Then Return oRec
            oRec.FieldValue("PhoneNo") = Trim(sPhoneNo)
            If LoadRecordByFields(oRec, "PhoneNo") Then Return oRec
            Return Nothing
        End Function

        ''' <summary>Raises DataChangedEvent (and sets DataChanged) when the user edits a bound editor.</summary>
        Friend Sub HookDataChanged()
            For i As Integer = 0 To Fields.UBound
                If Not Fields(i).HasBindedControl Then Continue For
                Dim c As Control = Fields(i).BindedControl.FormControl
                If m_HookedControls.Contains(c) OrElse Not TypeOf c Is CtlTextEditor Then Continue For
                m_HookedControls.Add(c)
                AddHandler CType(c, CtlTextEditor).EditorValueChanged, AddressOf OnEditorValueChanged
            Next
        End Sub
        Private Sub OnEditorValueChanged(ByVal sender As Object, ByVal e As EventArgs)
            If IsUpdating() Then Return
            DataChanged = True
            RaiseEvent DataChangedEvent()
        End Sub

        ''' <summary>A member.</summary>
        Public Class CMemberRecord
            Inherits TSalesRecord

            Private m_MemberDataRecord As CMemberDataTbl.CMemberDataRecord
            Private m_MemberExpandRecord As CMemberExpandTbl.CMemberExpanRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public Shadows ReadOnly Property Table() As CMemberTbl
                Get
                    Return CType(MyBase.Table, CMemberTbl)
                End Get
            End Property
            Public Shadows ReadOnly Property App() As TVIPCardApplicationLib
                Get
                    Return VIPApp
                End Get
            End Property

            Public Property MemberID() As Integer
                Get
                    Return IntValue("MemberID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("MemberID") = value
                End Set
            End Property
            Public Property CardNo() As String
                Get
                    Return StrValue("CardNo")
                End Get
                Set(ByVal value As String)
                    FieldValue("CardNo") = value
                End Set
            End Property
            Public Property MemberName() As String
                Get
                    Return StrValue("MemberName")
                End Get
                Set(ByVal value As String)
                    FieldValue("MemberName") = value
                End Set
            End Property
            Public Property MemberGradeID() As Integer
                Get
                    Return IntValue("MemberGradeID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("MemberGradeID") = value
                End Set
            End Property
            Public Property State() As Integer
                Get
                    Return IntValue("State")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("State") = value
                End Set
            End Property
            Public Property IntroducerID() As Integer
                Get
                    Return IntValue("IntroducerID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("IntroducerID") = value
                End Set
            End Property
            Public Property Modify_Date() As Date
                Get
                    Return DateValue("Modify_Date")
                End Get
                Set(ByVal value As Date)
                    FieldValue("Modify_Date") = value
                End Set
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

            ''' <summary>A walk-in customer (no stored member).</summary>
            Public Overridable Function IsFIT() As Boolean
                Return MemberID <= 0
            End Function

            ''' <summary>The card's validity has run out (a cut-off date before MinUsedDate never expires).</summary>
            Public ReadOnly Property IsCutOffDate() As Boolean
                Get
                    Dim d As Date = DateValue("Cut_Off_Date")
                    Return d >= CFormat.MinUsedDate AndAlso d < CFormat.CurrentDate()
                End Get
            End Property

            ''' <summary>The cut-off date of a card opened on dStart with this record's period (永久: none).</summary>
            Public Function CalcCut_Off_Date(ByVal dStart As Date) As Object
                Return CalcCutOffDate(dStart, ValidityType, PeriodOfValidity)
            End Function
            Friend Shared Function CalcCutOffDate(ByVal dStart As Date, ByVal nValidityType As Integer, ByVal nPeriod As Integer) As Object
                Select Case nValidityType
                    Case C_ValidityDay : Return dStart.Date.AddDays(nPeriod)
                    Case C_ValidityMonth : Return dStart.Date.AddMonths(nPeriod)
                    Case C_ValidityYear : Return dStart.Date.AddYears(nPeriod)
                End Select
                Return Nothing
            End Function

            ''' <summary>The member's balances; created on first use, always for this member.</summary>
            Public ReadOnly Property MemberDataRecord() As CMemberDataTbl.CMemberDataRecord
                Get
                    If m_MemberDataRecord Is Nothing Then
                        m_MemberDataRecord = CType(Table.MemberDataTbl.NewRecord(lbeRecordState.rsModified), CMemberDataTbl.CMemberDataRecord)
                    End If
                    m_MemberDataRecord.MemberID = MemberID
                    Return m_MemberDataRecord
                End Get
            End Property
            ''' <summary>Makes the balance record of this member and reads its balances (zero when it has no row yet).</summary>
            Public Sub SafeCreateMemberData()
                MemberDataRecord.GetDetail()
            End Sub

            ''' <summary>The member's row of the expand table (Nothing without one).</summary>
            Public ReadOnly Property MemberExpandRecord() As CMemberExpandTbl.CMemberExpanRecord
                Get
                    If Table.ExpandTbl Is Nothing Then Return Nothing
                    If m_MemberExpandRecord Is Nothing Then
                        m_MemberExpandRecord = CType(Table.ExpandTbl.NewRecord(lbeRecordState.rsAdded), CMemberExpandTbl.CMemberExpanRecord)
                    End If
                    m_MemberExpandRecord.FieldValue("MemberID") = MemberID
                    Return m_MemberExpandRecord
                End Get
            End Property

            ''' <summary>The member's grade.</summary>
            Public ReadOnly Property GetGradeRecord() As CMemberGradeTbl.CMemberGradeRecord
                Get
                    Dim oTbl As New CMemberGradeTbl(App)
                    Dim oRec As CMemberGradeTbl.CMemberGradeRecord = CType(oTbl.NewRecord(lbeRecordState.rsModified), CMemberGradeTbl.CMemberGradeRecord)
                    oRec.MemberGradeID = MemberGradeID
                    oRec.GetDetail()
                    Return oRec
                End Get
            End Property

            ''' <summary>Reads the member by MemberID, or by CardNo when no MemberID is set.</summary>
            Public Overrides Function GetDetail() As Boolean
                If MemberID > 0 Then Return MyBase.GetDetail()
                If CardNo = "" Then Return False
                Return Table.LoadRecordByFields(Me, "CardNo")
            End Function
            ''' <summary>Reads the member holding card sCardNo (main or sub card).</summary>
            Public Overloads Function GetDetailExtend(ByVal sCardNo As String) As Boolean
                sCardNo = Trim(sCardNo)
                If sCardNo = "" Then Return False
                MemberID = 0
                CardNo = sCardNo
                If Table.LoadRecordByFields(Me, "CardNo") Then Return True
                FieldValue("SubCardNo") = sCardNo
                If Table.LoadRecordByFields(Me, "SubCardNo") Then Return True
                Return False
            End Function

            ''' <summary>Whether another member already holds card sCardNo.</summary>
            Public Function CheckCardNoExist(ByVal sCardNo As String) As Boolean
                Dim oRec As CMemberRecord = CType(Table.NewRecord(lbeRecordState.rsModified), CMemberRecord)
                oRec.CardNo = Trim(sCardNo)
                If Not Table.LoadRecordByFields(oRec, "CardNo") Then Return False
                Return oRec.MemberID <> MemberID
            End Function

            Public Function GetMobilePhoneNo() As String
                If StrValue("MobilePhoneNo") <> "" Then Return StrValue("MobilePhoneNo")
                Return StrValue("PhoneNo")
            End Function

            ''' <summary>A walk-in (FIT) member's state stays as it is.</summary>
            Public Overrides Function CanChangeState() As Boolean
                Return Not IsFIT()
            End Function

            ''' <summary>Stores the password's hash (MD5, hex).</summary>
            Public Sub SetPassword(ByVal sPassword As String)
                FieldValue("PasswordHash") = HashPassword(sPassword)
            End Sub
            Friend Shared Function HashPassword(ByVal sPassword As String) As String
                Using md5 As Security.Cryptography.MD5 = Security.Cryptography.MD5.Create()
                    Return BitConverter.ToString(md5.ComputeHash(Text.Encoding.UTF8.GetBytes(If(sPassword, "")))).Replace("-", "")
                End Using
            End Function

            ''' <summary>Key, tenant, shop and dates of a member about to be added.</summary>
            Public Sub GenerateValuesForNewRecord()
                If MemberID <= 0 Then MemberID = CInt(OnGetNewID(Fields("MemberID")))
                FieldValue("RegisterID") = VIPApp.RegisterID
                If IntValue("ShopID") = 0 Then FieldValue("ShopID") = VIPApp.OpShopID
                If DateValue("RegisterDate") = Date.MinValue Then FieldValue("RegisterDate") = Now
                FieldValue("Modify_Date") = Now
            End Sub

            Public Overrides Sub SetValuesToControls()
                Table.BeginUpdating()
                Try
                    MyBase.SetValuesToControls()
                Finally
                    Table.EndUpdating()
                End Try
                Table.HookDataChanged()
            End Sub

            ''' <summary>Updates the named fields (a comma-separated list) in one statement.</summary>
            Public Function SubmitExtendFields(ByVal sFieldNames As String) As Boolean
                Dim a() As String = sFieldNames.Split(","c)
                For i As Integer = 0 To a.Length - 1
                    a(i) = Trim(a(i))
                Next
                Return SubmitFields(a)
            End Function

            ''' <summary>The member and, when new, the key generated first.</summary>
            Public Overrides Function SubmitExtend(Optional ByVal bShowErrMsg As Boolean = True) As Boolean
                If RecordState = lbeRecordState.rsAdded Then GenerateValuesForNewRecord()
                Return MyBase.SubmitExtend(bShowErrMsg)
            End Function
        End Class

        ''' <summary>A walk-in customer: no stored member, empty balances.</summary>
        Public Class CMemberFITRecord
            Inherits CMemberRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                RecordState = lbeRecordState.rsUnknown
                MemberID = 0
                MemberName = "散客"
            End Sub

            Public Overrides Function IsFIT() As Boolean
                Return True
            End Function
        End Class
    End Class

    ''' <summary>Balances of the members (Sales_MemberData), one row per member.</summary>
    Public Class CMemberDataTbl
        Inherits TSalesTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_MemberData", "会员数据")
            AddField("MemberID", "会员编号", MyDataCategory.Integer, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer)
            AddField("StoredValueAmount", "可用储值", MyDataCategory.Money)
            AddField("StoredScoreQty", "可用积分", MyDataCategory.Numeric)
            AddField("AccTotalScoreQty", "累计积分", MyDataCategory.Numeric)
            AddField("ConsumedCount", "消费次数", MyDataCategory.Integer)
            AddField("ConsumedAmount", "消费金额", MyDataCategory.Money)
            AddField("LastConsumedDate", "最后消费", MyDataCategory.DateTime)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CMemberDataRecord(Me)
        End Function

        Public Class CMemberDataRecord
            Inherits TSalesRecord

            Private ReadOnly m_IncreaseData As New CIncreaseData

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
            Public Property StoredValueAmount() As Double
                Get
                    Return DblValue("StoredValueAmount")
                End Get
                Set(ByVal value As Double)
                    FieldValue("StoredValueAmount") = value
                End Set
            End Property
            Public Property StoredScoreQty() As Double
                Get
                    Return DblValue("StoredScoreQty")
                End Get
                Set(ByVal value As Double)
                    FieldValue("StoredScoreQty") = value
                End Set
            End Property
            Public ReadOnly Property AccTotalScoreQty() As Double
                Get
                    Return DblValue("AccTotalScoreQty")
                End Get
            End Property
            Public ReadOnly Property LastConsumedDate() As Date
                Get
                    Return DateValue("LastConsumedDate")
                End Get
            End Property

            ''' <summary>The change the running transaction makes to the balances.</summary>
            Public ReadOnly Property IncreaseData() As CIncreaseData
                Get
                    Return m_IncreaseData
                End Get
            End Property

            ''' <summary>Reads the balances; a member without a row has zero balances.</summary>
            Public Overrides Function GetDetail() As Boolean
                If MyBase.GetDetail() Then
                    RecordState = lbeRecordState.rsModified
                    Return True
                End If
                Dim nID As Integer = MemberID
                EmptyValues()
                MemberID = nID
                Return False
            End Function

            ''' <summary>Writes the balances: an update when the member has a row, else an insert.</summary>
            Public Overrides Function SubmitExtend(Optional ByVal bShowErrMsg As Boolean = True) As Boolean
                If CheckExist(True) Then SetModified() Else SetAdded()
                Return MyBase.SubmitExtend(bShowErrMsg)
            End Function

            ''' <summary>Writes the zero balances of a new member (nothing when it has a row).</summary>
            Public Sub SaveZeroData()
                If CheckExist(True) Then Return
                Dim nID As Integer = MemberID
                EmptyValues()
                MemberID = nID
                RecordState = lbeRecordState.rsAdded
                Submit()
                RecordState = lbeRecordState.rsModified
            End Sub

            ''' <summary>
            ''' Adds oData to the stored balances in one statement (inside the caller's
            ''' transaction; errors go to DB.Errors) and to this record. Earned points (and the
            ''' points a return takes back) count in AccTotalScoreQty; points spent do not.
            ''' A walk-in customer has no balances.
            ''' </summary>
            Public Function OnUpdateCoreData(ByVal oData As CIncreaseData) As Boolean
                If MemberID <= 0 Then Return True
                Dim dAcc As Double = 0
                If oData.StoredScoreQty > 0 OrElse oData.SalesOrderType = lbeSalesOrderType.退货单 Then dAcc = oData.StoredScoreQty
                If Not CheckExist(True) Then SaveZeroData()
                Dim pID As New TFieldBase("MemberID", "", MyDataCategory.Integer) With {.Value = MemberID}
                Dim pVal As New TFieldBase("dVal", "", MyDataCategory.Money) With {.Value = oData.StoredValueAmount}
                Dim pScore As New TFieldBase("dScore", "", MyDataCategory.Numeric) With {.Value = oData.StoredScoreQty}
                Dim pAcc As New TFieldBase("dAcc", "", MyDataCategory.Numeric) With {.Value = dAcc}
                Dim pCount As New TFieldBase("dCount", "", MyDataCategory.Integer) With {.Value = oData.ConsumedCount}
                Dim pAmount As New TFieldBase("dAmount", "", MyDataCategory.Money) With {.Value = oData.ConsumedAmount}
                Dim pDate As New TFieldBase("dNow", "", MyDataCategory.DateTime) With {.Value = Now}
                Dim sql As String = DB.UpdateHead() & "Sales_MemberData set StoredValueAmount=StoredValueAmount+@dVal,StoredScoreQty=StoredScoreQty+@dScore," &
                    "AccTotalScoreQty=AccTotalScoreQty+@dAcc,ConsumedCount=ConsumedCount+@dCount,ConsumedAmount=ConsumedAmount+@dAmount,Modify_Date=@dNow"
                If oData.ConsumedCount > 0 Then sql &= ",LastConsumedDate=@dNow"
                sql &= " where MemberID=@MemberID"
                Dim nErr As Integer = DB.Errors.Count
                Try
                    Dim cmd As lbDataAccessHelper.lbnDB.lbcCommandBase = DB.CreateUpdatingCmd(sql)
                    For Each p As TFieldBase In New TFieldBase() {pVal, pScore, pAcc, pCount, pAmount, pDate, pID}
                        cmd.AddParameter(p)
                    Next
                    cmd.Execute()
                Catch ex As Exception
                    DB.Errors.Add(1101, "CMemberDataRecord.OnUpdateCoreData", ex.Message)
                End Try
                If DB.Errors.Count > nErr Then Return False
                StoredValueAmount += oData.StoredValueAmount
                StoredScoreQty += oData.StoredScoreQty
                FieldValue("AccTotalScoreQty") = AccTotalScoreQty + dAcc
                FieldValue("ConsumedCount") = IntValue("ConsumedCount") + oData.ConsumedCount
                FieldValue("ConsumedAmount") = DblValue("ConsumedAmount") + oData.ConsumedAmount
                If oData.ConsumedCount > 0 Then FieldValue("LastConsumedDate") = pDate.Value
                Return True
            End Function

            ''' <summary>Stores today as the member's last consumption.</summary>
            Public Sub AutoSaveLastConsumeDate()
                If MemberID <= 0 Then Return
                If Not CheckExist(True) Then SaveZeroData()
                FieldValue("LastConsumedDate") = Now
                RecordState = lbeRecordState.rsModified
                SubmitFields("LastConsumedDate")
            End Sub
        End Class
    End Class

    ''' <summary>The members' user-defined fields (Sales_MemberExpand, key MemberID).</summary>
    Public Class CMemberExpandTbl
        Inherits TExpandTableTbl

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_MemberExpand", "MemberID", "会员扩展")
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CMemberExpanRecord(Me)
        End Function

        Public Class CMemberExpanRecord
            Inherits TExpandTableRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public Sub set_FieldValue(ByVal sName As String, ByVal value As Object)
                FieldValue(sName) = value
            End Sub
        End Class
    End Class
End Namespace
