' A properties dialog for a NetGrid's selected item, edited through four inner controls. Each call
' to UpdateData passes the same flag to every control; the constructor passes True, while Apply
' and OK pass False and then refresh the grid.
Imports beldeLio.lbnCommon

Public Class frmCellProperties
    Inherits System.Windows.Forms.Form

    Private m_Grid As NetGrid


    Public Sub UpdateData(ByVal bTrue As Boolean)

        ' With no selection, no control is updated and the grid is not refreshed.
        If Not m_Grid.Selected Is Nothing Then
            With m_Grid.Selected
                .UpdateData(InnerCtl_Common1, bTrue)
                .UpdateData(InnerCtl_Border1, bTrue)
                .UpdateData(InnerCtl_Fill1, bTrue)
                .UpdateData(Me.InnerCtl_TextBox1, bTrue)
            End With
            ' Only the False direction redraws the grid, so the constructor's call never refreshes
            ' it.
            If bTrue = False Then
                m_Grid.RefreshMe()
            End If
        End If

    End Sub

    Public Sub New(ByVal oGrid As NetGrid)
        MyBase.New()

        ' Must be set before UpdateData(True) below, which reads m_Grid.Selected.
        m_Grid = oGrid

        InitializeComponent()

        ' Comes after InitializeComponent so the inner controls exist when they are passed in.
        UpdateData(True)

    End Sub


    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        UpdateData(False)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        UpdateData(False)
        Me.Close()
    End Sub


    ''' <summary>
    ''' Closes without calling UpdateData(False), so the grid is not refreshed.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub


    Private Sub frmRptShapeProperties_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
