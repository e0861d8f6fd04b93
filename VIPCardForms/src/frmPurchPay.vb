' Records a payment to a vendor in a dialog. The constructor binds the pay record's fields to the
' edit boxes and shows the vendor's amount owed. The OK handler validates the entry, then saves
' the pay record and lowers the vendor's balance inside one transaction on the vendor record's
' database. The caller passes in both records and reads DialogResult, which is set to OK only
' after a commit.
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Purchase
Imports lbDataAccessHelper.lbnUtilities

Public Class frmPurchPay
    Private m_PurchPayRecord As CPurchPayTbl.CPurchPayRecord
    Private m_VendorRecord As CVendorTbl.CVendorRecord

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Each failed check here returns before anything is written, so the dialog stays open for
        ' correction.
        If Len(txtWorkerID.EditorValue) < 1 Then
            MsgBox("结款人不能为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtWorkerID.EditorSelect()
            Exit Sub
        End If
        m_PurchPayRecord.SetAdded()
        m_PurchPayRecord.GetValuesFromControls()
        With m_VendorRecord
            m_PurchPayRecord.VendorID = .VendorID
            m_PurchPayRecord.PayType = lbePurchPayType.VendorPay
        End With
        ' The sum of paid and adjusted is checked against the amount owed. With 100 owed, 90 paid
        ' plus 20 adjusted is refused, while 90 plus 10 passes.
        If m_PurchPayRecord.PayAmount + m_PurchPayRecord.AdjustAmount > m_VendorRecord.PayAmount Then
            MsgBox("支付金额〉应付金额！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtPayAmount.EditorSelect()
            Exit Sub
        End If
        ' A zero total, such as 10 paid with -10 adjusted, would change nothing and is refused.
        If m_PurchPayRecord.PayAmount + m_PurchPayRecord.AdjustAmount = 0 Then
            MsgBox("结款金额不能为零！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            txtPayAmount.EditorSelect()
            Exit Sub
        End If

        If MsgBox("真要付款吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, g_App.MsgBoxTitle) = MsgBoxResult.Yes Then
            m_VendorRecord.DB.BeginTransaction()

            ' The pay record is submitted and the balance is updated between the begin and the
            ' commit below, so both writes share the transaction opened above.
            m_PurchPayRecord.SubmitExtend(False)

            ' The balance goes down by the total, so a negative total raises it. For
            ' example, 90 paid plus 10 adjusted lowers the amount owed by 100.
            m_VendorRecord.UpdateCoreData(-(m_PurchPayRecord.PayAmount + m_PurchPayRecord.AdjustAmount))
            ' Errors are read only after both writes. On any error the transaction is rolled back
            ' and the dialog stays open.
            If m_VendorRecord.DB.Errors.Count() > 0 Then
                m_VendorRecord.DB.RollbackTransaction()
                m_VendorRecord.DB.DisplayErrorMsgIfExist()
            Else
                m_VendorRecord.DB.CommitTransaction()
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If

        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub New(ByVal oVendorRecord As CVendorTbl.CVendorRecord, _
    ByVal oPurchPayRecord As CPurchPayTbl.CPurchPayRecord)

        m_VendorRecord = oVendorRecord
        m_PurchPayRecord = oPurchPayRecord
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        With m_PurchPayRecord.Table.Fields
            ' Binding happens after InitializeComponent because the edit boxes exist only from
            ' then on.
            .Item("WorkerID").AttachControl(txtWorkerID)
            .Item("PayAmount").AttachControl(txtPayAmount)
            .Item("AdjustAmount").AttachControl(txtAdjustAmount)
            .Item("AdjustNote").AttachControl(txtAdjustNote)
        End With
        ' This is the same owed amount the OK handler compares the total against.
        txtShouldPayAmount.EditorValue = CFormat.FormatMoney(m_VendorRecord.PayAmount)
        m_PurchPayRecord.Table.AdjustTabIndex(0)
    End Sub

    Private Sub frmPurchPay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub txtPayAmount_EditorValidating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPayAmount.EditorValidating
        If txtPayAmount.ValueIsEmpty = False Then
            ' Only the pay amount is kept from going negative here; the adjust amount gets no such
            ' check.
            If TxtToNum(txtPayAmount.EditorValue) < 0 Then
                MsgBox("付款金额不能<0！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                txtPayAmount.EditorValue = ""
                e.Cancel = True
                Exit Sub
            End If
        End If
    End Sub

    Private Sub txtPayAmount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPayAmount.Load

    End Sub
End Class
