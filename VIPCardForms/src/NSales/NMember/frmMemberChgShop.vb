Imports VIPCardLibrary
Imports VIPCardLibrary.Sales

Namespace NSales.NMember
''' <summary>Moves a member to another shop (转店).</summary>
Public Class frmMemberChgShop
    Public Const C_FuncKey As String = "ChangeShop"

    Private ReadOnly m_Memberrecord As CMemberTbl.CMemberRecord
    Private ReadOnly m_GradeItems As lbDataAccessHelper.lbnDataAccess.TIntKeyValueList

    Public Sub New(ByVal oMemberrecord As CMemberTbl.CMemberRecord)
        m_Memberrecord = oMemberrecord
        InitializeComponent()
        Me.Text = "会员转店 ：[" & m_Memberrecord.CardNo & "]" & m_Memberrecord.MemberName
        m_GradeItems = g_App.AllShopComboBoxFillItems
        txtOldShop.EditorValue = m_GradeItems.GetValue(CInt(Val(m_Memberrecord.FieldValue("ShopID") & "")))
        txtNewShop.EditorType = lbDataAccessHelper.lbnDataAccess.lbeEditorType.ComboBox
        m_GradeItems.FillComboBox(txtNewShop)
        txtNewShop.EditorValue = txtOldShop.EditorValue
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim nShopID As Integer = m_GradeItems.GetKey(CStr(txtNewShop.EditorValue & ""))
        If nShopID <= 0 Then
            MsgBox("请选择店铺！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return
        End If
        If nShopID = CInt(Val(m_Memberrecord.FieldValue("ShopID") & "")) Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Return
        End If
        Dim nOldShopID As Integer = CInt(Val(m_Memberrecord.FieldValue("ShopID") & ""))
        m_Memberrecord.FieldValue("ShopID") = nShopID
        m_Memberrecord.Modify_Date = Now
        If Not m_Memberrecord.SubmitExtendFields("ShopID,Modify_Date") Then
            m_Memberrecord.FieldValue("ShopID") = nOldShopID
            g_App.DB.DisplayErrorMsgIfExist()
            Return
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
