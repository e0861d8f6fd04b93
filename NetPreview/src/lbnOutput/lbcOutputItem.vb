' Wraps one cell of a report event together with the grid row and column it was placed at on the
' current page, so that output writers can sort and format cells line by line. The constructor
' takes the chosen cell out of the event and records its X1 and Y1 as CurrentX and CurrentY.
' lbcOutputRow orders and keys items by CurrentX. Text formatting is handed back to the
' lbcOutputBase that built the item.
Imports NetPreview.lbnReport

Namespace lbnOutput
''' <summary>
''' Lưu trữ nội dung một ô
''' </summary>
Public Class lbcOutputItem

#Region "Member "
    Protected m_Row As Integer
    Protected m_Col As Integer
    Protected m_RptEvent As lbcEvent
    Protected m_RptCell As lbcCellType
    Protected m_CurrentX As Single
    Protected m_CurrentY As Single
#End Region

#Region "Property "

    Public ReadOnly Property RptEvent() As lbcEvent
        Get
            Return m_RptEvent
        End Get
    End Property

    Public ReadOnly Property RptCell() As lbcCellType
        Get
            Return m_RptCell
        End Get
    End Property

    Public ReadOnly Property CurrentX() As Single
        Get
            Return m_CurrentX
        End Get
    End Property
    Public ReadOnly Property CurrentY() As Single
        Get
            Return m_CurrentY
        End Get
    End Property

    Public ReadOnly Property Row() As Integer
        Get
            Return m_Row
        End Get
    End Property

    Public ReadOnly Property Col() As Integer
        Get
            Return m_Col
        End Get
    End Property

#End Region

#Region "Constructors"

    Public Sub New(ByVal nRow As Integer, _
                        ByVal nCol As Integer, _
                       ByVal oRptEvent As lbcEvent, _
                       Optional ByVal nCellIndex As Integer = 0)
        m_Row = nRow
        m_Col = nCol
        m_RptEvent = oRptEvent
        ' nCellIndex selects which of the event's cells this item stands for; the default of 0
        ' takes the first cell.
        m_RptCell = oRptEvent.Cells(nCellIndex)
        ' The owning row keys items by this value, so two cells with the same left edge on one row
        ' collide.
        m_CurrentX = m_RptCell.X1
        m_CurrentY = m_RptCell.Y1

    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' Padding depends on the character width that the output object measured, so the item asks
    ''' that object to format it.
    ''' </summary>
    Public Function GetFormatedText(ByVal oOutputRows As lbcOutputBase) As String
        Return oOutputRows.GetFormatedText(Me)
    End Function

#End Region

End Class
End Namespace
