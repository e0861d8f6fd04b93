Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Sys
    ''' <summary>
    ''' The pages of the navigation screen (Sys_NavigateHeader): a title, the function it opens,
    ''' the groups that see it and the drawn page (NavContent, a saved lbDrawEngine page).
    ''' </summary>
    Public Class CNavigateHeaderTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            Me.New(oApp, "Sys_NavigateHeader", "导航")
        End Sub

        Protected Sub New(ByVal oApp As TApplicationBase, ByVal sTableName As String, ByVal sTableText As String)
            MyBase.New(oApp, sTableName, sTableText)
            AddField("NavigateID", "编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer)
            AddField("NavigateName", "导航名称", MyDataCategory.General)
            AddField("RelatedFuncID", "相关功能", MyDataCategory.Integer)
            AddField("GroupIDList", "用户组", MyDataCategory.General)
            AddField("NavContent", "导航内容", MyDataCategory.Binary)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CNavigateHeaderRecord(Me)
        End Function

        ''' <summary>The tenant's navigation pages for a combo (key NavigateID, text NavigateName).</summary>
        Public ReadOnly Property NavigateComboBoxFillItems() As TIntKeyValueList
            Get
                Return TenantComboBoxFillItems("NavigateID", "NavigateName")
            End Get
        End Property

        ''' <summary>The names of the groups in a comma list of GroupIDs ("1,3" → "系统管理员,收银员").</summary>
        Public Function GetGroupIDListDesc(ByVal vGroupIDList As Object) As String
            Dim oGroups As New HumanResources.CUGroupTbl(App)
            Dim l As New List(Of String)
            For Each s As String In CStr(If(IsDBNull(vGroupIDList), "", vGroupIDList)).Split(","c)
                If Trim(s) = "" Then Continue For
                Dim oRec As HumanResources.CUGroupTbl.CUGroupRecord = CType(oGroups.NewRecord(), HumanResources.CUGroupTbl.CUGroupRecord)
                oRec.GroupID = CInt(Val(s))
                If oGroups.LoadRecordByFields(oRec, "GroupID") Then l.Add(oRec.GroupName)
            Next
            Return String.Join(",", l.ToArray())
        End Function

        Public Class CNavigateHeaderRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public Property NavigateID() As Integer
                Get
                    Return IntValue("NavigateID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("NavigateID") = value
                End Set
            End Property
            Public ReadOnly Property RelatedFuncID() As Integer
                Get
                    Return IntValue("RelatedFuncID")
                End Get
            End Property
            ''' <summary>The drawn page; Nothing when the record holds none.</summary>
            Public Property NavContent() As Byte()
                Get
                    Dim v As Object = FieldValue("NavContent")
                    If v Is Nothing OrElse IsDBNull(v) Then Return Nothing
                    Return CType(v, Byte())
                End Get
                Set(ByVal value As Byte())
                    FieldValue("NavContent") = value
                End Set
            End Property
            Public Function GetButtonText() As String
                Return StrValue("NavigateName")
            End Function
        End Class
    End Class

    ''' <summary>The steps of the first-use guide (Sys_FirstNavNotice), drawn like navigation pages.</summary>
    Public Class CFirstNavNoticeTbl
        Inherits CNavigateHeaderTbl

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_FirstNavNotice", "首次使用向导")
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CFirstNavNoticeRecord(Me)
        End Function

        Public Class CFirstNavNoticeRecord
            Inherits CNavigateHeaderRecord
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub
        End Class
    End Class
End Namespace
