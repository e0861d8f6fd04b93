Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.Order
Imports VIPCardLibrary.Formulas
Imports VIPCardLibrary.Enums

''' <summary>
''' 快速消费: a consumption of a typed amount, without products — one line "快速消费" priced at the
''' amount, discounted and earning points by the member's grade like any line, paid through the
''' payment dialog.
''' </summary>
Public Class frmQuickConsume
    Inherits System.Windows.Forms.Form

    Public Const C_FuncKey As String = "opQuickConsume"

    Private m_InitMemberID As Integer
    Private m_MemberTbl As New CMemberTbl(g_App, True, False)
    Private m_MemberRecord As CMemberTbl.CMemberRecord
    Private m_OrdHeaderFormula As CSalesOrderHeaderFormula
    Private m_OrdDetailFormula As CSalesOrderDetailFormula
    Private lblMember As New Label
    Private lblPay As New Label
    Private WithEvents txtAmount As New TextBox
    Private txtNote As New TextBox
    Private WithEvents btnGetCard As New Button
    Private WithEvents btnCheckOut As New Button
    Private WithEvents btnExit As New Button

    Public Sub New(ByVal nMemberID As Integer)
        m_InitMemberID = nMemberID
        Me.Text = "快速消费"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(420, 200)
        Me.KeyPreview = True
        lblMember.SetBounds(12, 12, 300, 40)
        btnGetCard.Text = "读卡(F1)"
        btnGetCard.SetBounds(318, 12, 90, 26)
        Dim lblAmount As New Label With {.Text = "消费金额："}
        lblAmount.SetBounds(12, 64, 90, 20)
        txtAmount.SetBounds(108, 60, 200, 22)
        Dim lblNote As New Label With {.Text = "备注："}
        lblNote.SetBounds(12, 94, 90, 20)
        txtNote.SetBounds(108, 90, 300, 22)
        lblPay.SetBounds(12, 124, 396, 20)
        btnCheckOut.Text = "结算(F3)"
        btnCheckOut.SetBounds(232, 160, 85, 28)
        btnExit.Text = "退出"
        btnExit.SetBounds(323, 160, 85, 28)
        Me.Controls.AddRange(New Control() {lblMember, btnGetCard, lblAmount, txtAmount, lblNote, txtNote, lblPay, btnCheckOut, btnExit})
    End Sub

    Private Sub frmQuickConsume_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        g_App.CoreParameter.Refresh()
        If m_InitMemberID > 0 OrElse Not pGetCard() Then CreateEmptySalesOrder(m_InitMemberID)
    End Sub

    Private Sub frmQuickConsume_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1 : pGetCard()
            Case Keys.F3 : btnCheckOut_Click(sender, e)
            Case Keys.Escape : Me.Close()
        End Select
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

    ''' <summary>A new quick consumption for the member (0: walk-in customer).</summary>
    Private Sub CreateEmptySalesOrder(ByVal nMemberID As Integer)
        m_MemberRecord = gGetMemberRecord(m_MemberTbl, nMemberID)
        Dim oHeaderRecord As CSalesOrderHeaderTbl.CSalesOrderHeaderRecord = gNewOrderHeaderRecord(lbeSalesOrderType.Consume)
        m_OrdHeaderFormula = New CSalesOrderHeaderFormula(oHeaderRecord, m_MemberRecord)
        Dim sdr As CSalesOrderDetailTbl.CSalesOrderDetailRecord = CType(oHeaderRecord.OrderDetailTbl.NewRecord(lbDataAccessHelper.lbnDataAccess.lbeRecordState.rsAdded), CSalesOrderDetailTbl.CSalesOrderDetailRecord)
        sdr.ProductName = Me.Text
        sdr.QtyOrdered = 1
        oHeaderRecord.OrderDetailTbl.Rows.AddObject(sdr, -1)
        m_OrdDetailFormula = New CSalesOrderDetailFormula(m_OrdHeaderFormula, sdr, Nothing)
        m_OrdHeaderFormula.Add(m_OrdDetailFormula)
        If m_MemberRecord.IsFIT Then
            lblMember.Text = "散客"
        Else
            lblMember.Text = m_MemberRecord.CardNo & " " & m_MemberRecord.MemberName & vbCrLf & "储值:" & CFormat.FormatMoney(m_MemberRecord.MemberDataRecord.StoredValueAmount) & "  积分:" & CStr(m_MemberRecord.MemberDataRecord.StoredScoreQty)
        End If
        txtAmount.Text = ""
        txtNote.Text = ""
        pCalc()
        txtAmount.Select()
    End Sub

    ''' <summary>The line priced at the typed amount, then the order's totals.</summary>
    Private Sub pCalc()
        If m_OrdHeaderFormula Is Nothing Then Exit Sub
        m_OrdDetailFormula.DetailRecord.UnitPrice = Math.Round(TxtToNum(txtAmount.Text), 2)
        m_OrdDetailFormula.CalculateFts()
        m_OrdHeaderFormula.CalculateFts()
        With m_OrdHeaderFormula.SalesOrderHeaderRecord
            lblPay.Text = "应付:" & CFormat.FormatMoney(.TotalAmountDiscount) & "   积分:" & CStr(.StoredScoreQty)
        End With
    End Sub

    Private Sub txtAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.TextChanged
        pCalc()
    End Sub

    Private Sub btnCheckOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCheckOut.Click
        If TxtToNum(txtAmount.Text) <= 0 Then
            MsgBox("请输入消费金额！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtAmount.Select()
            Exit Sub
        End If
        pCalc()
        m_OrdHeaderFormula.SalesOrderHeaderRecord.OrderNote = txtNote.Text
        Dim oArgs As New CTermsPaymentArgs(m_OrdHeaderFormula, m_OrdHeaderFormula.SalesOrderHeaderRecord)
        Dim frm As Form
        If g_App.CoreParameter.EnableSimplePayMode Then
            frm = New frmTermsPaymentSimple(oArgs)
        Else
            frm = New frmTermsPayment(oArgs)
        End If
        If frm.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        g_App.AddSysLog(lbeLogOpType.Consume, m_MemberRecord.GetSysLogText & "," & m_OrdHeaderFormula.SalesOrderHeaderRecord.GetSysLogText)
        CreateEmptySalesOrder(m_MemberRecord.MemberID)
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
End Class
