Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums

Namespace Sys
    ''' <summary>
    ''' The user's expand tables (Sys_SysTable): one per kind (members, consumption items, gifts),
    ''' holding extra columns the user defines (Sys_SysField) and the layout of their editors. The
    ''' physical table is made when its first field is added (TableCreated).
    ''' </summary>
    Public Class CSysTableTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_SysTable", "扩展表")
            AddField("TableID", "编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer)
            AddField("TableType", "类型", MyDataCategory.Integer)
            AddField("TableName", "表名称", MyDataCategory.General)
            AddField("TableCreated", "已创建", MyDataCategory.Integer)
            AddField("EditorColumns", "编辑列数", MyDataCategory.Integer)
            AddField("DefaultEditorHeight", "编辑框高度", MyDataCategory.Integer)
            AddField("EditorRowSep", "行间距", MyDataCategory.Integer)
            AddField("EditorColumnSep", "列间距", MyDataCategory.Integer)
            AddField("EditorLabelWidth", "标签宽度", MyDataCategory.Integer)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
            UserFilterWhere = "RegisterID=" & VIPApp.RegisterID
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CSysTableRecord(Me)
        End Function

        ''' <summary>The index in Rows of the tenant's table of this kind (rows read again); -1 when none.</summary>
        Public Function FindByTableType(ByVal eType As lbeTableType) As Integer
            LoadFromTable()
            For i As Integer = 0 To Rows.UBound
                If CType(Rows(i), CSysTableRecord).TableType = eType Then Return i
            Next
            Return -1
        End Function

        Public Class CSysTableRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                FieldValue("RegisterID") = VIPApp.RegisterID
                FieldValue("TableCreated") = 0
                FieldValue("EditorColumns") = 2
                FieldValue("DefaultEditorHeight") = 21
                FieldValue("EditorRowSep") = 4
                FieldValue("EditorColumnSep") = 8
                FieldValue("EditorLabelWidth") = 80
            End Sub

            Public Property TableID() As Integer
                Get
                    Return IntValue("TableID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("TableID") = value
                End Set
            End Property
            Public Property TableType() As lbeTableType
                Get
                    Return CType(IntValue("TableType"), lbeTableType)
                End Get
                Set(ByVal value As lbeTableType)
                    FieldValue("TableType") = CInt(value)
                End Set
            End Property
            Public Property TableName() As String
                Get
                    Return StrValue("TableName")
                End Get
                Set(ByVal value As String)
                    FieldValue("TableName") = value
                End Set
            End Property
            Public Property TableCreated() As Integer
                Get
                    Return IntValue("TableCreated")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("TableCreated") = value
                End Set
            End Property

            Public Overrides Function Submit() As Boolean
                FieldValue("Modify_Date") = Now
                Dim b As Boolean = MyBase.Submit()
                If b Then RecordState = lbeRecordState.rsModified
                Return b
            End Function
        End Class
    End Class

    ''' <summary>The columns the user defines on an expand table (Sys_SysField); the column is F&lt;FieldID&gt;.</summary>
    Public Class CSysFieldTbl
        Inherits TVIPCardTable
        Private ReadOnly m_SysTableRecord As CSysTableTbl.CSysTableRecord

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oSysTableRecord As CSysTableTbl.CSysTableRecord)
            MyBase.New(oApp, "Sys_SysField", "扩展字段")
            m_SysTableRecord = oSysTableRecord
            AddField("FieldID", "编号", MyDataCategory.Identity, True)
            AddField("TableID", "扩展表", MyDataCategory.Integer).ShowInGrid = False
            AddField("FieldText", "字段名称", MyDataCategory.General)
            AddField("FieldType", "类型", MyDataCategory.Integer)
            AddField("DataLength", "长度", MyDataCategory.Integer)
            AddField("CanRepeated", "允许重复", MyDataCategory.Flag)
            AddField("AllowNull", "允许为空", MyDataCategory.Flag)
            AddField("ShowInGrid", "表格中显示", MyDataCategory.Flag)
            AddField("IsSearchField", "查询字段", MyDataCategory.Flag)
            AddField("EditorType", "编辑方式", MyDataCategory.Integer)
            AddField("EditorWidthMode", "宽度方式", MyDataCategory.Integer)
            AddField("EditorWidth", "宽度", MyDataCategory.Integer)
            AddField("EditorHeightMode", "高度方式", MyDataCategory.Integer)
            AddField("EditorHeight", "高度", MyDataCategory.Integer)
            AddField("ValueList", "选择项", MyDataCategory.General)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            Dim l As TIntKeyValueList = Fields("FieldType").ComboBoxFillItems
            For i As Integer = 0 To CCreateTableSql.FieldTypeTexts.Length - 1
                l.Add(i, CCreateTableSql.FieldTypeTexts(i))
            Next
            UserFilterWhere = "TableID=" & If(oSysTableRecord Is Nothing, 0, oSysTableRecord.TableID)
        End Sub

        Public ReadOnly Property SysTableRecord() As CSysTableTbl.CSysTableRecord
            Get
                Return m_SysTableRecord
            End Get
        End Property

        Public Overrides Function NewTable() As TTableBase
            Return New CSysFieldTbl(App, m_SysTableRecord)
        End Function

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CSysFieldRecord(Me)
        End Function

        Public Class CSysFieldRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                Dim oSysTable As CSysTableTbl.CSysTableRecord = CType(oTable, CSysFieldTbl).SysTableRecord
                If oSysTable IsNot Nothing Then FieldValue("TableID") = oSysTable.TableID
                FieldValue("FieldType") = 0
                FieldValue("DataLength") = 50
                FieldValue("CanRepeated") = 1
                FieldValue("AllowNull") = 1
                FieldValue("ShowInGrid") = 1
            End Sub

            Public ReadOnly Property FieldID() As Integer
                Get
                    Return IntValue("FieldID")
                End Get
            End Property

            Public Overrides Function Submit() As Boolean
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class
    End Class

    ''' <summary>
    ''' The DDL of an expand table (Firebird): the table of each kind with the key of the row it
    ''' extends, one column F&lt;FieldID&gt; per user field.
    ''' </summary>
    Public Class CCreateTableSql
        Public Shared ReadOnly FieldTypeTexts() As String = {"文本", "整数", "数值", "日期", "是/否"}
        Private ReadOnly m_App As TApplicationBase
        Private ReadOnly m_TableType As lbeTableType
        Private ReadOnly m_TableID As Integer

        Public Sub New(ByVal oApp As TApplicationBase, ByVal eTableType As lbeTableType, ByVal nTableID As Integer)
            m_App = oApp
            m_TableType = eTableType
            m_TableID = nTableID
        End Sub
        Public Sub New(ByVal oSysTableRecord As CSysTableTbl.CSysTableRecord)
            Me.New(oSysTableRecord.App, oSysTableRecord.TableType, oSysTableRecord.TableID)
        End Sub

        ''' <summary>The physical table of an expand kind and the key column of the row it extends.</summary>
        Public Shared Function GetExpandTableName(ByVal eType As lbeTableType) As String
            Select Case eType
                Case lbeTableType.Member : Return "Sales_MemberExpand"
                Case lbeTableType.Consumption : Return "Prod_ProductExpand"
                Case Else : Return "Prod_GiftExpand"
            End Select
        End Function
        Public Shared Function GetExpandKeyName(ByVal eType As lbeTableType) As String
            If eType = lbeTableType.Member Then Return "MemberID"
            Return "ProductID"
        End Function
        Public Shared Function GetColumnName(ByVal nFieldID As Integer) As String
            Return "F" & nFieldID
        End Function

        Public ReadOnly Property TableName() As String
            Get
                Return GetExpandTableName(m_TableType)
            End Get
        End Property

        Public Function GetCreateScript() As String
            Return "CREATE TABLE " & TableName & " (" & GetExpandKeyName(m_TableType) & " INTEGER NOT NULL, RegisterID INTEGER, Modify_Date TIMESTAMP)"
        End Function
        Public ReadOnly Property PrimaryKeyScript() As String
            Get
                Return "ALTER TABLE " & TableName & " ADD CONSTRAINT PK_" & TableName & " PRIMARY KEY (" & GetExpandKeyName(m_TableType) & ")"
            End Get
        End Property
        ''' <summary>Adds the user field's column: text VARCHAR(DataLength), integer, numeric, date, yes/no.</summary>
        Public Function GetAddFieldScript(ByVal oField As CSysFieldTbl.CSysFieldRecord) As String
            Dim sType As String
            Select Case oField.IntValue("FieldType")
                Case 1 : sType = "INTEGER"
                Case 2 : sType = "NUMERIC(18,4)"
                Case 3 : sType = "TIMESTAMP"
                Case 4 : sType = "SMALLINT DEFAULT 0"
                Case Else : sType = "VARCHAR(" & Math.Max(1, oField.IntValue("DataLength")) & ")"
            End Select
            Return "ALTER TABLE " & TableName & " ADD " & GetColumnName(oField.FieldID) & " " & sType
        End Function
        Public Function GetDeleteFieldScript(ByVal nFieldID As Integer) As String
            Return "ALTER TABLE " & TableName & " DROP " & GetColumnName(nFieldID)
        End Function
        Public Function GetDropTableScript() As String
            Return "DROP TABLE " & TableName
        End Function
    End Class
End Namespace
