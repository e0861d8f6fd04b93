Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums

Namespace HumanResources
    ''' <summary>
    ''' The employees (HR_Worker): number, name, shop and position; sales workers earn commissions,
    ''' pointable workers can be chosen by name by the customer. A user account (HR_User) is made
    ''' for a worker who logs on.
    ''' </summary>
    Public Class CWorkerTbl
        Inherits TVIPCardTable
        Private ReadOnly m_ShopIDs As New List(Of String)
        Private ReadOnly m_OnlyActive As Boolean

        ''' <summary>How the grid shows the check box column of the workers.</summary>
        Public Class CGridOpArgs
            Public Property InsertCheckedColumnAtFirst As Boolean = True
            Public Property EditableCheckedColumn As Boolean = True
        End Class
        Public ReadOnly Property GridOpArgs As New CGridOpArgs

        ''' <summary>
        ''' The tenant's workers: of every shop (bAllShops) or of the user's shop and the shops under
        ''' it; bOnlyActive leaves out the stopped ones.
        ''' </summary>
        Public Sub New(ByVal oApp As TApplicationBase, ByVal bAllShops As Boolean, ByVal oUser As CUserTbl.CUserRecord, ByVal bOnlyActive As Boolean)
            MyBase.New(oApp, "HR_Worker", "职员")
            AddField("WorkerID", "职员编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer)
            AddField("WorkerNo", "工号", MyDataCategory.General).IsUnique = True
            AddField("WorkerName", "姓名", MyDataCategory.General)
            AddField("PosiID", "职位", MyDataCategory.Integer)
            AddField("Sex", "性别", MyDataCategory.Integer)
            AddField("MobilePhoneNo", "手机", MyDataCategory.General)
            AddField("IsSalesWorker", "销售员", MyDataCategory.Flag)
            AddField("CanBePointed", "可点钟", MyDataCategory.Flag)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("State", "状态", MyDataCategory.Integer)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            Fields("ShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
            Fields("PosiID").ComboBoxFillItems = CWKTypeTbl.gPosiComboBoxFillItems(oApp, 0)
            With Fields("Sex").ComboBoxFillItems
                .Add(lbeSex.Male, "男")
                .Add(lbeSex.Female, "女")
            End With
            With Fields("IsSalesWorker").ComboBoxFillItems
                .Add(lbeYesNo.No, "否")
                .Add(lbeYesNo.Yes, "是")
            End With
            Fields("CanBePointed").ComboBoxFillItems = Fields("IsSalesWorker").ComboBoxFillItems
            Fields("State").ComboBoxFillItems = VIPApp.GetSysFillItems("State")

            If Not bAllShops AndAlso oUser IsNot Nothing Then
                Dim oShops As Sales.CShopTbl = oUser.GetAllLevelShops()
                For i As Integer = 0 To oShops.Rows.UBound
                    m_ShopIDs.Add(CStr(CType(oShops.Rows(i), Sales.CShopTbl.CShopRecord).ShopID))
                Next
                If m_ShopIDs.Count = 0 Then m_ShopIDs.Add(CStr(oUser.OpShopID))
            End If
            m_OnlyActive = bOnlyActive
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CWorkerRecord(Me)
        End Function

        ''' <summary>The tenant, shop and state filter of the table (DeleteFlag too).</summary>
        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Dim p As String = If(sTableAlias = "", "", sTableAlias & ".")
            Dim sWhere As String = MergeWhere_And(MyBase.OnGetBaseWhere(sTableAlias), p & "RegisterID=" & VIPApp.RegisterID)
            If m_ShopIDs.Count > 0 Then sWhere = MergeWhere_And(sWhere, p & "ShopID in (" & String.Join(",", m_ShopIDs.ToArray()) & ")")
            If m_OnlyActive Then sWhere = MergeWhere_And(sWhere, p & "State=0")
            Return sWhere
        End Function

        ''' <summary>The workers an enquiry offers: sales workers, pointable workers, or all.</summary>
        Public Function GetWorkerUserWhere(ByVal eType As lbeWorkerEnquiryType) As String
            Select Case eType
                Case lbeWorkerEnquiryType.wetSales
                    Return "IsSalesWorker=1"
                Case lbeWorkerEnquiryType.点钟会员
                    Return "CanBePointed=1"
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>The workers for a combo (key WorkerID, text WorkerNo), an empty item first when bAddEmptyItem.</summary>
        Public Function SalesWorkerIDComboBoxFillItems(ByVal bAddEmptyItem As Boolean) As TIntKeyValueList
            Dim l As New TIntKeyValueList
            If bAddEmptyItem Then l.Add(0, "")
            Dim t As DataTable = GetDataTable()
            If t IsNot Nothing Then
                For Each r As DataRow In t.Rows
                    l.Add(CInt(r("WorkerID")), CStr(r("WorkerNo")), If(IsDBNull(r("WorkerName")), "", CStr(r("WorkerName"))))
                Next
            End If
            Return l
        End Function

        Public Class CWorkerRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                FieldValue("RegisterID") = VIPApp.RegisterID
                FieldValue("State") = 0
            End Sub

            Public ReadOnly Property WorkerID() As Integer
                Get
                    Return IntValue("WorkerID")
                End Get
            End Property
            Public ReadOnly Property WorkerNo() As String
                Get
                    Return StrValue("WorkerNo")
                End Get
            End Property
            Public ReadOnly Property WorkerName() As String
                Get
                    Return StrValue("WorkerName")
                End Get
            End Property
        End Class
    End Class

    ''' <summary>Positions of the workers (HR_WKType), per shop; shop 0 = every shop.</summary>
    Public Class CWKTypeTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "HR_WKType", "职位")
            AddField("PosiID", "职位编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer)
            AddField("PosiName", "职位名称", MyDataCategory.General)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            Fields("ShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
        End Sub

        ''' <summary>The positions of the shop and the common ones (key PosiID, text PosiName); every shop's when nShopID is 0.</summary>
        Public Shared Function gPosiComboBoxFillItems(ByVal oApp As TApplicationBase, ByVal nShopID As Integer) As TIntKeyValueList
            Dim oTbl As New CWKTypeTbl(oApp)
            Dim oRec As TRecordBase = oTbl.NewRecord()
            oRec.FieldValue("RegisterID") = CType(oApp, TCommonApplicationLib).RegisterID
            Dim l As New TIntKeyValueList
            Dim t As DataTable = oTbl.GetDataTableByFields(oRec, "RegisterID")
            If t Is Nothing Then Return l
            For Each r As DataRow In t.Select("", "PosiID")
                Dim nShop As Integer = If(IsDBNull(r("ShopID")), 0, CInt(r("ShopID")))
                If nShopID = 0 OrElse nShop = 0 OrElse nShop = nShopID Then l.Add(CInt(r("PosiID")), CStr(r("PosiName")))
            Next
            Return l
        End Function
    End Class
End Namespace
