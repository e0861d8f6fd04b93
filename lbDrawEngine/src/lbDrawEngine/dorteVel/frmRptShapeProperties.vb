' Edits one report shape in a dialog. UpdateData(True) loads the shape into four inner controls
' and snapshots its style, and UpdateData(False) writes the controls back and reports the style
' change. OK and Apply write; Cancel and Escape close without writing.
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDrawEngine.elriRel

Namespace lbDrawEngine.dorteVel
Public Class frmRptShapeProperties

    Private m_RptShapeBase As Shapes.RptShapeBase
    ''' <summary>
    ''' Style saved at the last load, reported as the previous style after a write.
    ''' </summary>
    Private m_OldStyle As Style

    Public Sub UpdateData(ByVal bTrue As Boolean)
        With m_RptShapeBase
            If bTrue Then
                Text = "属性对话框" & " - [Shape ID:" & .ID & "]"

                ' Snapshot taken only on load, so a write still sees the pre-edit style.
                m_OldStyle = New Style(.Style)
            End If

            InnerCtl_1.UpdateData(m_RptShapeBase, bTrue)

            ' Writes from the last three controls are batched between BeginUpdate and EndUpdate.
            If bTrue = False Then .Root.BeginUpdate()
            InnerCtl_2.UpdateData(m_RptShapeBase, bTrue)
            InnerCtl_3.UpdateData(m_RptShapeBase, bTrue)
            InnerCtl_4.UpdateData(m_RptShapeBase, bTrue)

            If bTrue = False Then
                .Root.EndUpdate(True)

                Dim e As New RptStyleChangedArgs(m_RptShapeBase, m_OldStyle)
                .Root.OnShapeStyleChanged(e)
            End If
        End With
    End Sub

    Public Sub New(ByVal oShape As Shapes.RptShapeBase)
        m_RptShapeBase = oShape

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        UpdateData(True)
    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        UpdateData(False)
        ' Reloading makes the applied style the snapshot for the next Apply.
        UpdateData(True)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        UpdateData(False)
        Me.Close()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub frmRptShapeProperties_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
End Namespace
