Option Strict On
Option Explicit On

Imports beldeLio.Enums

Namespace lbnCommon.Triggers
#Region "  class       "
''' <summary>
''' Validates a cell by running its SQL with the newly typed value. A match copies the result
''' columns into the row. No match on a non-empty cell reports MsgWhenNoRecord and, if
''' CancelWhenNoRecord is set, keeps the cell in edit mode.
''' </summary>
Public Class ColumnValidatingTrigger
    Inherits ColumnValidatedTrigger

    ''' <summary>
    ''' Reset at the start of every ExecTask. It is set only when a non-empty cell found no record
    ''' and CancelWhenNoRecord is on.
    ''' </summary>
    Protected m_Cancel As Boolean = False
    Public ReadOnly Property Cancel() As Boolean
        Get
            Return m_Cancel
        End Get
    End Property

    Public CancelWhenNoRecord As Boolean = True
    Public Sub New(ByVal p_Grid As NetGrid)
        MyBase.New(p_Grid)
        ErrorDisplayStyle = NetGridErrDisplayStyle.PopupErrorBox
    End Sub
    Public Overrides Function HelpInfo() As String
        Return "select workerno,wkname from wptlaborm where workerno = @Grid_ColumnName"
    End Function

    Public Overrides Function ExecTask(ByVal e As System.EventArgs) As Boolean
        Dim oTable As DataTable
        Dim v1 As ValidatingCellEventArgs
        '
        Me.m_Cancel = False
        ' Without a working SQL manager, the value is accepted unchecked.
        If Not Me.m_Grid.SqlMgr.IsOK Then Return True
        '
        v1 = CType(e, ValidatingCellEventArgs)
        oTable = ExecDynamicSql(True, v1)
        ' When ExecDynamicSql returns Nothing after showing a query error, nothing is cancelled or
        ' reported. An empty cell with no matching record is also accepted.
        If oTable IsNot Nothing Then
            If oTable.Rows.Count > 0 Then
                ' 1. Update end date
                InnerUpdateColumns(oTable, v1.RowIndex, 0)
            ElseIf Not v1.Cell.IsNullOrEmpty() Then
                '--keep Current Cell in edit mode--
                If CancelWhenNoRecord Then
                    v1.Cancel = True
                    Me.m_Cancel = True
                End If
                ProcessErrorNotice(MsgWhenNoRecord, v1.RowIndex, v1.ColumnIndex)
                v1.ErrorMessage = MsgWhenNoRecord
            End If
        End If
        ' Always returns True. Rejection is signalled through v1.Cancel and the Cancel property,
        ' not through the return value.
        Return True
    End Function

    Public Overloads Sub SetProperties(ByVal vUpdatingColumn As Object, ByVal sMsgWhenNoRecord As String, _
            ByVal bCancelWhenNoRecord As Boolean)
        MyBase.SetProperties(vUpdatingColumn, sMsgWhenNoRecord)
        Me.CancelWhenNoRecord = bCancelWhenNoRecord
    End Sub
    ''' <summary>
    ''' Only the parameter named after the validated column takes the new value. All other
    ''' parameters are read from the current row.
    ''' </summary>
    Public Overloads Function ExecDynamicSql(ByVal bPopupErrorMsg As Boolean, _
                ByVal CellE As ValidatingCellEventArgs) As DataTable
        Dim oTable As DataTable
        Dim sS As String

        ' Column name is trigger char + @'KeyValue'
        Me.DynamicSql.UpdValidatingParamValues(lbeValueOption.Value_AddNC, CellE.ColumnName, CellE.NewValueNoTriggerChar)

        sS = Me.DynamicSql.GetDestinationSql()
        '
        oTable = Me.m_Grid.SqlMgr.DB.GetDataTable(sS)
        '
        If (bPopupErrorMsg AndAlso Me.m_Grid.SqlMgr.DB.Errors.Count > 0) Then
            ' On a database error, the generated SQL text is shown and Nothing is returned. With
            ' bPopupErrorMsg False, the GetDataTable result is returned even after errors.
            MsgBox(sS, MsgBoxStyle.Critical)
            Return Nothing
        End If

        Return oTable
    End Function

End Class
#End Region
End Namespace
