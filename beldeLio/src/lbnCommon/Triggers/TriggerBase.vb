Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports beldeLio.Enums

Namespace lbnCommon.Triggers
''' <summary>
''' Common base for grid triggers. It holds the grid, creates on demand the TriggerDynamicSql that
''' stores the source SQL, and reports notices in the style set by ErrorDisplayStyle. The base
''' ExecTask only returns True.
''' </summary>
Public MustInherit Class TriggerBase

#Region " Member Variables "
    Protected m_TriggerType As lbeTriggerType = lbeTriggerType.ValueFromSqlCmd
    Protected m_TriggerTaskType As lbeTriggerTaskType = lbeTriggerTaskType.UpdateGrid
    Protected m_Grid As NetGrid
    Protected m_DynamicSql As TriggerDynamicSql
#End Region

    ' Support property setting
    Public ErrorDisplayStyle As NetGridErrDisplayStyle = NetGridErrDisplayStyle.PopupErrorBox
    Public MsgWhenNoRecord As String = ""

    Public MustOverride Function HelpInfo() As String

    Public Property TaskType() As lbeTriggerTaskType
        Get
            Return m_TriggerTaskType
        End Get
        Set(ByVal Value As lbeTriggerTaskType)
            m_TriggerTaskType = Value
        End Set
    End Property

    Public ReadOnly Property [Grid]() As NetGrid
        Get
            Return Me.m_Grid
        End Get
    End Property
    Public Sub New(ByVal p_Grid As NetGrid)
        MyBase.New()
        Me.m_Grid = p_Grid
    End Sub

    ''' <summary>
    ''' Created on first access and then reused, so SelectSql and the subclass SQL properties all
    ''' work on one object.
    ''' </summary>
    Public ReadOnly Property DynamicSql() As TriggerDynamicSql
        Get
            If Me.m_DynamicSql Is Nothing Then
                Me.m_DynamicSql = New TriggerDynamicSql(Me.Grid)
            End If
            Return Me.m_DynamicSql
        End Get
    End Property

    Public Overridable Property [SelectSql]() As String
        Get
            Return Me.DynamicSql.SourceSql
        End Get
        Set(ByVal Value As String)
            Me.DynamicSql.SourceSql = Value
        End Set
    End Property

    Public Property [TriggerType]() As lbeTriggerType
        Get
            Return Me.m_TriggerType
        End Get
        Set(ByVal Value As lbeTriggerType)
            Me.m_TriggerType = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads the field rather than DynamicSql, so it never creates the object. It returns False
    ''' until some SQL text has been assigned.
    ''' </summary>
    Public Function IsOK() As Boolean
        If Me.m_DynamicSql IsNot Nothing AndAlso Len(Me.m_DynamicSql.SourceSql) > 0 Then
            Return True
        End If
        Return False
    End Function

    Public Overridable Function ExecTask(ByVal e As System.EventArgs) As Boolean
        Return True
    End Function

#Region " Support Method got from CBinderB "
    ''' <summary>
    ''' Accepts an ExportedColumn as is, a column name, or anything CInt can turn into an index. An
    ''' empty name returns Nothing. Any failure, such as a non-numeric object, is re-raised as error
    ''' 10001 with the original message.
    ''' </summary>
    Friend Overridable Function GetExportedColumn(ByVal vColumn As Object) As ExportedColumn
        If vColumn Is Nothing Then Return Nothing
        '
        Dim c As ExportedColumn = Nothing
        Try
            If TypeOf vColumn Is ExportedColumn Then
                c = CType(vColumn, ExportedColumn)
            ElseIf TypeOf vColumn Is String Then
                If Len(vColumn) < 1 Then Return Nothing
                c = Me.m_Grid.Columns(CStr(vColumn))
            Else
                c = Me.m_Grid.Columns(CInt(vColumn))
            End If
        Catch ex As Exception
            Err.Raise(10001, "GetExportedColumn", ex.Message)
        End Try
        Return c
    End Function


    ''' <summary>
    ''' An empty notice does nothing. Otherwise the notice text goes through the same parameter
    ''' substitution as the SQL, using the current row, before it is shown.
    ''' </summary>
    Public Overridable Sub ProcessErrorNotice(ByVal sErrorNotice As String, _
            Optional ByVal lRowIndex As Integer = C_InvalidValue, _
            Optional ByVal lColumnIndex As Integer = C_InvalidValue)

        If Len(sErrorNotice) > 0 Then
            Select Case Me.ErrorDisplayStyle
                Case NetGridErrDisplayStyle.CellError
                    Dim sS2 As String = TriggerDynamicSql.gGetlDynamicSql(Me.Grid, sErrorNotice)
                    ' The cell error is set only when the given indices, which default to
                    ' C_InvalidValue, form a valid cell.
                    Dim Cell As New ExportedCell(Me.m_Grid, lRowIndex, lColumnIndex)
                    If Cell.IsValid Then
                        Cell.SetError(sS2)
                    End If

                Case NetGridErrDisplayStyle.PopupErrorBox
                    Dim sS2 As String = TriggerDynamicSql.gGetlDynamicSql(Me.Grid, sErrorNotice)
                    ' NoErrorNotice and any other style leave the notice unshown.
                    MsgBox(sS2, MsgBoxStyle.Critical, "No Record")
                Case NetGridErrDisplayStyle.NoErrorNotice
                    'do nothing'

                Case Else
                    'do nothing'

            End Select
        End If
    End Sub
#End Region

End Class
End Namespace
