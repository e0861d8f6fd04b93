Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Formulas
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Enums
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' 会员充次: the member buys counts of a service item (a 充次 order of that item, paid through the
''' payment dialog); checkout adds them to the member's prepaid counts, which 计次消费 spends.
''' </summary>
Public Class frmMemberStoreCount
    Inherits System.Windows.Forms.Form

    Public Const C_FuncKey As String = "opStoreCount"

    ''' <summary>A 充次 order: its lines add counts to the member's prepaid products instead of leaving stock.</summary>
    Private Class CStoreCountHeaderFormula
        Inherits COrderHeaderFormulaBase
        Public Sub New(ByVal oSalesOrderHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord, ByVal oMemberRecord As CMemberTbl.CMemberRecord)
            MyBase.New(oSalesOrderHeaderRecord, oMemberRecord)
        End Sub
        Protected Overrides Sub OnCheckOutLines()
            Dim oInvTbl As New CMemberProductInventoryTbl(App, MemberRecord)
            With SalesOrderHeaderRecord.OrderDetailTbl
                For i As Integer = 0 To .Rows.UBound
                    Dim sdr As CSalesOrderDetailTbl.CSalesOrderDetailRecord = CType(.Rows(i), CSalesOrderDetailTbl.CSalesOrderDetailRecord)
                    Dim r As TRecordBase = oInvTbl.NewRecord(lbeRecordState.rsAdded)
                    r.FieldValue("MemberID") = MemberRecord.MemberID
                    r.FieldValue("ProductID") = sdr.ProductID
                    r.FieldValue("ProductCode") = sdr.ProductCode
                    r.FieldValue("ProductName") = sdr.ProductName
                    r.FieldValue("Quantity") = sdr.QtyOrdered
                    r.SubmitExtend(False)
                Next
            End With
        End Sub
    End Class

    Private m_InitMemberID As Integer
    Private m_MemberTbl As New CMemberTbl(g_App, True, False)
    Private m_MemberRecord As CMemberTbl.CMemberRecord
    Private m_ProductTbl As CProductTbl
    Private m_OrdHeaderFormula As CStoreCountHeaderFormula
    Private lblMember As New Label
    Private lblPay As New Label
    Private WithEvents cboProduct As New ComboBox
    Private WithEvents txtQty As New TextBox
    Private WithEvents btnGetCard As New Button
    Private WithEvents btnCheckOut As New Button
    Private WithEvents btnExit As New Button

    Public Sub New()
        Me.New(0)
    End Sub

    Public Sub New(ByVal nMemberID As Integer)
        m_InitMemberID = nMemberID
        Me.Text = "会员充次"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(420, 200)
        lblMember.SetBounds(12, 12, 300, 40)
        btnGetCard.Text = "读卡"
        btnGetCard.SetBounds(318, 12, 90, 26)
        Dim lblProduct As New Label With {.Text = "充次项目："}
        lblProduct.SetBounds(12, 64, 90, 20)
        cboProduct.DropDownStyle = ComboBoxStyle.DropDownList
        cboProduct.SetBounds(108, 60, 300, 22)
        Dim lblQty As New Label With {.Text = "充值次数："}
        lblQty.SetBounds(12, 94, 90, 20)
        txtQty.SetBounds(108, 90, 100, 22)
        lblPay.SetBounds(12, 124, 396, 20)
        btnCheckOut.Text = "结算"
        btnCheckOut.SetBounds(232, 160, 85, 28)
        btnExit.Text = "退出"
        btnExit.SetBounds(323, 160, 85, 28)
        Me.Controls.AddRange(New Control() {lblMember, btnGetCard, lblProduct, cboProduct, lblQty, txtQty, lblPay, btnCheckOut, btnExit})
    End Sub

    Private Sub frmMemberStoreCount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        g_App.CoreParameter.Refresh()
        m_ProductTbl = New CProductTbl(g_App, lbeProductType.会员服务项目, False)
        m_ProductTbl.LoadFromTable()
        For i As Integer = 0 To m_ProductTbl.Rows.UBound
            Dim pdr As CProductTbl.CProductRecord = CType(m_ProductTbl.Rows(i), CProductTbl.CProductRecord)
            If pdr.State = lbeProductState.psNormal Then cboProduct.Items.Add(pdr)
        Next
        cboProduct.DisplayMember = "ProductName"
        If m_InitMemberID > 0 OrElse Not pGetCard() Then CreateEmptySalesOrder(m_InitMemberID)
    End Sub

    Private Function pGetCard() As Boolean
        Dim frm As New frmGetMemberRecord
        If frm.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return False
        CreateEmptySalesOrder(frm.MemberRecord.MemberID)
        Return True
    End Function

    Private Sub btnGetCard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetCard.Click
        pGetCard()
    End Sub

    ''' <summary>A new 充次 order for the member; a walk-in customer (0) cannot hold counts.</summary>
    Private Sub CreateEmptySalesOrder(ByVal nMemberID As Integer)
        m_MemberRecord = gGetMemberRecord(m_MemberTbl, nMemberID)
        m_OrdHeaderFormula = New CStoreCountHeaderFormula(gNewOrderHeaderRecord(lbeSalesOrderType.smMemberStorePoint), m_MemberRecord)
        lblMember.Text = If(m_MemberRecord.IsFIT, "请读卡", m_MemberRecord.CardNo & " " & m_MemberRecord.MemberName)
        btnCheckOut.Enabled = Not m_MemberRecord.IsFIT
        txtQty.Text = ""
        pCalc()
    End Sub

    ''' <summary>The order's one line: the chosen item times the count, priced for the member.</summary>
    Private Sub pCalc()
        If m_OrdHeaderFormula Is Nothing Then Exit Sub
        Dim oHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = m_OrdHeaderFormula.SalesOrderHeaderRecord
        m_OrdHeaderFormula.Clear()
        oHeaderRecord.OrderDetailTbl.Rows.Clear()
        Dim pdr As CProductTbl.CProductRecord = CType(cboProduct.SelectedItem, CProductTbl.CProductRecord)
        If pdr IsNot Nothing AndAlso TxtToNum(txtQty.Text) > 0 Then
            Dim sdr As CSalesOrderDetailTbl.CSalesOrderDetailRecord = CType(oHeaderRecord.OrderDetailTbl.NewRecord(lbeRecordState.rsAdded), CSalesOrderDetailTbl.CSalesOrderDetailRecord)
            oHeaderRecord.OrderDetailTbl.Rows.AddObject(sdr, -1)
            sdr.CopyDataFromProduct(pdr)
            sdr.QtyOrdered = TxtToNum(txtQty.Text)
            Dim d As COrderDetailFormulaBase = m_OrdHeaderFormula.Add(sdr, pdr)
            m_OrdHeaderFormula.Add(d)
            d.CalculateFts()
        End If
        m_OrdHeaderFormula.CalculateFts()
        lblPay.Text = "应付:" & CFormat.FormatMoney(oHeaderRecord.TotalAmountDiscount) & "   积分:" & CStr(oHeaderRecord.StoredScoreQty)
    End Sub

    Private Sub pChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProduct.SelectedIndexChanged, txtQty.TextChanged
        pCalc()
    End Sub

    Private Sub btnCheckOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCheckOut.Click
        pCalc()
        If m_OrdHeaderFormula.SalesOrderHeaderRecord.OrderDetailTbl.Rows.Count < 1 Then
            MsgBox("请选择充次项目并输入次数！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Exit Sub
        End If
        Dim oArgs As New CTermsPaymentArgs(m_OrdHeaderFormula, m_OrdHeaderFormula.SalesOrderHeaderRecord)
        Dim frm As Form
        If g_App.CoreParameter.EnableSimplePayMode Then
            frm = New frmTermsPaymentSimple(oArgs)
        Else
            frm = New frmTermsPayment(oArgs)
        End If
        If frm.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        g_App.AddSysLog(lbeLogOpType.MemberJiCi, m_MemberRecord.GetSysLogText & "," & m_OrdHeaderFormula.SalesOrderHeaderRecord.GetSysLogText)
        CreateEmptySalesOrder(m_MemberRecord.MemberID)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
End Class
