' Runs the trigger's dynamic SQL for the row of a cell event and copies the first result row into
' up to four configured grid columns of that row. ExecTask calls ExecDynamicSql, which refreshes
' parameter values, builds the final SQL and loads a DataTable through the grid's SqlMgr, then
' passes the table to InnerUpdateColumns. An empty result for a non-empty cell reports
' MsgWhenNoRecord through ProcessErrorNotice. The UpdatingColumn properties name the target
' columns, matched in order to the result columns.
Option Strict On
Option Explicit On

Imports System.ComponentModel.Design
Imports System.Data
Imports System.Windows.Forms

Namespace lbnCommon.Triggers
Public Class ColumnValidatedTrigger
  Inherits TriggerBase

  Public Overrides Function HelpInfo() As String
    ' Returns a sample parameterized query showing the form of SQL this trigger expects.
    Return "select * from wptdeptm where deptid=@deptid and department=@department"
  End Function

  Public Sub New(ByVal p_Grid As NetGrid)
    MyBase.New(p_Grid)
    ' Errors from this trigger default to tooltip display.
    Me.ErrorDisplayStyle = Enums.NetGridErrDisplayStyle.DisplayErrorToolTip
  End Sub

  Protected m_UpdatingColumn As Object
  Protected m_UpdatingColumn2 As Object
  Protected m_UpdatingColumn3 As Object
  Protected m_UpdatingColumn4 As Object

  ''' <summary>
  ''' Parameter values must be refreshed before the destination SQL is built. With bPopupErrorMsg
  ''' True, any database error shows the generated SQL in a critical message box and returns
  ''' Nothing; with it False, the table is returned whatever errors were recorded.
  ''' </summary>
  Public Overridable Function ExecDynamicSql(ByVal bPopupErrorMsg As Boolean) As DataTable
    '1. update parameters values !
    DynamicSql.UpdateParamValues(Enums.lbeValueOption.Value_AddC)
    '2.reload dt
    Dim sDestTSQL As String = DynamicSql.GetDestinationSql()

    Dim oDT As DataTable = m_Grid.SqlMgr.DB.GetDataTable(sDestTSQL)
    If bPopupErrorMsg AndAlso m_Grid.SqlMgr.DB.Errors.Count > 0 Then
      MsgBox(sDestTSQL, MsgBoxStyle.Critical)
      Return Nothing
    End If
    Return oDT
  End Function
  ' 处理数据源连接的情形，将获得数据的列在下一列中显示！
  Public Overrides Function ExecTask(ByVal e As System.EventArgs) As Boolean
    ' ExecTask returns True on both branches, whether or not SqlMgr is ready.
    If m_Grid.SqlMgr.IsOK Then
      Dim oArgs As beldeLio.lbnCommon.CellEventArgs = CType(e, beldeLio.lbnCommon.CellEventArgs)

      Dim oDT As DataTable = ExecDynamicSql(True)
      If Not (oDT Is Nothing) Then
        ' Only the first DataTable row (index 0) is copied. A missing record is reported only when
        ' the triggering cell holds a value, so clearing a cell raises no message.
        If oDT.Rows.Count > 0 Then
          InnerUpdateColumns(oDT, oArgs.RowIndex, 0)
        ElseIf Not oArgs.Cell.IsNullOrEmpty Then
          ProcessErrorNotice(Me.MsgWhenNoRecord, oArgs.RowIndex, oArgs.ColumnIndex)
        End If
      End If
      Return True
    Else
      Return True
    End If
  End Function

  ''' <summary>
  ''' The first target uses the UpdateValue overload with no column index, and the next three take
  ''' result columns 1, 2 and 3. Targets for which GetExportedColumn returns Nothing are skipped.
  ''' The first two are addressed by column name and the last two by column index, all inside one
  ''' BeginUpdate/EndUpdate pair.
  ''' </summary>
  Protected Sub InnerUpdateColumns(ByVal oDT As DataTable, ByVal lGridRowIndex As Integer, ByVal lDataTableRow As Integer)
    m_Grid.BeginUpdate()
    Dim oColumnInfo As beldeLio.lbnCommon.ExportedColumn = Me.GetExportedColumn(m_UpdatingColumn)
    If Not (oColumnInfo Is Nothing) Then
      m_Grid.Cells(lGridRowIndex, oColumnInfo.Name).UpdateValue(oDT, lDataTableRow)
    End If
    oColumnInfo = Me.GetExportedColumn(m_UpdatingColumn2)
    If Not (oColumnInfo Is Nothing) Then
      m_Grid.Cells(lGridRowIndex, oColumnInfo.Name).UpdateValue(oDT, lDataTableRow, 1)
    End If
    oColumnInfo = Me.GetExportedColumn(m_UpdatingColumn3)
    If Not (oColumnInfo Is Nothing) Then
      m_Grid.Cells(lGridRowIndex, oColumnInfo.ColumnIndex).UpdateValue(oDT, lDataTableRow, 2)
    End If
    oColumnInfo = Me.GetExportedColumn(m_UpdatingColumn4)
    If Not (oColumnInfo Is Nothing) Then
      m_Grid.Cells(lGridRowIndex, oColumnInfo.ColumnIndex).UpdateValue(oDT, lDataTableRow, 3)
    End If
    m_Grid.EndUpdate()
  End Sub

  Public Property UpdatingColumn() As Object
    Get
      Return m_UpdatingColumn
    End Get
    Set(ByVal Value As Object)
      m_UpdatingColumn = Value
    End Set
  End Property
  Public Property UpdatingColumn2() As Object
    Get
      Return m_UpdatingColumn2
    End Get
    Set(ByVal Value As Object)
      m_UpdatingColumn2 = Value
    End Set
  End Property
  Public Property UpdatingColumn3() As Object
    Get
      Return m_UpdatingColumn3
    End Get
    Set(ByVal Value As Object)
      m_UpdatingColumn3 = Value
    End Set
  End Property
  Public Property UpdatingColumn4() As Object
    Get
      Return m_UpdatingColumn4
    End Get
    Set(ByVal Value As Object)
      m_UpdatingColumn4 = Value
    End Set
  End Property

  ''' <summary>
  ''' Sets only the first target and the no-record message; the other three targets keep their
  ''' current values.
  ''' </summary>
  Public Overridable Sub SetProperties(ByVal vUpdatingColumn As Object, ByVal sMsgWhenNoRecord As String)
    UpdatingColumn = vUpdatingColumn
    MsgWhenNoRecord = sMsgWhenNoRecord
  End Sub

End Class

End Namespace
