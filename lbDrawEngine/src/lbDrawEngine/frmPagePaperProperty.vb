' Lets the user edit one document paper's type, width, height and orientation. The constructor
' stores the root and paper, fills the paper-type list, then calls UpdateData(True) to copy the
' paper's values into the controls. OK calls UpdateData(False), which writes the controls back
' inside BeginUpdate/EndUpdate and notifies the parent control, and then RefreshMe redraws the
' root. A paper type's value is always its list index plus one.
Namespace lbDrawEngine
Public Class frmPagePaperProperty
    Private m_Root As dorteVel.Shapes.IRoot
    Private m_Paper As dorteVel.Shapes.lbcDocumentPaper
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The values are written back before RefreshMe, so the redraw already sees the new paper.
        UpdateData(False)
        m_Root.RefreshMe()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Set only while UpdateData runs, so the combo handler skips the enable logic during loading.
    ''' </summary>
    Private m_bLoading As Boolean = False
    Public Sub New(ByVal oRoot As dorteVel.Shapes.IRoot, ByVal oPaper As dorteVel.Shapes.lbcDocumentPaper)

        m_Root = oRoot
        m_Paper = oPaper
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Call LoadCbos()

        Call UpdateData(True)

    End Sub
    Private Sub LoadCbos()
        Dim lItems As System.Windows.Forms.ComboBox.ObjectCollection
        lItems = cboPaperType.Items

        With lItems
            .Clear()
            .Add("Custom")
            .Add("A3")
            .Add("A3Transverse")
            .Add("A4")
            .Add("A5")
            .Add("Letter")
        End With
    End Sub
    Public Sub UpdateData(ByVal bTrue As Boolean)
        ' With no page, nothing is loaded or saved, and the controls keep their designer values.
        If m_Root.HasPage() = False Then Exit Sub
        m_bLoading = True
        With m_Paper
            If bTrue Then

                Dim lIndex As Integer
                ' The index is the type value minus one; for example, a value of 4 gives index 3,
                ' which is "A4".
                lIndex = CType(.PaperType, Byte) - 1
                If lIndex >= 0 AndAlso lIndex < cboPaperType.Items.Count Then
                    cboPaperType.SelectedIndex = lIndex
                Else
                    ' Values outside the list fall back to index 3, the "A4" entry.
                    cboPaperType.SelectedIndex = 3
                End If

                txtPaperWidth.Text = .Width
                txtPaperHeight.Text = .Height

                ' The SelectedIndexChanged handler returned early while m_bLoading was set, so the
                ' text-box enable state is applied here directly.
                Call ManagePaper(cboPaperType.SelectedIndex)

                'to orientation
                If .Orientation = Enums.NetRptOrientation.Portrait Then
                    rdoOrientA.Checked = True
                    rdoOrientB.Checked = False
                Else
                    rdoOrientA.Checked = False
                    rdoOrientB.Checked = True
                End If
            Else
                m_Root.BeginUpdate()
                If rdoOrientA.Checked = True Then
                    .Orientation = Enums.NetRptOrientation.Portrait
                Else
                    .Orientation = Enums.NetRptOrientation.Landscape
                End If
                Dim lSelIndex As Integer
                lSelIndex = Me.cboPaperType.SelectedIndex
                ' This reverses the mapping from load: index 0 ("Custom") becomes type 1. With no
                ' selection, index -1 becomes 0.
                .SetPaper(CType(lSelIndex + 1, dorteVel.Shapes.lbePaperType), TxtToNum(txtPaperWidth.Text), TxtToNum(txtPaperHeight.Text))
                m_Root.ParentCtl.OnPagePaperChanged(m_Root.ActivePage)
                m_Root.EndUpdate(True)
            End If
        End With
        m_bLoading = False
    End Sub
    Private Sub ManagePaper(ByVal nSelectedIndex As Integer)
        ' Only "Custom" (index 0) lets the user type a width and height.
        If nSelectedIndex = 0 Then
            Me.txtPaperWidth.Enabled = True
            Me.txtPaperHeight.Enabled = True
        Else
            Me.txtPaperWidth.Enabled = False
            Me.txtPaperHeight.Enabled = False
        End If
    End Sub
    Private Sub cboPaperType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPaperType.SelectedIndexChanged
        If m_bLoading Then Exit Sub
        Call ManagePaper(cboPaperType.SelectedIndex)
    End Sub
End Class
End Namespace
