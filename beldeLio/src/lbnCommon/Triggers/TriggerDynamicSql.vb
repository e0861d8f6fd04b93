Imports beldeLio.lbnDB
Imports beldeLio.Enums

Namespace lbnCommon.Triggers
''' <summary>
''' Fills the parameter values of a CDynamicSqlBase from the grid's current row, so
''' GetDestinationSql can produce the final SQL.
''' </summary>
Public Class TriggerDynamicSql
    Inherits CDynamicSqlBase

#Region " Member Variables "
    Protected m_Grid As NetGrid
#End Region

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
    ''' All values are cleared first, so a parameter whose name matches no grid column stays
    ''' cleared. Like-parameters always read NormalValue and pass it through ExportedCell.SqlText.
    ''' All other parameters use the caller's option.
    ''' </summary>
    Public Overrides Sub UpdateParamValues(ByVal eValueOption As Enums.lbeValueOption)
        Dim row As ExportedRow = m_Grid.CurrentCell.Row
        Dim pf As CParamField
        Dim i As Integer

        '
        m_ParamFields.ClearValues()
        For i = 0 To Me.ParamFields.Count() - 1
            pf = Me.ParamFields.Item(i)
            If m_Grid.Columns.Contains(pf.Name) Then
                If pf.IsLikeParam Then      'Prevent Value set
                    pf.Value = ExportedCell.SqlText(row(pf.Name).ValueEX(lbeValueOption.NormalValue))
                Else
                    pf.Value = CStr(row(pf.Name).ValueEX(eValueOption))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Works like UpdateParamValues, except that the parameter named sCellColumnName takes
    ''' sCellNewValue through the ValueEX overload. The SQL therefore sees the value being validated
    ''' rather than the one stored in the row.
    ''' </summary>
    Public Overridable Sub UpdValidatingParamValues( _
            ByVal eValueOption As Enums.lbeValueOption, _
            ByVal sCellColumnName As String, ByVal sCellNewValue As String)
        Dim row As ExportedRow = m_Grid.CurrentCell.Row
        Dim pf As CParamField
        Dim i As Integer

        '
        m_ParamFields.ClearValues()
        For i = 0 To Me.ParamFields.Count() - 1
            pf = Me.ParamFields.Item(i)
            If m_Grid.Columns.Contains(pf.Name) Then
                If pf.Name = sCellColumnName Then
                    If pf.IsLikeParam Then      'Prevent Value set
                        pf.Value = ExportedCell.SqlText(row(pf.Name).ValueEX(sCellNewValue, lbeValueOption.NormalValue))
                    Else
                        pf.Value = CStr(row(pf.Name).ValueEX(sCellNewValue, eValueOption))
                    End If
                Else
                    If pf.IsLikeParam Then      'Prevent Value set
                        pf.Value = ExportedCell.SqlText(row(pf.Name).ValueEX(lbeValueOption.NormalValue))
                    Else
                        pf.Value = CStr(row(pf.Name).ValueEX(eValueOption))
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a one-off instance for a single string and always fills its parameters with
    ''' Value_AddC. ProcessErrorNotice uses it to expand notice text.
    ''' </summary>
    Public Shared Function gGetlDynamicSql(ByVal p_Grid As NetGrid, _
            ByVal sSourceSql As String) As String
        Dim dyna As New TriggerDynamicSql(p_Grid)
        dyna.SourceSql = sSourceSql
        dyna.UpdateParamValues(Enums.lbeValueOption.Value_AddC)
        Return dyna.GetDestinationSql()
    End Function

End Class
End Namespace
