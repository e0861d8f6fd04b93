''' <summary>
''' Shows progress through a batch of tasks. The caller first calls SetPBMax to set the bar's range
''' and the total-count text, then calls SetPBValue for each task to advance it. SetStatus and
''' SetStatusVisible set the two labels directly.
''' </summary>
Public Class frmAutoTaskNotice
    Private Sub frmAutoTaskNotice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblStatusB.Text = ""
        lblStatusA.Visible = True
        lblStatusB.Visible = True
    End Sub
    Public Sub SetPBMax(ByVal nMaxVal As Integer)
        PB.Minimum = 0
        PB.Maximum = nMaxVal
        lblStatusA.Text = "共" & nMaxVal & "个任务"
        lblStatusA.Visible = True
        lblStatusB.Text = ""
        lblStatusB.Visible = True
    End Sub
    Public Sub SetPBValue(ByVal nValue As Integer)
        ' Values outside the bar's current range are ignored, leaving both the bar and the label
        ' unchanged.
        If nValue >= PB.Minimum AndAlso nValue <= PB.Maximum Then
            PB.Value = nValue
            lblStatusB.Text = "正在执行第" & nValue & "个任务"
            lblStatusB.Visible = True
        End If
    End Sub
    Public Sub SetStatus(ByVal sStatusA As String, Optional ByVal sStatusB As String = "")
        lblStatusA.Text = sStatusA
        ' An empty second text keeps the old one, so this method cannot clear lblStatusB.
        If Len(sStatusB) > 0 Then lblStatusB.Text = sStatusB
    End Sub
    Public Sub SetStatusVisible(ByVal bVisibleA As Boolean, ByVal bVisibleB As Boolean)
        lblStatusA.Visible = bVisibleA
        lblStatusB.Visible = bVisibleB
    End Sub
   
End Class
