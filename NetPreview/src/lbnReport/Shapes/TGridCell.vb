' Holds a grid cell's text, two indents and a flag for page count substitution, plus the list that
' holds a row's cells. A cell paints its text in its root rectangle, using the word wrap
' characters of its parent row. The list writes a count followed by each cell and reads them back
' the same way. It can also build one cell per column from a column set.
Imports System.ComponentModel

Namespace lbnReport.Shapes

    ''' <summary>网格列表 单元格</summary>
    Public Class TGridCell
        Inherits NetPreview.lbnReport.Shapes.TPartBase
        Protected m_Text As String = ""
        Public Indent1 As Int16 = 1
        Public Indent2 As Int16 = 1
        ''' <summary>
        ''' Kept as a byte so it is written to the stream as one byte; any value above 0 means the
        ''' flag is set.
        ''' </summary>
        Protected m_HasUserFunction As Byte = 0
        ''' <summary>是否有动态函数</summary>
        Public Property HasUserFunction() As Boolean
            Get
                Return m_HasUserFunction > 0
            End Get
            Set(ByVal value As Boolean)
                If value Then m_HasUserFunction = 1 Else m_HasUserFunction = 0
            End Set
        End Property
        Protected Overridable Sub OnDoUserFuncs()
            If m_HasUserFunction > 0 Then
                ' When the flag is set, every @PageCount in the text, in any letter case, is
                ' replaced by the report's page count. Example: with 12 pages, "Page of
                ' @pagecount" becomes "Page of 12".
                Dim nPage = Me.Parent.ReportManager.ReportData.PageCount
                If InStr(m_Text, "@PageCount", CompareMethod.Text) > 0 Then
                    m_Text = Replace(m_Text, "@PageCount", nPage, 1, -1, CompareMethod.Text)
                End If
            End If
        End Sub

        Sub New(ByVal oShape As TShapeBase)
            MyBase.New(oShape)
        End Sub
        ''' <summary>文字内容</summary>
        Public Property Text() As String
            Get
                Return m_Text
            End Get
            Set(ByVal value As String)
                m_Text = value
            End Set
        End Property
        Public Function FormatedText() As String
            Return m_Text
        End Function
        Protected Overrides Sub OnPaint(ByVal dr As NetPreview.lbnReport.Graph.ShapeDrawArgs)
            ' Empty text draws nothing; word wrap characters come from the parent only when it is
            ' a TGridRow, otherwise none are used.
            If Len(FormatedText()) > 0 Then
                Dim wordwrapchars As String = ""
                If TypeOf Parent Is TGridRow Then wordwrapchars = CType(Parent, TGridRow).WordWrapChars
                dr.ExtendedDrawing.DrawCellText(dr, FormatedText(), OnGetRootRect(), GetStyle(), wordwrapchars)
            End If
        End Sub
        Public Overrides Sub Read(ByVal rd As System.IO.BinaryReader)
            MyBase.Read(rd)
            Me.Indent1 = rd.ReadInt16()
            Me.Indent2 = rd.ReadInt16()
            Me.m_HasUserFunction = rd.ReadByte()
            Me.m_Text = rd.ReadString()
            ' Substitution runs right after loading and replaces the stored text in place, so a
            ' later Write saves the substituted value. The field order above must match Write:
            ' base data, two indents, the flag byte, then the text.
            Me.OnDoUserFuncs()
        End Sub
        Public Overrides Sub Write(ByVal wt As System.IO.BinaryWriter)
            MyBase.Write(wt)
            wt.Write(Me.Indent1)
            wt.Write(Me.Indent2)
            wt.Write(Me.m_HasUserFunction)
            wt.Write(Me.m_Text)
        End Sub
    End Class
    '***************************************************************************
    Public Class TGridCellList
        Inherits NetPreview.Utilities.MyListBase(Of TGridCell)
        Implements IReadWrite
        Private m_ParentShape As TShapeBase
        Sub New(ByVal oShape As TShapeBase)
            m_ParentShape = oShape
        End Sub
        Public ReadOnly Property Parent() As TShapeBase
            Get
                Return m_ParentShape
            End Get
        End Property
        '-----------------------------------------------------------------------------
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
            ' A count of 0 or less, or of 90000 or more, leaves the list empty and reads no cells.
            If nCount > 0 AndAlso nCount < 90000 Then
                Dim oItem As TGridCell
                For n = 0 To nCount - 1
                    ' Each loaded cell takes the list's parent shape as its parent.
                    oItem = New TGridCell(Parent)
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
        Public ReadOnly Property ReportManager() As lbcReportManager
            Get
                Return m_ParentShape.ReportManager
            End Get
        End Property
        ''' <summary>从列信息中填充单元格</summary>
        Public Sub BuildMe(ByVal oFormatColumns As lbcColumns, Optional ByVal bClearFirst As Boolean = True)
            ' With bClearFirst False, the new cells are appended to any existing ones.
            If bClearFirst Then Clear()
            Dim oColumn As lbcColumn
            Dim oDrawer = oFormatColumns.ReportManager.ReportDrawer
            Dim oCell As TGridCell
            ' Makes one cell per column, hidden columns included, each bound through the report
            ' drawer.
            For n = 0 To oFormatColumns.Count() - 1
                oColumn = oFormatColumns.Item(n)
                oCell = New TGridCell(Parent)
                oDrawer.BindGridCell(oCell, oColumn, oFormatColumns)
                Add(oCell)
            Next
        End Sub
    End Class

End Namespace
