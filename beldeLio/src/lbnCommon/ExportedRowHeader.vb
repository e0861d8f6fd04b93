' Represents the header of one grid row. It keeps the grid's RowHeadersInfo and a row index, reads
' and writes that row's header text through the index, and sends property changes to the header
' property collection. The grid's RowsInfo decides whether the row is valid. Property writes are
' applied only while the row is valid, and each write is followed by a change notice to the grid.
' Value clearing, clipboard copying and the ICellMouse handlers exist to satisfy the base class
' and interface, but they do nothing.
#Region " Imports "

Imports beldeLio.Enums
Imports beldeLio.lbnCommon
Imports beldeLio.lbnCommon.Controllers
Imports System.Windows.Forms

#End Region
Namespace lbnCommon
    Public Class ExportedRowHeader
        Inherits ExportedBase

        Implements ICellMouse

        'variables
        Private m_RowHeadersInfo As RowHeaders
        ''' <summary>
        ''' A value of -1 means no row. The constructor always replaces it through F_SetRow, so
        ''' every instance ends up holding the index it was given.
        ''' </summary>
        Private m_RowIndex As Integer = -1

        'Constructor
        Public Sub New(ByVal p_Grid As NetGrid, ByVal nRowIndex As Integer)
            MyBase.New(p_Grid)
            m_RowHeadersInfo = p_Grid.RowHeadersInfo
            F_SetRow(nRowIndex)
        End Sub

        'Methods
        Friend Sub F_SetRow(ByVal nRowIndex As Integer)
            ' Setting the index it already holds does nothing. No range check is made here, so an
            ' out-of-range index is accepted and only IsValid reports it.
            If nRowIndex = m_RowIndex Then
                Return
            End If
            m_RowIndex = nRowIndex
        End Sub

        'Property
        Friend ReadOnly Property InnerProperties() As GridPropertyCollection
            Get
                Return m_RowHeadersInfo.Properties
            End Get
        End Property
        Public ReadOnly Property RowIndex() As Integer
            Get
                Return m_RowIndex
            End Get
        End Property
        Public Property Text() As String
            Get
                Return m_RowHeadersInfo.Text(m_RowIndex)
            End Get
            Set(ByVal Value As String)
                m_RowHeadersInfo.Text(m_RowIndex) = Value
            End Set
        End Property

        ''' <summary>
        ''' The column argument is ignored because a row header covers every column of its row. When
        ''' m_RowIndex is 3, both (3, 0) and (3, 99) match.
        ''' </summary>
        Public Overrides Function ContainsCell(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean
            Return (m_RowIndex = nRowIndex)
        End Function
        Public Overrides Function ContainsCell(ByVal oCellPostion As Position) As Boolean
            Return (m_RowIndex = oCellPostion.Row)
        End Function

        ''' <summary>
        ''' Returns the same RowHeadersInfo.Properties collection whatever m_RowIndex is. Properties
        ''' written or cleared through one row header therefore act on that shared collection.
        ''' </summary>
        Friend Overrides Function SetIn_Properties() As GridPropertyCollection
            Return m_RowHeadersInfo.Properties
        End Function
        Friend Overrides Function GetOut_Properties() As GridPropertyCollection
            Return Nothing
        End Function
        Friend Overrides Function DrawingProperties() As GridPropertyCollection
            Return Nothing
        End Function
        Public Overrides Function IsValid() As Boolean
            Return m_Grid.RowsInfo.RowIsValid(m_RowIndex)
        End Function

        Public Overrides Sub UpdatePropertyValue(ByVal ePropertyID As GridPropertyID,
                                                 ByVal PropertyValue As Object)
            ' Writes for a row that RowsInfo rejects are dropped without notice. SetChanged is
            ' called only after a write actually happens.
            If IsValid() Then
                SetIn_Properties().AddOrModify(ePropertyID, PropertyValue)
                m_Grid.SetChanged()
            End If
        End Sub

        Friend Overloads Overrides Sub Clear()
            'Do nothing
        End Sub
        Public Overloads Overrides Sub ClearValue()
            'Do nothing
        End Sub
        Public Overrides Sub ClearProperties()
            Dim oProperties As GridPropertyCollection = SetIn_Properties()
            If oProperties IsNot Nothing Then
                oProperties.Clear()
            End If
        End Sub

        'Sub Cell___
        Public Sub CellMouseDown(ByVal oCell As ExportedCell,
                                    ByVal e As MouseEventArgs) Implements ICellMouse.CellMouseDown
        End Sub
        Public Sub CellMouseMove(ByVal oCell As ExportedCell,
                                    ByVal e As MouseEventArgs) Implements ICellMouse.CellMouseMove
        End Sub
        Public Sub CellMouseUp(ByVal oCell As ExportedCell,
                                    ByVal e As MouseEventArgs) Implements ICellMouse.CellMouseUp
        End Sub
        Public Sub CellMouseDoubleClick(ByVal oCell As ExportedCell,
                                    ByVal e As MouseEventArgs) Implements ICellMouse.CellMouseDoubleClick
        End Sub
        Public Sub CellMouseEnter(ByVal oCell As ExportedCell,
                                    ByVal e As EventArgs) Implements ICellMouse.CellMouseEnter
        End Sub
        Public Sub CellMouseHover(ByVal oCell As ExportedCell,
                                    ByVal e As EventArgs) Implements ICellMouse.CellMouseHover
        End Sub

        Public Overrides Sub CopyToClipboard()
        End Sub
    End Class
End Namespace
