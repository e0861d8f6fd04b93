Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnDragTree

Namespace Products
    ''' <summary>
    ''' Gifts members exchange for points (Prod_Gift): NeedScoreQty points each, at most
    ''' MaxExchangeQty per member, Quantity in stock.
    ''' </summary>
    Public Class CGiftTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase, ByVal bLoadFillItems As Boolean)
            MyBase.New(oApp, "Prod_Gift", "礼品")
            AddField("GiftID", "礼品编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("ShopID", "店铺", MyDataCategory.Integer)
            AddField("GiftCategoryID", "礼品类别", MyDataCategory.Integer)
            AddField("GiftName", "礼品名称", MyDataCategory.General)
            AddField("NeedScoreQty", "所需积分", MyDataCategory.Numeric)
            AddField("MaxExchangeQty", "最大兑换数量", MyDataCategory.Numeric)
            AddField("Quantity", "库存数量", MyDataCategory.Numeric)
            AddField("CutOffDate", "截止日期", MyDataCategory.Date)
            AddField("PhotoFileID", "图片", MyDataCategory.Integer).ShowInGrid = False
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            If bLoadFillItems Then
                Fields("ShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
                Dim l As New TIntKeyValueList
                Dim t As DataTable = New CGiftCategoryTbl(oApp).GetDataTable()
                If t IsNot Nothing Then
                    For Each r As DataRow In t.Rows
                        l.Add(CInt(r("GiftCategoryID")), CStr(r("CategoryName") & ""))
                    Next
                End If
                Fields("GiftCategoryID").ComboBoxFillItems = l
            End If
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CGiftRecord(Me)
        End Function

        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Return MergeWhere_And(MyBase.OnGetBaseWhere(sTableAlias), If(sTableAlias = "", "", sTableAlias & ".") & "RegisterID=" & VIPApp.RegisterID)
        End Function

        ''' <summary>The ID when such a gift is on offer (not deleted), otherwise 0.</summary>
        Public Function GetGiftID(ByVal nGiftID As Integer) As Integer
            Dim r As CGiftRecord = CType(NewRecord(lbeRecordState.rsModified), CGiftRecord)
            r.GiftID = nGiftID
            If Not r.GetDetail() OrElse r.IntValue("DeleteFlag") <> 0 Then Return 0
            Return nGiftID
        End Function

        Public Class CGiftRecord
            Inherits TVIPCardRecord
            Implements ITreeViewMgrTreeNode
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            ''' <summary>
            ''' A node of the gift tree (opScoreExchangeGift), named by the GiftID under its category:
            ''' "name(points)", with 已过期 after the cut-off date, as the form's double click reads it.
            ''' </summary>
            Public Function GetNodeText() As String Implements ITreeViewMgrTreeNode.GetNodeText
                Dim v As Object = FieldValue("CutOffDate")
                Return GiftName & "(" & NeedScoreQty & ")" & If(IsDate(v) AndAlso CDate(v) < Today, "已过期", "")
            End Function
            Public Function GetNodeKey() As String Implements ITreeViewMgrTreeNode.GetNodeKey
                Return CStr(GiftID)
            End Function
            Public Function GetParentNodeKey() As String Implements ITreeViewMgrTreeNode.GetParentNodeKey
                Return "C" & CStr(GiftCategoryID)
            End Function
            Public Function GetNodeImageIndex() As Integer Implements ITreeViewMgrTreeNode.GetNodeImageIndex
                Return 1
            End Function
            Public Property GiftID() As Integer
                Get
                    Return IntValue("GiftID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("GiftID") = value
                End Set
            End Property
            Public ReadOnly Property GiftName() As String
                Get
                    Return StrValue("GiftName")
                End Get
            End Property
            Public Property ShopID() As Integer
                Get
                    Return IntValue("ShopID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("ShopID") = value
                End Set
            End Property
            Public Property GiftCategoryID() As Integer
                Get
                    Return IntValue("GiftCategoryID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("GiftCategoryID") = value
                End Set
            End Property
            Public ReadOnly Property NeedScoreQty() As Double
                Get
                    Return Val(FieldValue("NeedScoreQty") & "")
                End Get
            End Property
            Public ReadOnly Property MaxExchangeQty() As Double
                Get
                    Return Val(FieldValue("MaxExchangeQty") & "")
                End Get
            End Property
            Public ReadOnly Property Quantity() As Double
                Get
                    Return Val(FieldValue("Quantity") & "")
                End Get
            End Property

            ''' <summary>
            ''' nQty of the gift were exchanged: the stock goes down by them. More than the stock
            ''' is refused with an error in DB.Errors (the caller's transaction then rolls back).
            ''' </summary>
            Public Function UpdateCoreData(ByVal nQty As Double) As Boolean
                If Not GetDetail() Then
                    DB.Errors.Add(2101, "CGiftRecord.UpdateCoreData", "礼品不存在！")
                    Return False
                End If
                If Quantity < nQty Then
                    DB.Errors.Add(2102, "CGiftRecord.UpdateCoreData", GiftName & " 库存不足（库存 " & Quantity & "，兑换 " & nQty & "）！")
                    Return False
                End If
                FieldValue("Quantity") = Quantity - nQty
                FieldValue("Modify_Date") = Now
                SetModified()
                Return SubmitFields("Quantity", "Modify_Date")
            End Function

            Public Overrides Function Submit() As Boolean
                If RecordState = lbeRecordState.rsAdded Then
                    FieldValue("RegisterID") = VIPApp.RegisterID
                    If ShopID = 0 Then ShopID = VIPApp.OpShopID
                End If
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class
    End Class

    ''' <summary>Gift categories (Prod_GiftCategory).</summary>
    Public Class CGiftCategoryTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Prod_GiftCategory", "礼品类别")
            AddField("GiftCategoryID", "类别编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("CategoryName", "类别名称", MyDataCategory.General).IsUnique = True
            AddField("CategoryNote", "备注", MyDataCategory.General)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CGiftCategoryRecord(Me)
        End Function

        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Return MergeWhere_And(MyBase.OnGetBaseWhere(sTableAlias), If(sTableAlias = "", "", sTableAlias & ".") & "RegisterID=" & VIPApp.RegisterID)
        End Function

        Public Class CGiftCategoryRecord
            Inherits TVIPCardRecord
            Implements ITreeViewMgrTreeNode
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            ''' <summary>A node of the gift tree (opScoreExchangeGift), keyed "C" + ID apart from the gifts' IDs.</summary>
            Public Function GetNodeText() As String Implements ITreeViewMgrTreeNode.GetNodeText
                Return StrValue("CategoryName")
            End Function
            Public Function GetNodeKey() As String Implements ITreeViewMgrTreeNode.GetNodeKey
                Return "C" & IntValue("GiftCategoryID")
            End Function
            Public Function GetParentNodeKey() As String Implements ITreeViewMgrTreeNode.GetParentNodeKey
                Return "0"
            End Function
            Public Function GetNodeImageIndex() As Integer Implements ITreeViewMgrTreeNode.GetNodeImageIndex
                Return 0
            End Function
            Public Overrides Function Submit() As Boolean
                If RecordState = lbeRecordState.rsAdded Then FieldValue("RegisterID") = VIPApp.RegisterID
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class
    End Class

    ''' <summary>How many of each gift a member has exchanged (Prod_MemberGiftQty); MaxExchangeQty caps it.</summary>
    Public Class CMemberGiftQtyTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase, ByVal bLoadFillItems As Boolean)
            MyBase.New(oApp, "Prod_MemberGiftQty", "会员礼品兑换数量")
            AddField("MemberID", "会员", MyDataCategory.Integer, True)
            AddField("GiftID", "礼品", MyDataCategory.Integer, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("CurrentQty", "已兑换数量", MyDataCategory.Numeric)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CMemberGiftQtyRecord(Me)
        End Function

        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Return MergeWhere_And(MyBase.OnGetBaseWhere(sTableAlias), If(sTableAlias = "", "", sTableAlias & ".") & "RegisterID=" & VIPApp.RegisterID)
        End Function

        Public Class CMemberGiftQtyRecord
            Inherits TVIPCardRecord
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
            Public Property GiftID() As Integer
                Get
                    Return IntValue("GiftID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("GiftID") = value
                End Set
            End Property
            Public ReadOnly Property CurrentQty() As Double
                Get
                    Return Val(FieldValue("CurrentQty") & "")
                End Get
            End Property
            ''' <summary>Reads the member's count of the gift; none yet: 0.</summary>
            Public Overrides Function GetDetail() As Boolean
                Dim b As Boolean = MyBase.GetDetail()
                If Not b Then FieldValue("CurrentQty") = 0
                Return b
            End Function
            ''' <summary>The member exchanged nQty more of the gift.</summary>
            Public Function AddConsumedQty(ByVal nMemberID As Integer, ByVal nGiftID As Integer, ByVal nQty As Double) As Boolean
                MemberID = nMemberID
                GiftID = nGiftID
                If GetDetail() Then SetModified() Else SetAdded()
                FieldValue("CurrentQty") = CurrentQty + nQty
                FieldValue("RegisterID") = VIPApp.RegisterID
                FieldValue("Modify_Date") = Now
                Return Submit()
            End Function
        End Class
    End Class

    ''' <summary>Counts of products members hold (Prod_MemberProductQty).</summary>
    Public Class CMemberProductQtyTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase, ByVal bLoadFillItems As Boolean)
            MyBase.New(oApp, "Prod_MemberProductQty", "会员商品数量")
            AddField("MemberID", "会员", MyDataCategory.Integer, True)
            AddField("ProductID", "商品", MyDataCategory.Integer, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer)
            AddField("CurrentQty", "数量", MyDataCategory.Numeric)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Return MergeWhere_And(MyBase.OnGetBaseWhere(sTableAlias), If(sTableAlias = "", "", sTableAlias & ".") & "RegisterID=" & VIPApp.RegisterID)
        End Function
    End Class
End Namespace
