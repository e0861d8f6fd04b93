Imports lbDataAccessHelper.lbnDataAccess

Namespace Global.lbDataAccessHelper.lbnDBConvert
    Namespace DataTypes
        ''' <summary>Kinds of the user-defined field types (CSysFieldTbl.FieldType).</summary>
        Public Class TMyDataType
            Public Shared Function GetDataCategory(ByVal eType As MyDataTEnum) As MyDataCategory
                Select Case eType
                    Case MyDataTEnum.lbeDataT_date, MyDataTEnum.lbeDataT_DateTime
                        Return MyDataCategory.Date
                    Case MyDataTEnum.lbeDataT_single, MyDataTEnum.lbeDataT_Double, MyDataTEnum.lbeDataT_DefaultVal
                        Return MyDataCategory.Numeric
                    Case MyDataTEnum.lbeDataT_Bit, MyDataTEnum.lbeDataT_Boolean, MyDataTEnum.lbeDataT_short, MyDataTEnum.lbeDataT_int64, MyDataTEnum.lbeDataT_ShortDesc
                        Return MyDataCategory.Integer
                    Case MyDataTEnum.lbeDataT_LongByteArr, MyDataTEnum.lbeDataT_NClob
                        Return MyDataCategory.Binary
                    Case Else
                        Return MyDataCategory.General
                End Select
            End Function
        End Class
        ''' <summary>Maps MS SQL column types to Firebird column types.</summary>
        Public Class TFireBirdDataTypeManager
            Public Function GetTypeText(ByVal sMsType As String, ByVal nLength As Integer, ByVal nPrecision As Integer, ByVal nScale As Integer) As String
                Select Case LCase(sMsType)
                    Case "int" : Return "integer"
                    Case "smallint", "tinyint", "bit" : Return "smallint"
                    Case "bigint" : Return "bigint"
                    Case "decimal", "numeric", "money", "smallmoney" : Return "numeric(" & Math.Min(If(nPrecision > 0, nPrecision, 18), 18) & "," & nScale & ")"
                    Case "float", "real" : Return "double precision"
                    Case "datetime", "smalldatetime", "datetime2", "date" : Return "timestamp"
                    Case "image", "varbinary", "binary", "ntext", "text" : Return "blob"
                    Case "char", "nchar" : Return "char(" & Math.Max(nLength, 1) & ")"
                    Case Else : Return "varchar(" & If(nLength > 0, nLength, 4000) & ")"
                End Select
            End Function
        End Class
    End Namespace

    Namespace MsSql
        ''' <summary>A query whose rows the convert form shows.</summary>
        Public Class CMSQueryTbl
            Private m_App As TApplicationBase
            Private m_Sql As String
            Public Sub New(ByVal oApp As TApplicationBase, ByVal sSql As String)
                m_App = oApp : m_Sql = sSql
            End Sub
            Public Function GetDataTable() As DataTable
                Return m_App.DB.GetDataTable(m_Sql)
            End Function
        End Class
        ''' <summary>The user tables of an MS SQL database.</summary>
        Public Class CMSTableNameTbl
            Private m_App As TApplicationBase
            Public Sub New(ByVal oApp As TApplicationBase)
                m_App = oApp
            End Sub
            Public Function AllTableNameItems() As TIntKeyValueList
                Dim l As New TIntKeyValueList
                Dim t As DataTable = m_App.DB.GetDataTable("select TABLE_NAME from INFORMATION_SCHEMA.TABLES where TABLE_TYPE='BASE TABLE' order by TABLE_NAME")
                If t IsNot Nothing Then
                    For i As Integer = 0 To t.Rows.Count - 1
                        l.Add(i + 1, CStr(t.Rows(i)(0)))
                    Next
                End If
                Return l
            End Function
        End Class
        ''' <summary>Columns, indexes and identity column of one MS SQL table, with Firebird types.</summary>
        Public Class CMSTableDefine
            Public ReadOnly FieldTbl As CMSQueryTbl
            Public ReadOnly IndexTbl As CMSQueryTbl
            Public ReadOnly IndentifyTbl As CMSQueryTbl
            Public Sub New(ByVal oApp As TApplicationBase, ByVal sTableName As String, ByVal oTypeManager As DataTypes.TFireBirdDataTypeManager)
                Dim n As String = oApp.DB.AddC(sTableName)
                FieldTbl = New CMSQueryTbl(oApp, "select COLUMN_NAME, DATA_TYPE, CHARACTER_MAXIMUM_LENGTH, NUMERIC_PRECISION, NUMERIC_SCALE, IS_NULLABLE, COLUMN_DEFAULT from INFORMATION_SCHEMA.COLUMNS where TABLE_NAME=" & n & " order by ORDINAL_POSITION")
                IndexTbl = New CMSQueryTbl(oApp, "select i.name as INDEX_NAME, c.name as COLUMN_NAME, i.is_unique, i.is_primary_key from sys.indexes i join sys.index_columns ic on ic.object_id=i.object_id and ic.index_id=i.index_id join sys.columns c on c.object_id=ic.object_id and c.column_id=ic.column_id where i.object_id=object_id(" & n & ")")
                IndentifyTbl = New CMSQueryTbl(oApp, "select name as COLUMN_NAME, seed_value, increment_value from sys.identity_columns where object_id=object_id(" & n & ")")
            End Sub
        End Class
    End Namespace
End Namespace
