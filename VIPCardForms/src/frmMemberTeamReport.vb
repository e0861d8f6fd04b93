Imports beldeLio
Imports VIPCardLibrary

''' <summary>
''' 会员团队报表 (menu rptMemberTeamReport): every member under his introducer as a tree in the
''' grid, with his own, the period's and his team's figures (Printing.RptMemberTeamReport fills
''' it, as the 会员下线 tab of frmMemberInfo does for one member).
''' </summary>
Public Class frmMemberTeamReport
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    Public Const C_FuncKey As String = "rptMemberTeamReport"

    Private ReadOnly dtpFrom As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 110}
    Private ReadOnly dtpTo As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 110}
    Private ReadOnly btnQuery As New Button With {.Text = "查询", .AutoSize = True}
    Private ReadOnly grd As New NetGrid With {.Dock = DockStyle.Fill, .Name = "grdMemberTeam"}
    Private m_MemberTeamReport As Printing.RptMemberTeamReport

    Public Sub New()
        Name = "frmMemberTeamReport"
        Text = "会员团队报表"
        KeyPreview = True
        Dim pnlTop As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        pnlTop.Controls.AddRange(New Control() {New Label With {.Text = "日期", .AutoSize = True}, dtpFrom, _
            New Label With {.Text = "至", .AutoSize = True}, dtpTo, btnQuery})
        Controls.Add(grd)
        Controls.Add(pnlTop)
        AddHandler btnQuery.Click, AddressOf btnQuery_Click
    End Sub

    Private Sub frmMemberTeamReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtpFrom.Value = g_App.CurPerio.PeriodStart
        dtpTo.Value = g_App.CurPerio.PeriodEnd
        CGridFormat.InitNetGrid(grd)
        btnQuery_Click(btnQuery, EventArgs.Empty)
    End Sub

    Private Sub frmMemberTeamReport_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub btnQuery_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            g_App.DB.BeginTask()
            If m_MemberTeamReport Is Nothing Then
                m_MemberTeamReport = New Printing.RptMemberTeamReport(New VIPCardLibrary.Sales.CMemberTeamTbl(g_App), grd)
            End If
            m_MemberTeamReport.FillGridTreeView(CFormat.GetEnquiryStartDate(dtpFrom.Value), CFormat.GetEnquiryEndDate(dtpTo.Value))
        Catch ex As Exception
            grd.EndUpdate(True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub
End Class
