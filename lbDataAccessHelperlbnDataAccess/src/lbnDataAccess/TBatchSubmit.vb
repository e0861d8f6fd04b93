''' <summary>
''' Records (and the rows of whole tables) submitted together, in one transaction unless the
''' caller has opened one; each record submits its own details through SubmitExtend.
''' </summary>
Public Class TBatchSubmit
    Private ReadOnly m_App As TApplicationBase
    Private ReadOnly m_Records As New List(Of TRecordBase)

    Public Sub New(ByVal oApp As TApplicationBase)
        m_App = oApp
    End Sub
    Public Sub Add(ByVal oRecord As TRecordBase)
        m_Records.Add(oRecord)
    End Sub
    Public Sub AddFrom(ByVal oTable As TTableBase)
        For i As Integer = 0 To oTable.Rows.UBound
            m_Records.Add(oTable.Rows(i))
        Next
    End Sub
    Public Function SubmitExtend(Optional ByVal bShowErrMsg As Boolean = True) As Boolean
        Dim DB As lbnDB.lbcDBBase = m_App.DB
        Dim bOwn As Boolean = Not DB.isTransacting
        If bOwn Then DB.BeginTransaction()
        Dim bOk As Boolean = True
        For Each oRecord As TRecordBase In m_Records
            If Not oRecord.SubmitExtend(False) Then bOk = False : Exit For
        Next
        If bOwn Then
            If bOk Then DB.CommitTransaction() Else DB.RollbackTransaction()
        End If
        If Not bOk AndAlso bShowErrMsg Then DB.DisplayErrorMsgIfExist()
        Return bOk
    End Function
End Class
