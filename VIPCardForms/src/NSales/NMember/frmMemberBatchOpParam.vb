' Shows a modal dialog that collects one numeric amount for a member batch operation and stores it
' in the args object given to the constructor. The constructor picks the label and caption from
' the args' ReasonID: points or stored value. Non-numeric text is rejected while editing. OK
' rejects empty text, converts the text into OpValue and closes with OK. Cancel closes without
' changing OpValue, so callers read MemberBatchOpArgs after the dialog returns OK.
Imports System.ComponentModel
Imports lbDataAccessHelper
Imports lbBasicFunctions
Imports lbNetDataGrid
Imports System.Windows.Forms.MessageBox
Imports lbDrawEngine
Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardForms.NSystemBasic.NIDField
Imports VIPCardForms.VIPCardFuncs

Namespace NSales.NMember
Public Class frmMemberBatchOpParam

    '********************************************************************************
    Private m_MemberBatchOpArgs As CMemberBatchOpArgs

    Public ReadOnly Property MemberBatchOpArgs() As CMemberBatchOpArgs
        Get
            MemberBatchOpArgs = m_MemberBatchOpArgs
        End Get
    End Property

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Len(txtSendValue.EditorValue) < 1 Then
            ' Me.Text holds the caption chosen in the constructor, so the message names the
            ' current operation.
            MsgBox(Me.Text & " 不能为空！", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical)
            txtSendValue.Select()
            Exit Sub 'invalid value
        End If

        ' OpValue is assigned only here, so after Cancel it keeps whatever value the caller set.
        m_MemberBatchOpArgs.OpValue = TxtToNum(txtSendValue.EditorValue)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' A ReasonID matching neither case leaves the designer's label and caption unchanged.
    ''' </summary>
    Public Sub New(ByVal eBatchOp As CMemberBatchOpArgs)
        ' 此调用是 Windows 窗体设计器所必需的。
        m_MemberBatchOpArgs = eBatchOp
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Select Case m_MemberBatchOpArgs.ReasonID
            Case lbeStoredValReasonID.sr_Point
                txtSendValue.LabelText = "赠送积分数量："
                Me.Text = "赠送积分"
            Case lbeStoredValReasonID.sr_StoredVal
                txtSendValue.LabelText = "赠送储值数量："
                Me.Text = "赠送储值"
        End Select

    End Sub

    Private Sub txtSendValue_EditorValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSendValue.EditorValidating
        ' Empty text passes here so the field can still be left; emptiness is caught by the OK
        ' handler instead.
        If Len(txtSendValue.EditorValue) > 0 AndAlso Not IsNumeric(txtSendValue.EditorValue) Then
            MsgBox("必须是数字！", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            e.Cancel = True
        End If
    End Sub

    Private Sub txtSendValue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSendValue.Load

    End Sub
End Class
End Namespace
