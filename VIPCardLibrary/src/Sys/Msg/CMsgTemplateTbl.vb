Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnDragTree
Imports VIPCardLibrary.Enums

Namespace Sys.Msg
    ''' <summary>
    ''' Message templates (Sys_MsgTemplate). A template's text holds keywords in braces ("{姓名}"),
    ''' the texts of the fields of the member, order, shop and user records (and the summary words);
    ''' a template related to a function (ReleatedFuncID) is the message that function sends.
    ''' </summary>
    Public Class CMsgTemplateTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_MsgTemplate", "短信模板")
            AddField("MsgTemplateID", "编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer)
            AddField("TemplateName", "模板名称", MyDataCategory.General)
            AddField("TemplateType", "模板类型", MyDataCategory.Integer)
            AddField("TemplateContent", "模板内容", MyDataCategory.General)
            AddField("DefaultContent", "默认内容", MyDataCategory.General)
            AddField("ReleatedFuncID", "相关功能", MyDataCategory.Integer)
            AddField("Enabled", "启用", MyDataCategory.Flag)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
            UserFilterWhere = "RegisterID=" & VIPApp.RegisterID
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CMsgTemplateRecord(Me)
        End Function

        Public ReadOnly Property MsgKeyWordOwner_Member() As CMsgKeyWordOwner
            Get
                Return New CMsgKeyWordOwner(CMsgSender.CreateTable(App, "CMemberTbl", False, False))
            End Get
        End Property
        Public ReadOnly Property MsgKeyWordOwner_Sales() As CMsgKeyWordOwner
            Get
                Return New CMsgKeyWordOwner(CMsgSender.CreateTable(App, "CSalesOrderHeaderTbl"))
            End Get
        End Property
        Public ReadOnly Property MsgKeyWordOwner_Shop() As CMsgKeyWordOwner
            Get
                Return New CMsgKeyWordOwner(New Sales.CShopTbl(App))
            End Get
        End Property
        Public ReadOnly Property MsgKeyWordOwner_Worker() As CMsgKeyWordOwner
            Get
                Return New CMsgKeyWordOwner(New HumanResources.CUserTbl(App))
            End Get
        End Property
        Public ReadOnly Property MsgKeyWordOwner_Summary() As CMsgKeyWordOwner
            Get
                Return New CMsgKeyWordOwner(CMsgKeyWordOwner.SummaryKeyWords)
            End Get
        End Property

        Public Class CMsgTemplateRecord
            Inherits TVIPCardRecord
            Implements ITreeViewMgrTreeNode

            ''' <summary>The form's own object kept with the record (its tree node).</summary>
            Public Property Tag As Object

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                FieldValue("RegisterID") = VIPApp.RegisterID
                FieldValue("Enabled") = 1
            End Sub

            ''' <summary>Template keys start at 100: the tree names its category nodes by the (small) type values.</summary>
            Protected Overrides Function OnGetNewID(ByVal oField As TFieldBase) As Long
                Return Math.Max(MyBase.OnGetNewID(oField), 100)
            End Function

            Public Property MsgTemplateID() As Integer
                Get
                    Return IntValue("MsgTemplateID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("MsgTemplateID") = value
                End Set
            End Property
            Public Property TemplateName() As String
                Get
                    Return StrValue("TemplateName")
                End Get
                Set(ByVal value As String)
                    FieldValue("TemplateName") = value
                End Set
            End Property
            Public Property TemplateType() As lbeMsgTemplateType
                Get
                    Return CType(IntValue("TemplateType"), lbeMsgTemplateType)
                End Get
                Set(ByVal value As lbeMsgTemplateType)
                    FieldValue("TemplateType") = CInt(value)
                End Set
            End Property
            Public Property TemplateContent() As String
                Get
                    Return StrValue("TemplateContent")
                End Get
                Set(ByVal value As String)
                    FieldValue("TemplateContent") = value
                End Set
            End Property
            Public Property DefaultContent() As String
                Get
                    Return StrValue("DefaultContent")
                End Get
                Set(ByVal value As String)
                    FieldValue("DefaultContent") = value
                End Set
            End Property
            Public Property ReleatedFuncID() As Integer
                Get
                    Return IntValue("ReleatedFuncID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("ReleatedFuncID") = value
                End Set
            End Property
            Public ReadOnly Property Enabled() As Boolean
                Get
                    Return IntValue("Enabled") <> 0
                End Get
            End Property

            Public Overrides Function Submit() As Boolean
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function

            Public Function GetNodeText() As String Implements ITreeViewMgrTreeNode.GetNodeText
                Return TemplateName
            End Function
            Public Function GetNodeKey() As String Implements ITreeViewMgrTreeNode.GetNodeKey
                Return CStr(MsgTemplateID)
            End Function
            Public Function GetParentNodeKey() As String Implements ITreeViewMgrTreeNode.GetParentNodeKey
                Return CStr(CInt(TemplateType))
            End Function
            Public Function GetNodeImageIndex() As Integer Implements ITreeViewMgrTreeNode.GetNodeImageIndex
                Return 0
            End Function
        End Class
    End Class

    ''' <summary>
    ''' The keywords one kind of record gives a template: the texts of its table's fields (or the
    ''' summary words), and their values in a record.
    ''' </summary>
    Public Class CMsgKeyWordOwner
        Public Shared ReadOnly SummaryKeyWords() As String = {"当前日期", "当前时间", "公司名称"}
        Private ReadOnly m_KeyWords As New List(Of String)

        Public Sub New(ByVal oTable As Object)
            Dim oTbl As TTableBase = TryCast(oTable, TTableBase)
            If oTbl Is Nothing Then Return
            For i As Integer = 0 To oTbl.Fields.UBound
                If oTbl.Fields(i).IsTableField AndAlso oTbl.Fields(i).MyDataCategory <> MyDataCategory.Binary AndAlso Not m_KeyWords.Contains(oTbl.Fields(i).Text) Then m_KeyWords.Add(oTbl.Fields(i).Text)
            Next
        End Sub
        Public Sub New(ByVal asKeyWords() As String)
            m_KeyWords.AddRange(asKeyWords)
        End Sub

        Public ReadOnly Property GetIntKeyValueList() As TIntKeyValueList
            Get
                Dim l As New TIntKeyValueList
                For i As Integer = 0 To m_KeyWords.Count - 1
                    l.Add(i + 1, m_KeyWords(i))
                Next
                Return l
            End Get
        End Property

        ''' <summary>Puts the record's values in place of its fields' keywords ("{姓名}" → the name).</summary>
        Public Shared Function ReplaceKeyWords(ByVal sText As String, ByVal oRecord As TRecordBase) As String
            If oRecord Is Nothing Then Return sText
            For i As Integer = 0 To oRecord.Fields.UBound
                Dim f As TField = oRecord.Fields(i)
                If f.Text <> "" AndAlso f.MyDataCategory <> MyDataCategory.Binary Then
                    Dim sValue As String = f.FormatedText()
                    If (f.MyDataCategory = MyDataCategory.Date OrElse f.MyDataCategory = MyDataCategory.DateTime) AndAlso IsDate(f.Value) Then sValue = CFormat.FormatDate(CDate(f.Value))
                    If (f.MyDataCategory = MyDataCategory.Money) AndAlso IsNumeric(f.Value) Then sValue = CFormat.FormatMoney(f.Value)
                    sText = sText.Replace("{" & f.Text & "}", sValue)
                End If
            Next
            Return sText
        End Function
    End Class
End Namespace
