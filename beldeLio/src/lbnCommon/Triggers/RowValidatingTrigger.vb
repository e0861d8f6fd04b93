Option Strict On
Option Explicit On

Namespace lbnCommon.Triggers
''' <summary>
''' Row-level trigger whose only additions are a row index starting at C_InvalidValue and an empty
''' HelpInfo. ExecTask keeps the base behavior of returning True.
''' </summary>
Public Class RowValidatingTrigger
    Inherits TriggerBase

#Region " Member Variables "
    Protected m_RowIndex As Integer = C_InvalidValue
#End Region

    Public Sub New(ByVal p_Grid As NetGrid)
        MyBase.New(p_Grid)
    End Sub

    Public Overrides Function HelpInfo() As String
        Return ""
    End Function

End Class
End Namespace
