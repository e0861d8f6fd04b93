Namespace Arithmetic
    ''' <summary>Operations on a whole form (the same as TCommonOperation's).</summary>
    Public Class CFormOp
        Public Shared Sub SetFormBackcolor(ByVal oForm As Control, ByVal cColor As Color)
            TCommonOperation.SetFormBackcolor(oForm, cColor)
        End Sub

        Public Shared Sub EnabledFormControls(ByVal oForm As Control, ByVal bEnabled As Boolean)
            TCommonOperation.EnabledFormControls(oForm, bEnabled)
        End Sub
    End Class
End Namespace
