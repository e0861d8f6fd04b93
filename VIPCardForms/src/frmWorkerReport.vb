Imports VIPCardLibrary
Imports VIPCardLibrary.HumanResources

''' <summary>
''' 职员报表 (menu rptWorkerReport): the active workers of the user's shops to tick; 提成统计
''' opens the monthly commission chart dialog (frmWorkerMentionReportDlg) for the ticked workers
''' (all when none is ticked). The dialog only hides when closed and is reused with the new list.
''' </summary>
Public Class frmWorkerReport
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    Public Const C_FuncKey As String = "rptWorkerReport"

    Private ReadOnly clbWorkers As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
    Private ReadOnly btnMention As New Button With {.Text = "提成统计", .AutoSize = True}
    Private ReadOnly m_Workers As New List(Of CWorkerTbl.CWorkerRecord)
    Private m_frmMention As frmWorkerMentionReportDlg

    Public Sub New()
        Name = "frmWorkerReport"
        Text = "职员报表"
        KeyPreview = True
        Dim pnlTop As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        pnlTop.Controls.Add(btnMention)
        Controls.Add(clbWorkers)
        Controls.Add(pnlTop)
        AddHandler btnMention.Click, AddressOf btnMention_Click
    End Sub

    Private Sub frmWorkerReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            Dim oWorkerTbl As New CWorkerTbl(g_App, False, g_App.CurrentUser, True)
            oWorkerTbl.LoadFromTable()
            For i As Integer = 0 To oWorkerTbl.Rows.UBound
                Dim rec As CWorkerTbl.CWorkerRecord = CType(oWorkerTbl.Rows(i), CWorkerTbl.CWorkerRecord)
                m_Workers.Add(rec)
                clbWorkers.Items.Add(rec.WorkerNo & " " & rec.WorkerName)
            Next
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub frmWorkerReport_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmWorkerReport_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If m_frmMention IsNot Nothing Then m_frmMention.Dispose()
    End Sub

    ''' <summary>The ticked workers by ID, or all of them.</summary>
    Private Function pGetWorkerList() As SortedList(Of Integer, CWorkerTbl.CWorkerRecord)
        Dim l As New SortedList(Of Integer, CWorkerTbl.CWorkerRecord)
        For i As Integer = 0 To m_Workers.Count - 1
            If clbWorkers.CheckedIndices.Count = 0 OrElse clbWorkers.GetItemChecked(i) Then
                If Not l.ContainsKey(m_Workers(i).WorkerID) Then l.Add(m_Workers(i).WorkerID, m_Workers(i))
            End If
        Next
        Return l
    End Function

    Private Sub btnMention_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_frmMention Is Nothing Then
            m_frmMention = New frmWorkerMentionReportDlg(pGetWorkerList())
        Else
            m_frmMention.F_ChangeCondition(pGetWorkerList())
        End If
        m_frmMention.ShowDialog(Me)
    End Sub
End Class
