' Upgrades one member's grade using the upgrade rule that matches the member's current grade. On
' load the form shows the card, name and score balances, fills the grid with the loaded upgrade
' rules and removes every row whose grade-before differs from the member's grade. On OK the first
' remaining rule's score thresholds are checked. A negative stored-value history entry is built,
' and that entry, the new grade and modify date, and the score change are written in one
' transaction. Failure rolls back and restores the in-memory values; success commits and may send
' a member message.
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales.Order

Imports beldeLio.lbnCommon
Imports beldeLio.Enums

Namespace NSales.NMember
Public Class frmMemberUpgradeOp
    ''' <summary>
    ''' Passed as the function key when the upgrade message is sent.
    ''' </summary>
    Public C_FuncKey As String = "mbiUpgradeOp"

    Private m_Memberrecord As Sales.CMemberTbl.CMemberRecord = Nothing
    Private m_MemberUpgradeTbl As Sales.CMemberUpgradeTbl
    Private m_FormSetting As TFormSetting
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' After pInitMe the grid holds only rules for the member's current grade, so an empty grid
        ' means no rule applies.
        If grd.Rows.Count < 1 Then
            MsgBox("没有可用升级规则！", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim oUpgradeRecord As Sales.CMemberUpgradeTbl.CMemberUpgradeTblRecord = Nothing
        oUpgradeRecord = m_MemberUpgradeTbl.NewRecord(lbeRecordState.rsModified)
        ' Only the first remaining row is used; any further matching rules are ignored.
        oUpgradeRecord.GetValuesFromGridRow(grd.Rows(0), False)
        ' The accumulated total must reach the rule's StoredScoreQty, and the available balance
        ' must cover DeductScoreQty. With accumulated 500, required 300, available 100 and
        ' deduction 150, the first check passes and the second stops the upgrade.
        If m_Memberrecord.MemberDataRecord.AccTotalScoreQty < oUpgradeRecord.StoredScoreQty Then
            MsgBox("会员累计积分数量不足，不能够升级！", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If m_Memberrecord.MemberDataRecord.StoredScoreQty < oUpgradeRecord.DeductScoreQty Then
            MsgBox("会员可用积分数量不足，不能够升级！", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim StoredValHistoryTbl As Sales.CMemberStoredValHistoryTbl = New Sales.CMemberStoredValHistoryTbl(g_App, m_Memberrecord, Nothing)
        Dim StoredValHistoryRecord As Sales.CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord = StoredValHistoryTbl.NewRecord(lbeRecordState.rsAdded)
        ' The deduction is forced negative whatever sign the rule stores: 150 and -150 both give
        ' -150.
        StoredValHistoryRecord.StoredScoreQty = -Math.Abs(oUpgradeRecord.DeductScoreQty)
        StoredValHistoryRecord.ReasonID = Enums.lbeStoredValReasonID.会员升级
        StoredValHistoryRecord.Note = "升级扣积分"
        With m_Memberrecord.MemberDataRecord
            ' Cleared so that OnUpdateCoreData below applies only this upgrade's score delta.
            .IncreaseData.Clear()
            .IncreaseData.StoredScoreQty = StoredValHistoryRecord.StoredScoreQty
        End With
        Dim bs As TBatchSubmit = New TBatchSubmit(g_App)
        bs.Add(StoredValHistoryRecord)
        ' Saved so the in-memory record can be restored if the transaction is rolled back.
        Dim oOldGradeID = m_Memberrecord.MemberGradeID
        Dim dOldModifyDate = m_Memberrecord.Modify_Date
        m_Memberrecord.MemberGradeID = oUpgradeRecord.MemberGradeIDAfter
        m_Memberrecord.Modify_Date = Now()
        ' The history entry, grade fields and score update all run inside this one transaction.
        m_MemberUpgradeTbl.DB.BeginTransaction()
        bs.SubmitExtend(False)
        m_Memberrecord.SubmitExtendFields("MemberGradeID,Modify_Date")

        m_Memberrecord.MemberDataRecord.OnUpdateCoreData(m_Memberrecord.MemberDataRecord.IncreaseData)

        ' Errors are checked once, after all three writes, so a failure in any of them rolls back
        ' all of them.
        If m_MemberUpgradeTbl.DB.Errors.Count > 0 Then
            m_MemberUpgradeTbl.DB.RollbackTransaction()
            m_Memberrecord.MemberGradeID = oOldGradeID
            m_Memberrecord.Modify_Date = dOldModifyDate
            m_Memberrecord.MemberDataRecord.IncreaseData.Clear()
            m_MemberUpgradeTbl.DB.DisplayErrorMsgIfExist()
            ' The balances may already have been changed in memory; they are read back.
            m_Memberrecord.MemberDataRecord.GetDetail()
            Exit Sub
        End If
        m_MemberUpgradeTbl.DB.CommitTransaction()
        Call pSendMemberMsg(m_Memberrecord)
        MsgBox("会员升级成功！", MsgBoxStyle.Exclamation, g_App.MsgBoxTitle)
        m_Memberrecord.Table.EndUpdating()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub pSendMemberMsg(ByVal oMemberRecord As Sales.CMemberTbl.CMemberRecord)
        If Not Me.chkAutoSendMsg.Checked Then
            Exit Sub
        End If
        If Not g_App.MsgSupplier.MsgEnabled Then
            Exit Sub
        End If
        Dim MsgSender As Sys.Msg.CMsgSender = New Sys.Msg.CMsgSender(g_App)
        MsgSender.SendMemberMsg(C_FuncKey, oMemberRecord.MemberID, "")

    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' The record is stored before the form loads because pInitMe and the OK handler read it
    ''' without a null check.
    ''' </summary>
    Public Sub New(ByVal oMemberrecord As Sales.CMemberTbl.CMemberRecord)
        m_Memberrecord = oMemberrecord

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
    End Sub
    Private Function GetShopName(ByVal nShopID As Integer) As String
        ' Turns a shop ID into its display text through the ShopID field's combo items.
        Return m_Memberrecord.Table.Fields("ShopID").ComboBoxFillItems.GetValue(nShopID)
    End Function
    ''' <summary>
    ''' Ends the updating state begun in pInitMe and stores the check box value for next time.
    ''' </summary>
    Private Sub frmMemberUpgradeOp_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        m_Memberrecord.Table.EndUpdating()
        '存储窗体尺寸及控件值
        If m_FormSetting IsNot Nothing Then
            m_FormSetting.StoreLastValues()
        End If
    End Sub

    Private Sub frmMemberUpgradeOp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The load is bracketed as one database task; if initialization throws, the controls are
        ' disabled so OK cannot run on a half-filled form.
        g_App.DB.BeginTask()
        Try
            pInitMe()
        Catch Excep As Exception
            MsgBox(Excep.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Arithmetic.CFormOp.EnabledFormControls(Me, False)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub pInitMe()
        Me.Text = "会员升级 ：[" & m_Memberrecord.CardNo & "]" & m_Memberrecord.MemberName
        ' Paired with EndUpdating in FormClosed and after a successful upgrade.
        m_Memberrecord.Table.BeginUpdating()

        Dim MemberTbl As Sales.CMemberTbl = m_Memberrecord.Table
        m_MemberUpgradeTbl = New Sales.CMemberUpgradeTbl(g_App)
        With m_Memberrecord
            Me.txtCardNo.EditorValue = .CardNo
            Me.txtMemberName.EditorValue = .MemberName
        End With
        With m_Memberrecord.MemberDataRecord
            Me.txtAccTotalScoreQty.EditorValue = .AccTotalScoreQty
            Me.txtStoredScoreQty.EditorValue = .StoredScoreQty
        End With
        Dim Row As Integer
        CGridFormat.InitNetGrid(Me.grd)

        m_MemberUpgradeTbl.LoadFromTable()
        m_MemberUpgradeTbl.FillGrid(grd, False)
        grd.BeginUpdate()
        ' Rows are walked from the last index down so a removal does not shift rows not yet
        ' visited. With rows 0 to 3, removing row 2 leaves rows 0 and 1 where they were.
        For Row = grd.Rows.UBound To 0 Step -1
            Dim UpgradeRecord As Sales.CMemberUpgradeTbl.CMemberUpgradeTblRecord = m_MemberUpgradeTbl.NewRecord(lbeRecordState.rsModified)
            UpgradeRecord.GetValuesFromGridRow(grd.Rows(Row), False)
            If UpgradeRecord.MemberGradeIDBefore = m_Memberrecord.MemberGradeID Then
            Else
                grd.Rows.Remove(Row)
            End If
        Next
        grd.EndUpdate(True)

        '取窗体尺寸及控件信息
        m_FormSetting = New TFormSetting(g_App, Me)
        m_FormSetting.Add(Me.chkAutoSendMsg)

        ' Restores the last saved check box value before the common auto-send setting is applied
        ' to the same control.
        m_FormSetting.ReadlastValues()
        TCommonOperation.gSetAotoSendMsgControl(Me.chkAutoSendMsg)
    End Sub

    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grd.CellFormatting
        Dim oField As TField = Nothing
        If Me.m_MemberUpgradeTbl.Fields.TryGetValue(e.Cell.Column.Name, oField) Then
            If oField.HasComboBoxFillItems() Then
                ' For fields with combo items, the integer code in the cell is shown as its
                ' display text; CInt throws if the cell value cannot be converted.
                e.Value = oField.ComboBoxFillItems.GetValue(CInt(e.Value))
            End If
        End If
    End Sub



End Class
End Namespace
