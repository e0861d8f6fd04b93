Imports VIPCardLibrary
Imports VIPCardLibrary.Sys

''' <summary>
''' 新会员统计 (menu rptNewMemberQty): asks for the month, then shows the chart of the members
''' registered in that period per shop (Printing.RptNewMemberQty).
''' </summary>
Public Class frmNewMemberQtyRpt
    Inherits Form

    Private ReadOnly dtpMonth As New DateTimePicker With {.Format = DateTimePickerFormat.Custom, .CustomFormat = "yyyy-MM", .ShowUpDown = True, .Width = 100}
    Private ReadOnly btnOK As New Button With {.Text = "确定", .AutoSize = True, .DialogResult = DialogResult.OK}
    Private ReadOnly btnCancel As New Button With {.Text = "取消", .AutoSize = True, .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Name = "frmNewMemberQtyRpt"
        Text = "新会员统计"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        AcceptButton = btnOK
        CancelButton = btnCancel
        Dim pnl As New FlowLayoutPanel With {.AutoSize = True, .Padding = New Padding(8)}
        pnl.Controls.AddRange(New Control() {New Label With {.Text = "月份", .AutoSize = True}, dtpMonth, btnOK, btnCancel})
        Controls.Add(pnl)
        AddHandler btnOK.Click, AddressOf btnOK_Click
    End Sub

    Private Sub frmNewMemberQtyRpt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtpMonth.Value = g_App.CurPerio.PeriodStart
    End Sub

    ''' <summary>The tenant's period of the chosen month (its row, else the calendar month).</summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            g_App.DB.BeginTask()
            Dim oPeriod As CPerioTbl.CPerioRecord = New CPerioTbl(g_App).GetPeriodOf(g_App.RegisterID, dtpMonth.Value)
            Dim f As New frmCommonDrawPrint(New Printing.RptNewMemberQty(g_App, oPeriod))
            f.Text = Text & " " & Format(dtpMonth.Value, "yyyy-MM")
            f.ShowDialog(Me)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub
End Class
