' Carries the panel, the index of the resized row and that row's new height, built by
' AdjustRowHeight after clamping and passed to the panel's OnTableRowHeightChanged; the
' neighbouring row's new height is not included.
Imports lbDrawEngine.lbnDrawEngine
Namespace lbDrawEngine.dorteVel.Shapes.FormControls
Public Class TblRowHeightChangedArgs

    Protected m_Parent As RptTblLayoutPanel
    Protected m_RowIndex As Integer = 0
    Protected m_NewHeight As Integer = 0

    Public Sub New(ByVal oParent As RptTblLayoutPanel, ByVal nRowIndex As Integer, ByVal nNewHeight As Integer)
        m_Parent = oParent
        m_RowIndex = nRowIndex
        m_NewHeight = nNewHeight
    End Sub

    ReadOnly Property Parent() As RptTblLayoutPanel
        Get
            Return (m_Parent)
        End Get
    End Property

    ReadOnly Property RowIndex() As Integer
        Get
            Return (m_RowIndex)
        End Get
    End Property

    ReadOnly Property NewHeight() As Integer
        Get
            Return (m_NewHeight)
        End Get
    End Property

End Class
End Namespace
