Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Enums
Imports lbDataAccessHelper.lbnDataAccess

Namespace NSales.NMember
''' <summary>
''' Runs one member operation on each chosen member, each in its own transaction, and shows the
''' result per member: points or stored value given (OpValue), points or stored value set to zero
''' (a history row takes the balance back), counts of items given (赠送次数), or an upgrade by the upgrade
''' rules.
''' </summary>
Public Class frmMemberBatchOperation

    Private ReadOnly m_Args As CMemberBatchOpArgs
    Private ReadOnly m_Members As SortedList(Of Integer, CMemberTbl.CMemberRecord)

    Public Sub New(ByVal oArgs As CMemberBatchOpArgs, ByVal oMembers As SortedList(Of Integer, CMemberTbl.CMemberRecord))
        m_Args = oArgs
        m_Members = oMembers
        InitializeComponent()
    End Sub

    Private Function OpText() As String
        Select Case m_Args.ReasonID
            Case lbeStoredValReasonID.MemberOp_AddScore : Return "赠送积分 " & m_Args.OpValue
            Case lbeStoredValReasonID.MemberOp_AddZeroScore : Return "积分清零"
            Case lbeStoredValReasonID.MemberOp_AddStoredVal : Return "赠送储值 " & m_Args.OpValue
            Case lbeStoredValReasonID.MemberOp_AddZeroStoredVal : Return "储值清零"
            Case lbeStoredValReasonID.MemberOp_AutoUpgrade : Return "会员自动升级"
            Case lbeStoredValReasonID.MemberOp_SendCount : Return "赠送次数"
        End Select
        Return ""
    End Function

    Private Sub frmMemberBatchOperation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblOp.Text = "操作：" & OpText() & "    会员数：" & m_Members.Count
        CGridFormat.InitNetGrid(grd)
        grd.RowHeaders.Visible = False
        grd.Columns.Add("CardNo", "卡号", 120)
        grd.Columns.Add("MemberName", "姓名", 100)
        grd.Columns.Add("Result", "结果", 260)
        CGridFormat.SetGridReadOnly(grd)
        grd.BeginUpdate()
        For Each r As CMemberTbl.CMemberRecord In m_Members.Values
            Dim row As beldeLio.lbnCommon.ExportedRow = grd.Rows.Add()
            row("CardNo").Value = r.CardNo
            row("MemberName").Value = r.MemberName
        Next
        grd.EndUpdate(True)
        OK_Button.Enabled = m_Members.Count > 0
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        OK_Button.Enabled = False
        Dim oUpgradeTbl As CMemberUpgradeTbl = Nothing
        Dim oUpgradeOp As Arithmetic.CMemberUpgradeOp = Nothing
        If m_Args.ReasonID = lbeStoredValReasonID.MemberOp_AutoUpgrade Then
            oUpgradeTbl = New CMemberUpgradeTbl(g_App)
            oUpgradeTbl.LoadFromTable()
            oUpgradeOp = New Arithmetic.CMemberUpgradeOp(g_App)
        End If
        Dim nDone As Integer = 0
        ProgressBar1.Maximum = Math.Max(1, m_Members.Count)
        g_App.DB.BeginTask()
        Try
            Dim i As Integer = 0
            For Each r As CMemberTbl.CMemberRecord In m_Members.Values
                Dim sMsg As String = ""
                Dim bOK As Boolean
                If oUpgradeOp IsNot Nothing Then
                    bOK = oUpgradeOp.AutoUpgrade(oUpgradeTbl, r, sMsg)
                    If Not bOK AndAlso sMsg = "" Then sMsg = "未达到升级条件"
                Else
                    bOK = pChangeData(r, sMsg)
                End If
                If bOK Then nDone += 1
                grd.Rows(i)("Result").Value = If(bOK, "成功 " & sMsg, "失败 " & sMsg)
                i += 1
                ProgressBar1.Value = i
                Application.DoEvents()
            Next
        Finally
            g_App.DB.EndTask()
        End Try
        MsgBox("完成：成功 " & nDone & " / " & m_Members.Count, MsgBoxStyle.Information, g_App.MsgBoxTitle)
        m_Changed = m_Changed OrElse nDone > 0
    End Sub

    ''' <summary>A history row and the balance change of one member, in one transaction.</summary>
    Private Function pChangeData(ByVal oMember As CMemberTbl.CMemberRecord, ByRef sMsg As String) As Boolean
        Dim oData As CMemberDataTbl.CMemberDataRecord = oMember.MemberDataRecord
        oData.GetDetail()
        Dim oHistoryTbl As New CMemberStoredValHistoryTbl(g_App, oMember, Nothing)
        Dim oHistory As CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord = CType(oHistoryTbl.NewRecord(lbeRecordState.rsAdded), CMemberStoredValHistoryTbl.CMemberStoredValHistoryRecord)
        oHistory.ReasonID = m_Args.ReasonID
        oHistory.FieldValue("ShopID") = g_App.OpShopID
        Dim oInvTbl As Order.CMemberProductInventoryTbl = Nothing
        Select Case m_Args.ReasonID
            Case lbeStoredValReasonID.MemberOp_AddScore : oHistory.StoredScoreQty = m_Args.OpValue
            Case lbeStoredValReasonID.MemberOp_AddZeroScore : oHistory.StoredScoreQty = -oData.StoredScoreQty
            Case lbeStoredValReasonID.MemberOp_AddStoredVal : oHistory.StoredValueAmount = m_Args.OpValue
            Case lbeStoredValReasonID.MemberOp_AddZeroStoredVal : oHistory.StoredValueAmount = -oData.StoredValueAmount
            Case lbeStoredValReasonID.MemberOp_SendCount : oInvTbl = pGetMemberProductInvTbl(oMember, CType(m_Args, CMemberBatchOpSendCountArgs).MemberGradeInitTbl, Nothing)
        End Select
        If oHistory.StoredScoreQty = 0 AndAlso oHistory.StoredValueAmount = 0 AndAlso oInvTbl Is Nothing Then
            sMsg = "无需处理"
            Return True
        End If
        oHistory.Note = OpText()
        oData.IncreaseData.Clear()
        oData.IncreaseData.StoredScoreQty = oHistory.StoredScoreQty
        oData.IncreaseData.StoredValueAmount = oHistory.StoredValueAmount
        Dim oDB As lbDataAccessHelper.lbnDB.lbcDBBase = oHistoryTbl.DB
        oDB.Errors.Clear()
        oDB.BeginTransaction()
        oHistory.Submit()
        ' A product the member already holds adds to its count (SubmitExtend).
        For i As Integer = 0 To If(oInvTbl Is Nothing, -1, oInvTbl.Rows.UBound)
            oInvTbl.Rows(i).SubmitExtend(False)
        Next
        oData.OnUpdateCoreData(oData.IncreaseData)
        If oDB.Errors.Count > 0 Then
            sMsg = oDB.Errors.LastError.Message
            oDB.RollbackTransaction()
            oData.GetDetail()
            Return False
        End If
        oDB.CommitTransaction()
        sMsg = "储值 " & CFormat.FormatMoney(oData.StoredValueAmount) & "，积分 " & oData.StoredScoreQty
        Return True
    End Function

    Private m_Changed As Boolean = False

    ''' <summary>The caller refreshes its list when any member was changed.</summary>
    Private Sub frmMemberBatchOperation_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If m_Changed Then Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
End Class
End Namespace
