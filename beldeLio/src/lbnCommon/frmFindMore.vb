Imports beldeLio.Enums

Namespace lbnCommon
    ''' <summary>
    ''' The find-more popup: lists IFindMore.GetDataSource in a read-only grid; a double click or
    ''' Enter hands the chosen row's cell back through IFindMore.GetBackValue.
    ''' </summary>
    Friend Class frmFindMore
        Inherits Form
        Private m_FindMore As IFindMore
        Private m_Args As FindMoreDlgArgs
        Friend WithEvents grd As New NetGrid With {.Dock = DockStyle.Fill}

        Public Sub New(ByVal oFindMore As IFindMore, ByVal oArgs As FindMoreDlgArgs)
            m_FindMore = oFindMore
            m_Args = oArgs
            FormBorderStyle = FormBorderStyle.SizableToolWindow
            ShowInTaskbar = False
            KeyPreview = True
            StartPosition = FormStartPosition.CenterParent
            If oArgs.FormWidth > 0 AndAlso oArgs.FormHeight > 0 Then
                StartPosition = FormStartPosition.Manual
                Bounds = New Rectangle(oArgs.FormLeft, oArgs.FormTop, oArgs.FormWidth, oArgs.FormHeight)
            End If
            Controls.Add(grd)
        End Sub

        Private Sub frmFindMore_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            grd.BeginUpdate()
            grd.ReadOnly = True
            grd.SetDataSource(m_FindMore.GetDataSource())
            If Len(m_FindMore.FormatString) > 0 Then grd.ColumnHeaders.FormatString = m_FindMore.FormatString
            grd.SelectionManager.SelectionMode = NetGridSelectionMode.FullRowSelect
            grd.EndUpdate(True)
        End Sub

        ''' <summary>
        ''' Hands back the current cell of the popup grid and closes with OK.
        ''' </summary>
        Friend Sub ChooseCurrent()
            If Not grd.CurrentCell.IsValid Then Exit Sub
            m_FindMore.GetBackValue(grd.CurrentCell)
            DialogResult = DialogResult.OK
            Close()
        End Sub

        Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As PositionEventArgs) Handles grd.CellDoubleClick
            ChooseCurrent()
        End Sub

        Private Sub frmFindMore_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
            If e.KeyCode = Keys.Enter Then
                ChooseCurrent()
            ElseIf e.KeyCode = Keys.Escape Then
                DialogResult = DialogResult.Cancel
                Close()
            End If
        End Sub
    End Class
End Namespace
