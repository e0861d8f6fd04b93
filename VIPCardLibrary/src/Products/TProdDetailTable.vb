Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Products
    ''' <summary>
    ''' The rows of the owner table's current record (CurRecord) in a detail table of this area:
    ''' the owner's key field (same name here) selects them and is written into them on save.
    ''' </summary>
    Public Class TProdDetailTable
        Inherits TDetailTable

        Private ReadOnly m_Owner As TTableBase
        Private ReadOnly m_OwnerKey As String
        Private ReadOnly m_OwnerField As String

        ''' <summary>sOwnerKey: the column here holding the owner's key; sOwnerField: the owner's key field (default the same name).</summary>
        Public Sub New(ByVal oApp As TApplicationBase, ByVal oOwner As TTableBase, ByVal sOwnerKey As String, ByVal sTableName As String, Optional ByVal sTableText As String = "", Optional ByVal sOwnerField As String = "")
            MyBase.New(oApp, sTableName, sTableText)
            m_Owner = oOwner
            m_OwnerKey = sOwnerKey
            m_OwnerField = If(sOwnerField = "", sOwnerKey, sOwnerField)
        End Sub

        ''' <summary>The owner's current key (0 when it has no current record).</summary>
        Friend Function OwnerKeyValue() As Long
            If m_Owner Is Nothing OrElse m_Owner.CurRecord Is Nothing Then Return 0
            Return CLng(Val(m_Owner.CurRecord.FieldValue(m_OwnerField) & ""))
        End Function
        Friend ReadOnly Property Owner() As TTableBase
            Get
                Return m_Owner
            End Get
        End Property

        ''' <summary>UserFilterWhere selects the owner's current rows.</summary>
        Friend Sub SyncOwner()
            If m_Owner Is Nothing Then Return
            UserFilterWhere = m_OwnerKey & "=" & OwnerKeyValue()
        End Sub

        Public Shadows Function PutToRecycleByOwner() As Boolean
            SyncOwner()
            Return MyBase.PutToRecycleByOwner()
        End Function
        ''' <summary>Deletes the owner's stored rows.</summary>
        Public Overrides Function EmptyByOwner() As Boolean
            SyncOwner()
            If Trim(UserFilterWhere) = "" Then Return False
            Return MyBase.EmptyByOwner()
        End Function
        Public Overrides Function SaveAllRecords() As Boolean
            If m_Owner IsNot Nothing Then
                For i As Integer = 0 To Rows.UBound
                    Rows(i).FieldValue(m_OwnerKey) = OwnerKeyValue()
                Next
            End If
            Return MyBase.SaveAllRecords()
        End Function
        ''' <summary>The owner's stored rows into Rows and the grid.</summary>
        Public Overloads Sub FillGrid(ByVal grd As beldeLio.NetGrid)
            SyncOwner()
            LoadFromTable()
            MyBase.FillGrid(grd, False)
        End Sub
        ''' <summary>The grid's rows as new rows (new IDs: they replace the owner's stored rows).</summary>
        Public Overloads Sub LoadFromGrid(ByVal grd As beldeLio.NetGrid)
            MyBase.LoadFromGrid(grd, False, lbeRecordState.rsAdded)
            For i As Integer = 0 To Rows.UBound
                For Each f As TField In Rows(i).Fields.KeyFields
                    If f.IsIdentity Then f.Value = 0
                Next
            Next
        End Sub
        ''' <summary>An empty table with one column per field.</summary>
        Public ReadOnly Property CreateDataTable() As DataTable
            Get
                Dim t As New DataTable(TableName)
                For i As Integer = 0 To Fields.UBound
                    t.Columns.Add(Fields(i).Name)
                Next
                Return t
            End Get
        End Property
    End Class
End Namespace
