Namespace Sales
    Partial Public Class CMemberGradeQuickStoreValueTbl
        ''' <summary>The band (loaded rows) the amount falls in, From ≤ amount ≤ To; Nothing when none.</summary>
        Public Function FindByStoredValue(ByVal fAmount As Single) As CMemberGradeQuickStoreValueRecord
            For i As Integer = 0 To Rows.UBound
                Dim r As CMemberGradeQuickStoreValueRecord = CType(Rows(i), CMemberGradeQuickStoreValueRecord)
                If fAmount >= Val(r.FieldValue("StoredValueAmountFrom") & "") AndAlso fAmount <= Val(r.FieldValue("StoredValueAmountTo") & "") Then Return r
            Next
            Return Nothing
        End Function

        ''' <summary>The lowest From and highest To of the bands (no bands: 0 and no upper limit).</summary>
        Public Sub GetMinMax(ByRef fMin As Single, ByRef fMax As Single)
            fMin = 0
            fMax = Single.MaxValue
            If Rows.Count < 1 Then Return
            fMin = Single.MaxValue
            fMax = 0
            For i As Integer = 0 To Rows.UBound
                fMin = CSng(Math.Min(fMin, Val(Rows(i).FieldValue("StoredValueAmountFrom") & "")))
                fMax = CSng(Math.Max(fMax, Val(Rows(i).FieldValue("StoredValueAmountTo") & "")))
            Next
        End Sub
    End Class
End Namespace
