' Parses a comma-separated order-by list into sort items of field name and direction, and checks
' them against the group fields. Option Compare Text makes the InStr tests below case-insensitive,
' so both DESC and desc select descending order.
Option Compare Text

Namespace lbnGrouping
    Public Class lbcSortItem
        Public FieldName As String = ""
        Public isAsc As Boolean = True
    End Class

    Public Class lbcSortConfig
        Private m_arrFields() As lbcSortItem
        Private m_Count As Integer = 0
        '排序不必要求所有的分组都必须在排序列表中，但必须所有的排序列表都在分组列表中，此检查可放在GroupList中检查

        Public Function IsOK(ByVal oGroupConfig As lbcGroupConfig) As Boolean '排序时必须重新检查
            ' Rejects an empty sort or group config and any sort field that is missing from the
            ' group fields, because group comparison looks values up by group field position.
            If m_Count < 1 Then Return False
            If oGroupConfig.Count() < 1 Then Return False
            Dim i As Integer
            For i = 0 To Me.Count() - 1 '检查的目的是看排序字段是否确实存在于分组列表之内
                If oGroupConfig.IndexOf(m_arrFields(i).FieldName) < 0 Then '若任一不存在则为假
                    Return False
                End If
            Next
            Return True
        End Function

        Public Sub OrderBy(ByVal sFieldList As String)
            '先检查条件是否符合，这个不应该在本方法内实现；而应在lbcSortedGroupList中管理
            Dim arrFields() As String
            ' Each comma-separated entry becomes one item in the same order, and that order is the
            ' priority used when groups are compared.
            arrFields = Split(sFieldList, ",", -1, CompareMethod.Binary)
            m_Count = arrFields.GetLength(0)
            ' The previous items are discarded, so the config holds only the result of the last
            ' call.
            ReDim m_arrFields(0 To m_Count - 1)

            Dim i As Integer
            Dim sOneField As String
            Dim sa As lbcSortItem

            For i = 0 To m_Count - 1
                sOneField = Trim(arrFields(i))
                sa = New lbcSortItem()
                If InStr(sOneField, " ") > 0 Then '如果fieldname后面有加空格及其他东西如asc或desc,则实现asc作用,这一点在groupconfig中则没有必要,因为分组只关心是否同名同值,而不关心顺序,但排序关心顺序
                    sa.FieldName = Trim(LeftString(sOneField, " "))
                    ' An entry is descending when its RightString part contains desc; any other
                    ' suffix, or no suffix, leaves it ascending.
                    If InStr(RightString(sOneField, " "), "desc") > 0 Then
                        sa.isAsc = False
                    Else
                        sa.isAsc = True
                    End If
                Else
                    sa.FieldName = sOneField
                    sa.isAsc = True
                End If
                m_arrFields(i) = sa
            Next
        End Sub

        Public Sub Clear()
            If m_Count > 0 Then
                m_Count = 0
                m_arrFields = Nothing
            End If
        End Sub

        Public Function Count() As Integer
            Return m_Count '不管是固定的多维数组，还是动态的多维数组，都只处理第一维
        End Function

        Default ReadOnly Property Item(ByVal nIndex As Integer) As lbcSortItem
            Get
                Return m_arrFields(nIndex)
            End Get
        End Property

    End Class
End Namespace
