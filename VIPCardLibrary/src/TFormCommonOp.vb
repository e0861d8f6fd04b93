''' <summary>
''' What every edit form does alike: when it loads it takes the window colour of the core
''' parameters, and follows it when the parameters change until it closes.
''' </summary>
Public Class TFormCommonOp
    Private ReadOnly m_App As TVIPCardApplicationLib
    Private WithEvents m_Form As Form

    Public Sub New(ByVal oApp As TVIPCardApplicationLib, ByVal oForm As Form)
        m_App = oApp
        m_Form = oForm
        AddHandler m_App.CoreParamChanged, AddressOf ApplyColors
    End Sub

    Private Sub ApplyColors()
        TCommonOperation.SetFormBackcolor(m_Form, m_App.CoreParameter.OutlineParams.窗口背景颜色)
    End Sub

    Private Sub m_Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles m_Form.Load
        ApplyColors()
    End Sub

    Private Sub m_Form_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles m_Form.FormClosed
        RemoveHandler m_App.CoreParamChanged, AddressOf ApplyColors
    End Sub
End Class
