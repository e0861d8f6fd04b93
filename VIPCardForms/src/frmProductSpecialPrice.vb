Imports VIPCardLibrary
Imports VIPCardLibrary.Products

''' <summary>Marks a product as special-priced and sets its special price (SP_IsSpecialProduct, SP_SpecialPrice).</summary>
Public Class frmProductSpecialPrice

    Private ReadOnly m_ProductRecord As CProductTbl.CProductRecord

    Public Sub New(ByVal oProductRecord As CProductTbl.CProductRecord)
        m_ProductRecord = oProductRecord
        InitializeComponent()
        Me.Text = "特价设置 ：" & CStr(oProductRecord.FieldValue("ProductName") & "")
        lblSalePrice.Text = "售价：" & CFormat.FormatMoney(Val(oProductRecord.FieldValue("SalePrice") & ""))
        chkIsSpecial.Checked = Val(oProductRecord.FieldValue("SP_IsSpecialProduct") & "") <> 0
        numSpecialPrice.Value = CDec(Math.Min(Val(oProductRecord.FieldValue("SP_SpecialPrice") & ""), numSpecialPrice.Maximum))
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If chkIsSpecial.Checked AndAlso numSpecialPrice.Value <= 0 Then
            MsgBox("请输入特价！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return
        End If
        m_ProductRecord.FieldValue("SP_IsSpecialProduct") = If(chkIsSpecial.Checked, 1, 0)
        m_ProductRecord.FieldValue("SP_SpecialPrice") = numSpecialPrice.Value
        m_ProductRecord.FieldValue("Modify_Date") = Now
        If Not m_ProductRecord.SubmitFields("SP_IsSpecialProduct", "SP_SpecialPrice", "Modify_Date") Then
            g_App.DB.DisplayErrorMsgIfExist()
            Return
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
