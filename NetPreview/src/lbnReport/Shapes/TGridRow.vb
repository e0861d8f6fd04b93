' Holds a grid row that owns a list of cells, plus a list of rows. A row paints only its cells and
' has no background or outline of its own. It is either standalone, acting as its own parent with
' its coordinates used as they are, or a part of a container, with its position relative to that
' container. The part flag is not serialized, so rows read through the row list always come back
' as parts.
Imports System.ComponentModel

Namespace lbnReport.Shapes

    ''' <summary>列表行/普通行</summary>
    Public Class TGridRow
        Inherits NetPreview.lbnReport.Shapes.TShapeBase
        Private m_WordWrapChars As String = ""
        Private m_CellList As TGridCellList
        Private m_ParentShape As TShapeBase
        ''' <summary>
        ''' Set only by the constructors; never read from or written to the stream.
        ''' </summary>
        Private m_IsPart As Boolean = False ' 不能保存
        ''' <summary>是否是其它元素的一部分</summary>
        Public ReadOnly Property IsPart() As Boolean
            Get
                Return m_IsPart
            End Get
        End Property
        Sub New(ByVal oParentContainer As TContainer)
            MyBase.New(oParentContainer.ReportManager, TReportItemType.rtTContainer, 2)
            m_ParentShape = oParentContainer
            m_IsPart = True
            ' For a part row, the cell list's parent is the container, so cells loaded by this
            ' list take the container as parent, not the row.
            m_CellList = New TGridCellList(oParentContainer)
        End Sub
        Sub New(ByVal oParentContainer As TContainer, ByVal fTopY As Single, ByVal fHeight As Single)
            Me.New(oParentContainer)
            Me.Top = fTopY
            Me.Height = fHeight
        End Sub
        Sub New(ByVal oReportManager As lbcReportManager)
            MyBase.New(oReportManager, TReportItemType.rtTContainer, 1)
            m_IsPart = False
            ' A standalone row is its own parent, so cells loaded into it take the row as parent
            ' and can read its word wrap characters.
            m_ParentShape = Me
            m_CellList = New TGridCellList(Me)
        End Sub
        Private m_GridRowStyle As TGridRowStyle = Nothing
        Public Shadows ReadOnly Property Style() As TGridRowStyle
            Get
                ' The row style is created on first access; F_GetStyle returns the base Style that
                ' this property hides.
                If m_GridRowStyle Is Nothing Then m_GridRowStyle = New TGridRowStyle(Me)
                Return m_GridRowStyle
            End Get
        End Property
        Friend Function F_GetStyle() As NetPreview.lbnReport.Style
            Return MyBase.Style
        End Function
        Function GetLeftX() As Single
            If m_IsPart Then
                ' Part rows are offset by the parent's position. Example: parent left 100 and row
                ' left 20 give 120, while a standalone row returns 20.
                Return Parent.Left + Left
            Else
                Return Left
            End If
        End Function
        Function GetTopY() As Single
            If m_IsPart Then
                Return Parent.Top + Top
            Else
                Return Top
            End If
        End Function
        ''' <summary>自动换行字符</summary>
        Public Property WordWrapChars() As String
            Get
                Return m_WordWrapChars
            End Get
            Set(ByVal value As String)
                m_WordWrapChars = value
            End Set
        End Property
        Public ReadOnly Property Parent() As TShapeBase
            Get
                Return m_ParentShape
            End Get
        End Property

        Public ReadOnly Property Items() As TGridCellList
            Get
                Return m_CellList
            End Get
        End Property
        '--------------------------------------------------------
        Protected Overrides Sub OnFillBackgroup(ByVal dr As NetPreview.lbnReport.Graph.ShapeDrawArgs)
        End Sub
        ''' <summary>
        ''' Background and outline painting are overridden to do nothing, so only the cells appear.
        ''' </summary>
        Protected Overrides Sub OnPaintOutline(ByVal dr As NetPreview.lbnReport.Graph.ShapeDrawArgs)
        End Sub
        Protected Overrides Sub OnPaint(ByVal dr As NetPreview.lbnReport.Graph.ShapeDrawArgs)
            Items.Draw(dr)
        End Sub
        Public Overrides Sub Read(ByVal rd As System.IO.BinaryReader)
            MyBase.Read(rd)
            ' The order must match Write: base data, word wrap characters, then the cells.
            m_WordWrapChars = rd.ReadString()
            Items.Read(rd)
        End Sub

        Public Overrides Sub Write(ByVal wt As System.IO.BinaryWriter)
            MyBase.Write(wt)
            wt.Write(m_WordWrapChars)
            Items.Write(wt)
        End Sub
    End Class
    '***************************************************************************
    Public Class TGridRowList
        Inherits NetPreview.Utilities.MyListBase(Of TGridRow)
        Implements IReadWrite
        Private m_ParentShape As TShapeBase
        Sub New(ByVal oGrid As TGrid)
            m_ParentShape = oGrid
        End Sub
        Public ReadOnly Property Parent() As TShapeBase
            Get
                Return m_ParentShape
            End Get
        End Property
        '--------------------------------------------------------
        ''' <summary>画</summary>
        Public Sub Draw(ByVal dr As NetPreview.lbnReport.Graph.ShapeDrawArgs)
            For n = LBound() To UBound()
                Item(n).Draw(dr)
            Next
        End Sub
        '-----------------------------------------------------------------------------
        Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
            Clear()
            Dim nCount = rd.ReadInt32()
            ' Counts outside 1 to 89999 leave the list empty without reading any rows.
            If nCount > 0 AndAlso nCount < 90000 Then
                Dim oItem As TGridRow
                For n = 0 To nCount - 1
                    ' Each row is rebuilt as a part of the parent, which must be a TContainer for
                    ' the cast to succeed.
                    oItem = New TGridRow(CType(Parent, TContainer))
                    oItem.Read(rd)
                    Me.Add(oItem)
                Next
            End If
        End Sub
        Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
            Dim nCount As Integer = Count
            wt.Write(nCount)
            For n = 0 To nCount - 1
                Me.Item(n).Write(wt)
            Next
        End Sub
    End Class

End Namespace
