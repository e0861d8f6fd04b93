Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Sys
    ''' <summary>Help of the functions (Sys_HelpInfo): developer and user documents (rich text) per version, profession and function.</summary>
    Public Class CHelpInfoTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_HelpInfo", "帮助信息")
            AddField("VersionID", "版本", MyDataCategory.Integer, True)
            AddField("ProfessionID", "行业", MyDataCategory.Integer, True)
            AddField("FuncID", "功能", MyDataCategory.Integer, True)
            AddField("DevelopDoc", "开发文档", MyDataCategory.Binary)
            AddField("UserDoc", "用户文档", MyDataCategory.Binary)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CHelpInfoRecord(Me)
        End Function

        Public Class CHelpInfoRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public Property VersionID() As Integer
                Get
                    Return IntValue("VersionID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("VersionID") = value
                End Set
            End Property
            Public Property ProfessionID() As Integer
                Get
                    Return IntValue("ProfessionID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("ProfessionID") = value
                End Set
            End Property
            Public Property FuncID() As Integer
                Get
                    Return IntValue("FuncID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("FuncID") = value
                End Set
            End Property
            Public Property DevelopDoc() As Byte()
                Get
                    Dim v As Object = FieldValue("DevelopDoc")
                    If v Is Nothing OrElse IsDBNull(v) Then Return Nothing
                    Return CType(v, Byte())
                End Get
                Set(ByVal value As Byte())
                    FieldValue("DevelopDoc") = value
                End Set
            End Property
            Public Property UserDoc() As Byte()
                Get
                    Dim v As Object = FieldValue("UserDoc")
                    If v Is Nothing OrElse IsDBNull(v) Then Return Nothing
                    Return CType(v, Byte())
                End Get
                Set(ByVal value As Byte())
                    FieldValue("UserDoc") = value
                End Set
            End Property

            ''' <summary>Reads the help of the key; a stored help is then updated, not inserted, by SubmitExtend.</summary>
            Public Overrides Function GetDetail() As Boolean
                If Not MyBase.GetDetail() Then Return False
                SetModified()
                Return True
            End Function

            Public Overrides Function Submit() As Boolean
                FieldValue("Modify_Date") = Now
                Dim b As Boolean = MyBase.Submit()
                If b Then SetModified()
                Return b
            End Function
        End Class
    End Class

    ''' <summary>Template files of the functions (Sys_TemplateFile), e.g. the Excel layout an import reads.</summary>
    Public Class CTemplateFileTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_TemplateFile", "模板文件")
            AddField("RegisterID", "注册号", MyDataCategory.Integer, True).ShowInGrid = False
            AddField("VersionID", "版本", MyDataCategory.Integer, True)
            AddField("ProfessionID", "行业", MyDataCategory.Integer, True)
            AddField("FuncID", "功能", MyDataCategory.Integer, True)
            AddField("FileTitle", "文件名", MyDataCategory.General)
            AddField("TemplateFile", "文件", MyDataCategory.Binary).ShowInGrid = False
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        ''' <summary>The rows into the grid, the trades by name (the list is read when the rows are first shown).</summary>
        Public Overrides Sub FillGrid(ByVal grd As beldeLio.NetGrid, ByVal nStartRow As Integer, ByVal nEndRow As Integer)
            If Not Fields("ProfessionID").HasComboBoxFillItems Then Fields("ProfessionID").ComboBoxFillItems = New VIPServer.Registry.CProfessionTbl(App).ActivedProfessionIDFillItems()
            MyBase.FillGrid(grd, nStartRow, nEndRow)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CTemplateFileRecord(Me)
        End Function

        Public Class CTemplateFileRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public Property RegisterID() As Integer
                Get
                    Return IntValue("RegisterID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("RegisterID") = value
                End Set
            End Property
            Public Property VersionID() As Integer
                Get
                    Return IntValue("VersionID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("VersionID") = value
                End Set
            End Property
            Public Property ProfessionID() As Integer
                Get
                    Return IntValue("ProfessionID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("ProfessionID") = value
                End Set
            End Property
            Public Property FuncID() As Integer
                Get
                    Return IntValue("FuncID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("FuncID") = value
                End Set
            End Property
            Public Property FileTitle() As String
                Get
                    Return StrValue("FileTitle")
                End Get
                Set(ByVal value As String)
                    FieldValue("FileTitle") = value
                End Set
            End Property
            Public Property TemplateFile() As Byte()
                Get
                    Dim v As Object = FieldValue("TemplateFile")
                    If v Is Nothing OrElse IsDBNull(v) Then Return Nothing
                    Return CType(v, Byte())
                End Get
                Set(ByVal value As Byte())
                    FieldValue("TemplateFile") = value
                End Set
            End Property

            ''' <summary>Writes the stored file to sFileName; False when the record holds none.</summary>
            Public Function SaveToFile(ByVal sFileName As String) As Boolean
                If TemplateFile Is Nothing Then Return False
                IO.File.WriteAllBytes(sFileName, TemplateFile)
                Return True
            End Function

            Public Overrides Function Submit() As Boolean
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class
    End Class

    ''' <summary>Types of the program tasks (Sys_ProgramTaskType).</summary>
    Public Class CProgramTaskTypeTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_ProgramTaskType", "任务类型")
            AddField("TaskTypeID", "编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("TaskTypeText", "任务类型", MyDataCategory.General)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
            UserFilterWhere = "RegisterID=" & VIPApp.RegisterID
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CProgramTaskTypeRecord(Me)
        End Function

        ''' <summary>The task types for a combo (key TaskTypeID), an item 0 "全部" first when bAddAllItem.</summary>
        Public Function TaskTypeComboBoxFillItems(ByVal bAddAllItem As Boolean) As TIntKeyValueList
            Dim l As New TIntKeyValueList
            If bAddAllItem Then l.Add(0, "全部")
            Dim t As DataTable = GetDataTable()
            If t IsNot Nothing Then
                For Each r As DataRow In t.Rows
                    l.Add(CInt(r("TaskTypeID")), CStr(r("TaskTypeText")))
                Next
            End If
            Return l
        End Function

        Public Class CProgramTaskTypeRecord
            Inherits TVIPCardRecord
            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                FieldValue("RegisterID") = VIPApp.RegisterID
            End Sub
            Public Overrides Function Submit() As Boolean
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class
    End Class

    ''' <summary>Program tasks (Sys_ProgramTask): the task's text and its solution are rich-text files (Sys_File).</summary>
    Public Class CProgramTaskTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase, Optional ByVal bFillItems As Boolean = True)
            MyBase.New(oApp, "Sys_ProgramTask", "程序任务")
            AddField("TaskID", "编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("TaskTypeID", "任务类型", MyDataCategory.Integer)
            AddField("TaskName", "任务名称", MyDataCategory.General)
            AddField("SharedWithAll", "共享", MyDataCategory.Flag)
            AddField("TaskState", "状态", MyDataCategory.Integer)
            AddField("TaskStartDate", "开始日期", MyDataCategory.Date)
            AddField("TaskDays", "天数", MyDataCategory.Integer)
            AddField("TaskNote", "备注", MyDataCategory.General)
            AddField("FileID", "任务说明", MyDataCategory.Integer).ShowInGrid = False
            AddField("SovledFileID", "解决方案", MyDataCategory.Integer).ShowInGrid = False
            AddField("UserID", "用户", MyDataCategory.Integer).ShowInGrid = False
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
            With Fields("TaskState").ComboBoxFillItems
                .Add(0, "未开始")
                .Add(1, "进行中")
                .Add(2, "已完成")
            End With
            If bFillItems Then Fields("TaskTypeID").ComboBoxFillItems = New CProgramTaskTypeTbl(oApp).TaskTypeComboBoxFillItems(False)
        End Sub

        ''' <summary>The tenant's tasks: the user's own and the shared ones.</summary>
        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Dim p As String = If(sTableAlias = "", "", sTableAlias & ".")
            Dim sUser As String = If(VIPApp.CurrentUser Is Nothing, "0", CStr(VIPApp.CurrentUser.UserID))
            Return MergeWhere_And(MyBase.OnGetBaseWhere(sTableAlias), p & "RegisterID=" & VIPApp.RegisterID & " and (" & p & "SharedWithAll=1 or " & p & "UserID=" & sUser & ")")
        End Function

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CProgramTaskRecord(Me)
        End Function

        Public Class CProgramTaskRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                FieldValue("RegisterID") = VIPApp.RegisterID
                If VIPApp.CurrentUser IsNot Nothing Then FieldValue("UserID") = VIPApp.CurrentUser.UserID
                FieldValue("TaskState") = 0
                FieldValue("TaskStartDate") = Today
            End Sub

            Public Property FileID() As Integer
                Get
                    Return IntValue("FileID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("FileID") = value
                End Set
            End Property
            Public Property SovledFileID() As Integer
                Get
                    Return IntValue("SovledFileID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("SovledFileID") = value
                End Set
            End Property

            Public Overrides Function Submit() As Boolean
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class
    End Class
End Namespace
