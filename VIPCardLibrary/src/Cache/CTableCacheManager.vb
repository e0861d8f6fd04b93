Imports lbDataAccessHelper.lbnDB
Imports lbDataAccessHelper.lbnDataAccess

Namespace Cache
    ''' <summary>
    ''' Keeps copies of server tables in the cache database of g_App.CacheApp. The tables of
    ''' MustCacheGroup are copied whole by Synchronize; progress goes out through SynchronizeEvent.
    ''' </summary>
    Public Class CTableCacheManager
        Public Event SynchronizeEvent(ByVal sender As Object, ByVal e As CSyncProgressArgs)

        Private ReadOnly m_CacheApp As TVIPCardApplicationCacheLib
        Private ReadOnly m_MustCacheGroup As CCacheGroup
        Private ReadOnly m_UpdateTimes As New Dictionary(Of String, Date)(StringComparer.OrdinalIgnoreCase)

        Public Sub New(ByVal oCacheApp As TVIPCardApplicationCacheLib)
            m_CacheApp = oCacheApp
            m_MustCacheGroup = New CCacheGroup(Me)
        End Sub

        Public ReadOnly Property MustCacheGroup() As CCacheGroup
            Get
                Return m_MustCacheGroup
            End Get
        End Property

        ''' <summary>Forgets when the table was copied, so the next AutoSynchronizeTable copies it again.</summary>
        Public Sub ResetTableUpdateTime(ByVal sTableName As String)
            m_UpdateTimes.Remove(sTableName)
        End Sub

        Friend Function WasCopied(ByVal sTableName As String) As Boolean
            Return m_UpdateTimes.ContainsKey(sTableName)
        End Function

        Friend Sub OnProgress(ByVal e As CSyncProgressArgs)
            RaiseEvent SynchronizeEvent(Me, e)
        End Sub

        ''' <summary>Replaces the cache copy of a table with the server's rows (values as parameters).</summary>
        Friend Sub CopyTable(ByVal sTableName As String)
            Dim oSource As lbcDBBase = m_CacheApp.SourceApp.DB
            Dim oCache As lbcDBBase = m_CacheApp.DB
            Dim t As DataTable = oSource.GetDataTable("select * from " & sTableName)
            If t Is Nothing Then Return
            Dim bOwn As Boolean = Not oCache.isTransacting()
            If bOwn Then oCache.BeginTransaction()
            oCache.ExecSql("delete from " & sTableName)
            Dim sCols As String = "", sVals As String = ""
            For Each c As DataColumn In t.Columns
                sCols &= If(sCols = "", "", ",") & c.ColumnName
                sVals &= If(sVals = "", "", ",") & "@" & c.ColumnName
            Next
            For Each r As DataRow In t.Rows
                Dim cmd As lbcCommandBase = oCache.CreateUpdatingCmd("insert into " & sTableName & " (" & sCols & ") values (" & sVals & ")")
                For Each c As DataColumn In t.Columns
                    Dim f As New TFieldBase(c.ColumnName, c.ColumnName, MyDataCategory.General)
                    f.Value = r(c)
                    cmd.AddParameter(f)
                Next
                cmd.Execute()
            Next
            If bOwn Then
                If oCache.HasError() Then oCache.RollbackTransaction() Else oCache.CommitTransaction()
            End If
            m_UpdateTimes(sTableName) = Now
        End Sub
    End Class

    ''' <summary>A list of tables copied together.</summary>
    Public Class CCacheGroup
        Private ReadOnly m_Manager As CTableCacheManager
        Public ReadOnly TableNames As New List(Of String)

        Friend Sub New(ByVal oManager As CTableCacheManager)
            m_Manager = oManager
        End Sub

        ''' <summary>Copies every table of the group, reporting the count first, then each table.</summary>
        Public Sub Synchronize()
            m_Manager.OnProgress(New CSyncProgressArgs With {.Maximum = TableNames.Count})
            For i As Integer = 0 To TableNames.Count - 1
                m_Manager.CopyTable(TableNames(i))
                m_Manager.OnProgress(New CSyncProgressArgs With {.Index = i + 1, .TableName = TableNames(i)})
            Next
        End Sub

        ''' <summary>Copies the table unless it was copied already.</summary>
        Public Sub AutoSynchronizeTable(ByVal sTableName As String)
            If Not m_Manager.WasCopied(sTableName) Then m_Manager.CopyTable(sTableName)
        End Sub

        ''' <summary>Brings the group's tables into the cache: all again (bForce) or those not copied yet.</summary>
        Public Sub SyncVariableTables(ByVal bForce As Boolean)
            For Each s As String In TableNames
                If bForce Then m_Manager.CopyTable(s) Else AutoSynchronizeTable(s)
            Next
        End Sub

        ''' <summary>Forgets every copy, so the next Synchronize copies all again.</summary>
        Public Sub ClearCache()
            For Each s As String In TableNames
                m_Manager.ResetTableUpdateTime(s)
            Next
        End Sub
    End Class
End Namespace
