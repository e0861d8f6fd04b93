Option Strict On
Option Explicit On

Imports beldeLio.Enums

Namespace lbnCommon.Triggers
#Region "  UpdateTrigger   "
''' <summary>
''' Runs after a row is validated. It either selects values to write back into the row (UpdateGrid)
''' or executes a statement against the database (UpdateDataTable). The mode follows whichever of
''' SelectSql or UpdateSql was assigned last.
''' </summary>
Public Class RowValidatedTrigger
    Inherits ColumnValidatedTrigger

    ''' <summary>
    ''' When on, a successful UpdateDataTable run clears the row's Changed flag.
    ''' </summary>
    Public ResetRowStateAfterTask As Boolean = True

    Public Sub New(ByVal p_Grid As NetGrid)
        MyBase.New(p_Grid)
        ' Shows no error notices by default, unlike the base class's popup.
        ErrorDisplayStyle = NetGridErrDisplayStyle.NoErrorNotice
    End Sub
    Public Overrides Function HelpInfo() As String
        Return "update wptlaborm  set wkname=@wkname where workerno=@Grid_ColumnName"
    End Function

    '-----------------------
    ' Support property setting
    Public Overrides Property SelectSql() As String
        Get
            Return DynamicSql.SourceSql
        End Get
        Set(ByVal Value As String)
            DynamicSql.SourceSql = Value
            TaskType = lbeTriggerTaskType.UpdateGrid
        End Set
    End Property

    ''' <summary>
    ''' Shares SourceSql with SelectSql, so assigning either replaces the other's text and switches
    ''' TaskType.
    ''' </summary>
    Public Property UpdateSql() As String
        Get
            Return DynamicSql.SourceSql
        End Get
        Set(ByVal Value As String)
            DynamicSql.SourceSql = Value
            Me.TaskType = lbeTriggerTaskType.UpdateDataTable
        End Set
    End Property
    '---------------------
    Public Overrides Function ExecTask(ByVal e As System.EventArgs) As Boolean
        Dim oTable As DataTable
        '
        If Not Me.m_Grid.SqlMgr.IsOK Then Return True
        '
        Dim ea As RowAfterArgs = CType(e, RowAfterArgs)
        ' In UpdateDataTable mode, ExecDynamicSql returns Nothing after running the statement, so
        ' only UpdateGrid copies values into the row.
        oTable = ExecDynamicSql(True, ea)
        If Me.TaskType = lbeTriggerTaskType.UpdateGrid Then     'Select Update grid
            If oTable IsNot Nothing Then
                If oTable.Rows.Count > 0 Then
                    InnerUpdateColumns(oTable, ea.RowIndex, 0)
                End If
            End If
        End If

        Return True
    End Function
    '
    Public Overloads Function ExecDynamicSql(ByVal bPopupErrorMsg As Boolean, _
            ByVal e As System.EventArgs) As DataTable
        Dim oTable As DataTable
        Dim sS As String

        ' Every parameter is read from the grid's current row, as
        ' TriggerDynamicSql.UpdateParamValues does.
        Me.DynamicSql.UpdateParamValues(lbeValueOption.Value_AddC)
        '
        sS = Me.DynamicSql.GetDestinationSql()
        If Me.TaskType = lbeTriggerTaskType.UpdateDataTable Then
            ' A NonQuery error is shown but does not stop the method, which still returns Nothing.
            Me.m_Grid.SqlMgr.DB.NonQuery(sS, CommandType.Text, Nothing)
            '
            If (bPopupErrorMsg AndAlso Me.m_Grid.SqlMgr.DB.Errors.Count > 0) Then
                MsgBox(sS & ControlChars.NewLine & Me.m_Grid.SqlMgr.DB.Errors(0).Message, MsgBoxStyle.Critical)
            End If
            '
            If ResetRowStateAfterTask AndAlso Me.m_Grid.SqlMgr.DB.Errors.Count < 1 Then
                ' 5.30 set Row change = false
                Dim ea As RowAfterArgs = CType(e, RowAfterArgs)
                ' Reached only when Errors.Count is zero, so a failed statement leaves the row
                ' marked as changed.
                With Me.m_Grid.Rows(ea.RowIndex)
                    If .Changed Then
                        .Changed = False
                    End If
                End With
            End If

            Return Nothing
        End If
        ' UpdateGrid path. On an error, the popup adds the first error message and the method
        ' returns Nothing.
        oTable = Me.m_Grid.SqlMgr.DB.GetDataTable(sS)

        '
        If (bPopupErrorMsg AndAlso Me.m_Grid.SqlMgr.DB.Errors.Count > 0) Then
            MsgBox(sS & ControlChars.NewLine & Me.m_Grid.SqlMgr.DB.Errors(0).Message, _
                MsgBoxStyle.Critical)
            Return Nothing
        End If

        Return oTable
    End Function

End Class
#End Region

End Namespace
