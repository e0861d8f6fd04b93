Option Strict On
Option Explicit On

Imports beldeLio.Enums

Namespace lbnCommon.Triggers
' ------ FindMoreTrigger ------------------------------------
Public Class FindMoreTrigger
    Inherits ColumnValidatedTrigger

#Region " Member Variables "
    Public FormatString As String = ""
    Friend UserChoosenRow As Integer = C_InvalidValue
    Private m_DataTable As DataTable = Nothing
#End Region

    Friend Function GetDataSource() As DataTable
        Return Me.m_DataTable
    End Function

    Friend Function GetCurrentScreenRC() As Rectangle
        Dim r As Rectangle = Me.m_Grid.CurrentCell.ClientRect
        r.Location = Me.m_Grid.PointToScreen(r.Location)
        Return r
    End Function

    Friend Function GetParentBounds() As Rectangle
        Dim r As New Rectangle(0, 0, Me.m_Grid.Parent.Width, Me.m_Grid.Parent.Height)
        r = Screen.GetWorkingArea(r)
        Return r
    End Function

    Public Sub New(ByVal p_Grid As NetGrid)
        MyBase.New(p_Grid)
        ErrorDisplayStyle = NetGridErrDisplayStyle.NoErrorNotice
    End Sub
    Public Overrides Function HelpInfo() As String
        Return "select workerno,wkname from wptlaborm where workerno like @Grid_ColumnName"
    End Function

    Public Overrides Function ExecTask(ByVal e As System.EventArgs) As Boolean
        Me.m_DataTable = Nothing
        Me.UserChoosenRow = C_InvalidValue
        If Not Me.m_Grid.SqlMgr.IsOK Then Return True
        '
        Me.m_DataTable = ExecDynamicSql(True, e)
        If Me.m_DataTable IsNot Nothing Then
            Dim f As New frmFindMoreTrigger(Me)
            f.ShowDialog()
            f.Dispose()
            If Me.UserChoosenRow > C_InvalidValue AndAlso Me.m_DataTable.Rows.Count > 0 Then
                InnerUpdateColumns(Me.m_DataTable, Me.m_Grid.CurrentRowIndex, Me.UserChoosenRow)
                If Me.m_Grid.EditorManager.IsStartEditing Then
                    Me.m_Grid.EditingControl.SelectAll()
                End If
            End If
        End If
        Return True
    End Function
    '
    Public Overloads Function ExecDynamicSql(ByVal bPopupErrorMsg As Boolean, _
                ByVal e As System.EventArgs) As DataTable
        '---------------------------
        ' 置前编辑框内容
        Me.Grid.GetBackEditingValue()
        '---------------------------

        Dim oTable As DataTable
        Dim sS As String

        '
        If TypeOf e Is lbnCommon.PositionEventArgs Then     '@ Column name is trigger char + @'KeyValue'
            Dim p As PositionEventArgs = CType(e, PositionEventArgs)
            Me.DynamicSql.UpdateParamValues(lbeValueOption.Value_AddC)
        ElseIf TypeOf e Is ValidatingCellEventArgs Then
            Dim p As ValidatingCellEventArgs = CType(e, ValidatingCellEventArgs)
            Me.DynamicSql.UpdValidatingParamValues(lbeValueOption.Value_AddNC, p.ColumnName, p.NewValueNoTriggerChar)
        ElseIf TypeOf e Is FindMoreArgs Then
            Dim p As FindMoreArgs = CType(e, FindMoreArgs)
            Dim sColumName As String = Me.m_Grid.Columns(p.ColumnIndex).Name()
            Me.DynamicSql.UpdValidatingParamValues(lbeValueOption.Value_AddNC, sColumName, p.NewValue)
        Else
            Me.DynamicSql.UpdateParamValues(lbeValueOption.Value_AddC)
        End If
        '
        sS = Me.DynamicSql.GetDestinationSql()
        oTable = Me.m_Grid.SqlMgr.DB.GetDataTable(sS)

        '
        If (bPopupErrorMsg AndAlso Me.m_Grid.SqlMgr.DB.Errors.Count > 0) Then
            MsgBox(sS, MsgBoxStyle.Critical)
            Return Nothing
        End If

        Return oTable
    End Function
    '-----------------------
    ' Support property setting
    Public Shadows Sub SetProperties(ByVal vUpdatingColumn As Object, ByVal sFormatString As String)
        Me.UpdatingColumn = vUpdatingColumn
        Me.FormatString = sFormatString
    End Sub
    '
    ' End of Class
End Class
End Namespace
