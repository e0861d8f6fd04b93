Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnDragTree

Namespace Sales
    ''' <summary>
    ''' The records of a table found by their key value as well as by index (a view over the
    ''' table's own Rows); HasKeyList keeps an index of the keys.
    ''' </summary>
    Public Class TKeyedRecordList
        Private ReadOnly m_Table As TTableBase
        Private ReadOnly m_KeyField As String
        Private m_bHasKeyList As Boolean
        Private m_Keys As Dictionary(Of String, TRecordBase)
        Private m_nIndexedCount As Integer = -1

        Public Sub New(ByVal oTable As TTableBase, ByVal sKeyField As String)
            m_Table = oTable
            m_KeyField = sKeyField
        End Sub

        Default Public ReadOnly Property Item(ByVal nIndex As Integer) As TRecordBase
            Get
                Return m_Table.Rows(nIndex)
            End Get
        End Property
        Public Function Count() As Integer
            Return m_Table.Rows.Count
        End Function
        Public Function UBound() As Integer
            Return m_Table.Rows.UBound
        End Function
        Public Sub Clear()
            m_Table.Rows.Clear()
        End Sub
        Public Sub Remove(ByVal nIndex As Integer)
            m_Table.Rows.Remove(nIndex)
        End Sub
        ''' <summary>Adds the record; nIndex ≥ 0 puts it at that index instead of the end.</summary>
        Public Sub AddObject(ByVal oRecord As TRecordBase, Optional ByVal nIndex As Integer = -1)
            If nIndex < 0 OrElse nIndex > m_Table.Rows.UBound Then
                m_Table.Rows.AddObject(oRecord)
                Return
            End If
            Dim l As New List(Of TRecordBase)
            For i As Integer = 0 To m_Table.Rows.UBound
                If i = nIndex Then l.Add(oRecord)
                l.Add(m_Table.Rows(i))
            Next
            m_Table.Rows.Clear()
            For Each r As TRecordBase In l
                m_Table.Rows.AddObject(r)
            Next
            m_nIndexedCount = -1
        End Sub

        Public Property HasKeyList() As Boolean
            Get
                Return m_bHasKeyList
            End Get
            Set(ByVal value As Boolean)
                m_bHasKeyList = value
                m_nIndexedCount = -1
            End Set
        End Property

        ''' <summary>The record whose key value is vKey (Nothing when none).</summary>
        Public Function FindByKey(ByVal vKey As Object) As TRecordBase
            Dim sKey As String = CStr(vKey)
            If m_bHasKeyList Then
                If m_nIndexedCount <> m_Table.Rows.Count Then
                    m_Keys = New Dictionary(Of String, TRecordBase)
                    For i As Integer = 0 To m_Table.Rows.UBound
                        m_Keys(CStr(m_Table.Rows(i).FieldValue(m_KeyField))) = m_Table.Rows(i)
                    Next
                    m_nIndexedCount = m_Table.Rows.Count
                End If
                Dim r As TRecordBase = Nothing
                m_Keys.TryGetValue(sKey, r)
                Return r
            End If
            For i As Integer = 0 To m_Table.Rows.UBound
                If CStr(m_Table.Rows(i).FieldValue(m_KeyField)) = sKey Then Return m_Table.Rows(i)
            Next
            Return Nothing
        End Function
        Public Function ContainsKey(ByVal vKey As Object) As Boolean
            Return FindByKey(vKey) IsNot Nothing
        End Function
    End Class

    ''' <summary>
    ''' Members with their introducers (IntroducerID) as a tree: loads the members below one
    ''' member or the chain above it, level by level.
    ''' </summary>
    Public Class CMemberTreeNodeTbl
        Inherits TSalesTable

        Private ReadOnly m_Rows As TKeyedRecordList

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_Member", "会员")
            AddField("MemberID", "会员编号", MyDataCategory.Integer, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer)
            AddField("CardNo", "卡号", MyDataCategory.General)
            AddField("MemberName", "姓名", MyDataCategory.General)
            AddField("MemberGradeID", "会员级别", MyDataCategory.Integer)
            AddField("IntroducerID", "介绍人", MyDataCategory.Integer)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag)
            m_Rows = New TKeyedRecordList(Me, "MemberID")
        End Sub

        Public Shadows ReadOnly Property Rows() As TKeyedRecordList
            Get
                Return m_Rows
            End Get
        End Property

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CMemberTreeNodeRecord(Me)
        End Function

        ''' <summary>Reads the members the where-clause selects (the filter set for the call only).</summary>
        Friend Function LoadWhere(ByVal sWhere As String) As List(Of TRecordBase)
            Dim sOld As String = UserFilterWhere
            UserFilterWhere = sWhere
            Dim t As DataTable = GetDataTable()
            UserFilterWhere = sOld
            Dim l As New List(Of TRecordBase)
            If t Is Nothing Then Return l
            For Each dr As DataRow In t.Rows
                Dim r As TRecordBase = NewRecord(lbeRecordState.rsModified)
                r.GetValuesFromDataRow(dr)
                l.Add(r)
            Next
            Return l
        End Function

        ''' <summary>Adds the members introduced by nMemberID, their own introduced members and so on, nMaxLevels deep.</summary>
        Public Sub LoadAllLowerMembers(ByVal nMemberID As Integer, ByVal nMaxLevels As Integer)
            LoadLowerMembers(nMemberID, nMaxLevels, Me)
        End Sub
        ''' <summary>The IDs of the members below nMemberID, level by level (their records go to oAddTo when given).</summary>
        Friend Function LoadLowerMembers(ByVal nMemberID As Integer, ByVal nMaxLevels As Integer, ByVal oAddTo As CMemberTreeNodeTbl) As List(Of Integer)
            Dim oAll As New List(Of Integer)
            Dim oSeen As New HashSet(Of Integer) From {nMemberID}
            Dim oLevel As New List(Of Integer) From {nMemberID}
            For n As Integer = 1 To nMaxLevels
                If oLevel.Count = 0 Then Exit For
                Dim oNext As New List(Of Integer)
                For Each r As TRecordBase In LoadWhere("a.IntroducerID in (" & String.Join(",", oLevel) & ")")
                    Dim nID As Integer = CInt(r.FieldValue("MemberID"))
                    If Not oSeen.Add(nID) Then Continue For
                    oNext.Add(nID)
                    oAll.Add(nID)
                    If oAddTo IsNot Nothing Then oAddTo.m_Rows.AddObject(r)
                Next
                oLevel = oNext
            Next
            Return oAll
        End Function

        ''' <summary>Adds the introducer of nMemberID, that member's introducer and so on, nMaxLevels up.</summary>
        Public Sub LoadAllIntroducersExtend(ByVal nMemberID As Integer, ByVal nMaxLevels As Integer)
            Dim oSeen As New HashSet(Of Integer) From {nMemberID}
            Dim nID As Integer = nMemberID
            For n As Integer = 1 To nMaxLevels
                Dim l As List(Of TRecordBase) = LoadWhere("a.MemberID=" & CStr(nID))
                If l.Count = 0 Then Exit For
                nID = CInt(l(0).FieldValue("IntroducerID"))
                If nID <= 0 OrElse Not oSeen.Add(nID) Then Exit For
                Dim lUp As List(Of TRecordBase) = LoadWhere("a.MemberID=" & CStr(nID))
                If lUp.Count = 0 Then Exit For
                m_Rows.AddObject(lUp(0))
            Next
        End Sub

        Public Class CMemberTreeNodeRecord
            Inherits TSalesRecord
            Implements ITreeViewMgrTreeNode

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

            ''' <summary>Takes the values of a member record.</summary>
            Public Sub CopyFromExtend(ByVal oMemberRecord As CMemberTbl.CMemberRecord)
                CopyFrom(oMemberRecord)
            End Sub

            Public Function GetNodeText() As String Implements ITreeViewMgrTreeNode.GetNodeText
                Return StrValue("CardNo") & " " & StrValue("MemberName")
            End Function
            Public Function GetNodeKey() As String Implements ITreeViewMgrTreeNode.GetNodeKey
                Return CStr(MemberID)
            End Function
            Public Function GetParentNodeKey() As String Implements ITreeViewMgrTreeNode.GetParentNodeKey
                Return CStr(IntValue("IntroducerID"))
            End Function
            Public Function GetNodeImageIndex() As Integer Implements ITreeViewMgrTreeNode.GetNodeImageIndex
                Return 0
            End Function
        End Class
    End Class

    ''' <summary>
    ''' A member's team (the members below it by introducer) with their balances and, for a
    ''' period, the stored value and points they gained; the Team* values sum a member and
    ''' everyone below.
    ''' </summary>
    Public Class CMemberTeamTbl
        Inherits CMemberTbl

        Private ReadOnly m_Rows As TKeyedRecordList

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, True, True)
            For Each sName As String In New String() {"PeriodStoredValueAmount", "PeriodStoredScoreQty", "TeamStoredValueAmount", "TeamStoredScoreQty", "TeamAccTotalScoreQty", "TeamPdStoredValueAmount", "TeamPdStoredScoreQty"}
                AddField(New TFormulaField(Me, sName, sName, MyDataCategory.Numeric))
            Next
            Fields("PeriodStoredValueAmount").Text = "期间储值"
            Fields("PeriodStoredScoreQty").Text = "期间积分"
            Fields("TeamStoredValueAmount").Text = "团队储值"
            Fields("TeamStoredScoreQty").Text = "团队积分"
            Fields("TeamAccTotalScoreQty").Text = "团队累计积分"
            Fields("TeamPdStoredValueAmount").Text = "团队期间储值"
            Fields("TeamPdStoredScoreQty").Text = "团队期间积分"
            m_Rows = New TKeyedRecordList(Me, "MemberID")
        End Sub

        Public Shadows ReadOnly Property Rows() As TKeyedRecordList
            Get
                Return m_Rows
            End Get
        End Property

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CMemberTeamRecord(Me)
        End Function

        ''' <summary>The member nMemberID and the members below it, nMaxLevels deep.</summary>
        Public Sub LoadAllLowerMembers(ByVal nMemberID As Integer, ByVal nMaxLevels As Integer)
            Dim oIDs As List(Of Integer) = New CMemberTreeNodeTbl(App).LoadLowerMembers(nMemberID, nMaxLevels, Nothing)
            oIDs.Insert(0, nMemberID)
            Dim sOld As String = UserFilterWhere
            UserFilterWhere = "a.MemberID in (" & String.Join(",", oIDs) & ")"
            LoadFromTable()
            UserFilterWhere = sOld
        End Sub

        ''' <summary>Sums each loaded member's history between dStart and dEnd into its Period* values.</summary>
        Public Sub FillPeriodData(ByVal dStart As Date, ByVal dEnd As Date)
            Dim p1 As New TFieldBase("dStart", "", MyDataCategory.DateTime) With {.Value = dStart}
            Dim p2 As New TFieldBase("dEnd", "", MyDataCategory.DateTime) With {.Value = dEnd}
            Dim p3 As New TFieldBase("nRegisterID", "", MyDataCategory.Integer) With {.Value = VIPApp.RegisterID}
            Dim t As DataTable = DB.GetDataTable("select MemberID, sum(StoredValueAmount) as V, sum(StoredScoreQty) as S from Sales_MemberStoredValHistory where DeleteFlag=0 and RegisterID=@nRegisterID and StoredDate between @dStart and @dEnd group by MemberID", New TFieldBase() {p3, p1, p2})
            Dim d As New Dictionary(Of Integer, DataRow)
            If t IsNot Nothing Then
                For Each r As DataRow In t.Rows
                    d(CInt(r("MemberID"))) = r
                Next
            End If
            For i As Integer = 0 To m_Rows.UBound
                Dim oRec As CMemberTeamRecord = CType(m_Rows(i), CMemberTeamRecord)
                Dim r As DataRow = Nothing
                If d.TryGetValue(oRec.MemberID, r) Then
                    oRec.PeriodStoredValueAmount = CDbl(r("V"))
                    oRec.PeriodStoredScoreQty = CDbl(r("S"))
                Else
                    oRec.PeriodStoredValueAmount = 0
                    oRec.PeriodStoredScoreQty = 0
                End If
            Next
        End Sub

        Public Class CMemberTeamRecord
            Inherits CMemberRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Private Function N(ByVal sName As String) As Double
                Return DblValue(sName)
            End Function
            Public Property StoredValueAmount() As Double
                Get
                    Return N("StoredValueAmount")
                End Get
                Set(ByVal value As Double)
                    FieldValue("StoredValueAmount") = value
                End Set
            End Property
            Public Property StoredScoreQty() As Double
                Get
                    Return N("StoredScoreQty")
                End Get
                Set(ByVal value As Double)
                    FieldValue("StoredScoreQty") = value
                End Set
            End Property
            Public Property AccTotalScoreQty() As Double
                Get
                    Return N("AccTotalScoreQty")
                End Get
                Set(ByVal value As Double)
                    FieldValue("AccTotalScoreQty") = value
                End Set
            End Property
            Public Property PeriodStoredValueAmount() As Double
                Get
                    Return N("PeriodStoredValueAmount")
                End Get
                Set(ByVal value As Double)
                    FieldValue("PeriodStoredValueAmount") = value
                End Set
            End Property
            Public Property PeriodStoredScoreQty() As Double
                Get
                    Return N("PeriodStoredScoreQty")
                End Get
                Set(ByVal value As Double)
                    FieldValue("PeriodStoredScoreQty") = value
                End Set
            End Property
            Public ReadOnly Property TeamStoredValueAmount() As Double
                Get
                    Return N("TeamStoredValueAmount")
                End Get
            End Property
            Public ReadOnly Property TeamStoredScoreQty() As Double
                Get
                    Return N("TeamStoredScoreQty")
                End Get
            End Property
            Public ReadOnly Property TeamAccTotalScoreQty() As Double
                Get
                    Return N("TeamAccTotalScoreQty")
                End Get
            End Property
            Public ReadOnly Property TeamPdStoredValueAmount() As Double
                Get
                    Return N("TeamPdStoredValueAmount")
                End Get
            End Property
            Public ReadOnly Property TeamPdStoredScoreQty() As Double
                Get
                    Return N("TeamPdStoredScoreQty")
                End Get
            End Property

            Public Sub EmptyTeamValues()
                For Each sName As String In New String() {"TeamStoredValueAmount", "TeamStoredScoreQty", "TeamAccTotalScoreQty", "TeamPdStoredValueAmount", "TeamPdStoredScoreQty"}
                    FieldValue(sName) = 0
                Next
            End Sub
            ''' <summary>Adds a team member's own values to this member's team values.</summary>
            Public Sub IncreaseTeamValues(ByVal oMember As CMemberTeamRecord)
                FieldValue("TeamStoredValueAmount") = TeamStoredValueAmount + oMember.StoredValueAmount
                FieldValue("TeamStoredScoreQty") = TeamStoredScoreQty + oMember.StoredScoreQty
                FieldValue("TeamAccTotalScoreQty") = TeamAccTotalScoreQty + oMember.AccTotalScoreQty
                FieldValue("TeamPdStoredValueAmount") = TeamPdStoredValueAmount + oMember.PeriodStoredValueAmount
                FieldValue("TeamPdStoredScoreQty") = TeamPdStoredScoreQty + oMember.PeriodStoredScoreQty
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' Introducer bonus rules (Sales_IntroducerRule): when a member of level Lvl below an
    ''' introducer buys at least MinSalesAmountLtd, the introducer gets MemtionValue points
    ''' (MemtionType 0: a fixed number, 1: a percentage of the amount).
    ''' </summary>
    Public Class CIntroducerRuleTbl
        Inherits TSalesTable

        Public Sub New(ByVal oApp As TApplicationBase, ByVal bLoadFillItems As Boolean)
            MyBase.New(oApp, "Sales_IntroducerRule", "介绍人奖励规则")
            AddField("RuleID", "编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("Lvl", "下线级数", MyDataCategory.Integer).IsUnique = True
            AddField("MinSalesAmountLtd", "最低消费金额", MyDataCategory.Money)
            AddField("MemtionType", "奖励方式", MyDataCategory.Integer)
            AddField("MemtionValue", "奖励值", MyDataCategory.Numeric)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            With Fields("MemtionType").ComboBoxFillItems
                .Add(0, "固定积分")
                .Add(1, "按消费金额比例(%)")
            End With
            If bLoadFillItems Then
                For i As Integer = 1 To 9
                    Fields("Lvl").ComboBoxFillItems.Add(i, "第" & i & "级下线")
                Next
            End If
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CIntroducerRuleRecord(Me)
        End Function
        Public Overrides Function NewTable() As TTableBase
            Return New CIntroducerRuleTbl(App, Fields("Lvl").HasComboBoxFillItems())
        End Function

        Public Class CIntroducerRuleRecord
            Inherits TSalesRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub
        End Class
    End Class
End Namespace
