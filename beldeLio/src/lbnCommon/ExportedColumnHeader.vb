' Presents one column header as an exported object. It stores only a display index and the grid's
' header collection, and sends text and formatting to the per-column header property sets held by
' that collection. Validity and the header image go through the grid's column collection and
' column wrapper, so a header and its column share one image value. The mouse handlers and the
' clipboard copy are empty, so the header can take part in ICellMouse dispatch without reacting.
Imports beldeLio.Enums

Namespace lbnCommon
    Public Class ExportedColumnHeader
        Inherits ExportedBase
        Implements Controllers.ICellMouse

        ''' <summary>
        ''' The grid's header collection, captured at construction; every header member reads
        ''' through it by m_ColumnIndex.
        ''' </summary>
        Private m_ColumnHeadersInfo As lbnCommon.ColumnHeaders
        Private m_ColumnIndex As Integer = -1

        Public Sub New(ByVal p_Grid As NetGrid, ByVal nColumnIndex As Integer)
            MyBase.New(p_Grid)
            m_ColumnHeadersInfo = p_Grid.ColumnHeadersInfo
            F_SetColumn(nColumnIndex)
        End Sub
        ''' <summary>
        ''' Only the index is stored. Nothing is cached, so every later member reads fresh by index.
        ''' </summary>
        Friend Sub F_SetColumn(ByVal nColumnIndex As Integer)
            If nColumnIndex <> m_ColumnIndex Then
                m_ColumnIndex = nColumnIndex
            End If
        End Sub
        Friend ReadOnly Property InnerProperties() As GridPropertyCollection
            Get
                Return m_ColumnHeadersInfo.HeaderProperties(m_ColumnIndex)
            End Get
        End Property
        Public ReadOnly Property ColumnIndex() As Integer
            Get
                Return m_ColumnIndex
            End Get
        End Property

        'Column.Text
        Public Property Text() As String
            Get
                Return m_ColumnHeadersInfo.Text(m_ColumnIndex)
            End Get
            Set(ByVal Value As String)
                m_ColumnHeadersInfo.Text(m_ColumnIndex) = Value
            End Set
        End Property

        Friend Overrides Sub Clear()
            ' ClearProperties goes through GetOut_Properties, which returns Nothing, and
            ' ClearValue is empty, so the header's stored properties are left in place.
            ClearProperties()
            ClearValue()
        End Sub
        Public Overrides Sub ClearValue()
        End Sub
        Public Overloads Overrides Function ContainsCell(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean
            Return (m_ColumnIndex = nColumnIndex)
        End Function
        Public Overloads Overrides Function ContainsCell(ByVal oCellPostion As Position) As Boolean
            Return (m_ColumnIndex = oCellPostion.Column)
        End Function
        Friend Overrides Function SetIn_Properties() As GridPropertyCollection
            ' Writes go to the header's own property set, while GetOut_Properties returns Nothing.
            Return m_ColumnHeadersInfo.HeaderProperties(m_ColumnIndex)
        End Function

        Friend Overrides Function GetOut_Properties() As GridPropertyCollection
            Return Nothing
        End Function

        Friend Overrides Function DrawingProperties() As GridPropertyCollection
            Return m_ColumnHeadersInfo.HeaderProperties(m_ColumnIndex)
        End Function
        Public Overrides Function IsValid() As Boolean
            ' A header is valid exactly when the column at the same index is valid.
            Return (m_Grid.ColumnsInfo.ColumnIsValid(m_ColumnIndex))
        End Function
        Public Overrides Sub UpdatePropertyValue(ByVal ePropertyID As GridPropertyID, ByVal PropertyValue As Object)
            ' Writes only while the index is valid, then marks the grid as changed.
            If Me.IsValid Then
                SetIn_Properties().AddOrModify(ePropertyID, PropertyValue)
                m_Grid.SetChanged()
            End If
        End Sub
        Public Overrides Sub ClearProperties()

            Dim oPropertiesOut As GridPropertyCollection = GetOut_Properties()
            If oPropertiesOut IsNot Nothing Then
                oPropertiesOut.Clear()
            End If
        End Sub
        'HeaderImage
        Public Property HeaderImage() As Object
            Get
                Return m_Grid.ColumnsInfo.GetHeaderImage(m_ColumnIndex)
            End Get
            Set(ByVal Value As Object)
                ' Writes through the column wrapper, so the image is stored in that column's
                ' record. The getter reads the same value back through the column collection.
                m_Grid.Columns(m_ColumnIndex).HeaderImage = Value
            End Set
        End Property

        'ICellMouse
        Public Sub CellMouseDown(ByVal oCell As lbnCommon.ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs) Implements Controllers.ICellMouse.CellMouseDown
        End Sub
        Public Sub CellMouseMove(ByVal oCell As lbnCommon.ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs) Implements Controllers.ICellMouse.CellMouseMove
        End Sub
        Public Sub CellMouseUp(ByVal oCell As lbnCommon.ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs) Implements Controllers.ICellMouse.CellMouseUp
        End Sub
        Public Sub CellMouseDoubleClick(ByVal oCell As lbnCommon.ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs) Implements Controllers.ICellMouse.CellMouseDoubleClick
        End Sub
        Public Sub CellMouseEnter(ByVal oCell As lbnCommon.ExportedCell, ByVal e As System.EventArgs) Implements Controllers.ICellMouse.CellMouseEnter
        End Sub
        Public Sub CellMouseHover(ByVal oCell As lbnCommon.ExportedCell, ByVal e As System.EventArgs) Implements Controllers.ICellMouse.CellMouseHover
        End Sub

        Public Overrides Sub CopyToClipboard()
        End Sub

    End Class
End Namespace
