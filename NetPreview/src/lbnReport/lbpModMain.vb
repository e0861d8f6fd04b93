' Keeps an ordered selection of columns drawn from one lbcColumns collection and applies one value
' or action to each selected column at once. Selections are built with AddColumn,
' SelectAllColumns, SetRange or UnionRange, and SetRange clears the old selection before
' rebuilding it. After that, each write-only setter and each action method loops over the current
' selection and forwards the value to the column's style or data. Print and PrintMultiLines turn
' the selection into a string list and pass it, with the range itself, to the report drawer.
' CEventParamOfReport carries page numbers, a cancel flag and header and footer heights for a
' page-begin event.
Namespace lbnReport

''' <summary>
''' Implements the style interfaces so a range can be styled like a single column. Several
''' interfaces share the member names Color, Style and Weight, so most border members are private
''' prefixed implementations. Those can only be reached through a reference typed as the matching
''' interface.
''' </summary>
Public Class lbcRange
    Implements IAlignment
    Implements IFont
    Implements IInterior
    Implements ILeftBorder
    Implements ITopBorder
    Implements IRightBorder
    Implements IBottomBorder
    Implements IDiagonalLeftBorder
    Implements IDiagonalRightBorder
    '-----------------------------------------------------------------------------
    '/*** Begin of Private Variables ***/
    Friend m_Columns As lbcColumns
    'Khai bao truong chua cot theo thu tu trong selected
    Private m_ObjList As New List(Of lbcColumn)
    'Khai bao truong chua key cot
    Private m_KeyList As New SortedList(Of String, lbcColumn)
    
    '/*** End Of Private Variables ***/


    Public Sub New(ByVal oColumns As lbcColumns)
        ' The range starts empty, and only columns contained in this collection can later be added
        ' to it.
        m_Columns = oColumns
    End Sub
    Public ReadOnly Property Columns() As lbcColumns
        Get
            Return m_Columns
        End Get
    End Property
    ''' <summary>
    ''' Out-of-range indexes are ignored without an error. For example, with 5 columns, index 5 or
    ''' -1 adds nothing, so callers looping past the end are harmless.
    ''' </summary>
    Public Sub AddColumn(ByVal nColumnIndex As Integer)
        If nColumnIndex > -1 AndAlso nColumnIndex < m_Columns.Count Then
            AddColumn(m_Columns(nColumnIndex))
        End If
    End Sub
    ''' <summary>
    ''' A column is added only if the source collection contains it and its Name is not already
    ''' selected. It goes into both the key list and the object list, which keeps Count (key list)
    ''' and Item(i) (object list) the same length. The object list keeps insertion order, so
    ''' printing follows the order columns were added, not their order in the source.
    ''' </summary>
    Public Sub AddColumn(ByVal oColumn As lbcColumn)
        If oColumn Is Nothing Then Exit Sub
        'Kiem tra xem cot muon them co nam trong ds cot cua Report hay ko?
        If m_Columns.Contain(oColumn) Then
            'Neu ton tai ma cot da duoc chon roi thi thoat sub
            If m_KeyList.ContainsKey(oColumn.Name) Then Exit Sub
            're-add to key, item list
            m_KeyList.Add(oColumn.Name, oColumn)
            m_ObjList.Add(oColumn)
        End If
    End Sub
    ''' <summary>
    ''' Both lists are always cleared together so their lengths never diverge.
    ''' </summary>
    Public Sub Clear()
        m_KeyList.Clear()
        m_ObjList.Clear()
    End Sub
    ''' <summary>
    ''' Rebuilds the selection so its order matches the source collection exactly.
    ''' </summary>
    Public Sub SelectAllColumns()
        Clear()
        For i As Integer = 0 To m_Columns.Count - 1
            AddColumn(m_Columns(i))
        Next i
    End Sub
    ''' <summary>
    ''' Turns a name, column or number into a source index. An unknown name gives -1. A column is
    ''' looked up by IndexOf. Any other object goes through CInt, which throws for values that
    ''' cannot convert, and the resulting number is passed on unchecked.
    ''' </summary>
    Private Function GetIndexOf(ByVal vIdx_Name_Column As Object) As Integer
        Dim nIndex As Integer = 0
        If TypeOf vIdx_Name_Column Is String Then
            Dim sColName As String = CStr(vIdx_Name_Column)
            If m_Columns.ContainsKey(sColName) Then
                Return m_Columns.IndexOf(sColName)
            Else
                Return -1
            End If
        ElseIf TypeOf vIdx_Name_Column Is lbcColumn Then
            Return Columns.IndexOf(CType(vIdx_Name_Column, lbcColumn))
        Else
            Return CInt(vIdx_Name_Column)
        End If
    End Function

    ''' <summary>
    ''' The selection is cleared first, so an unknown name at either end leaves the range empty. The
    ''' bounds are inclusive: if Column3 sits at index 3, SetRange("Column3", 5) selects indexes 3,
    ''' 4 and 5. If start is greater than end, the loop never runs and the range stays empty.
    ''' </summary>
    Public Function SetRange(ByVal vStart As Object, ByVal vEnd As Object) As lbcRange
        Dim nStartIndex As Integer = GetIndexOf(vStart)
        Dim nEndIndex As Integer = GetIndexOf(vEnd)
        Clear()
        If nStartIndex < 0 OrElse nEndIndex < 0 Then Return Me
        For i As Integer = nStartIndex To nEndIndex
            AddColumn(i)
        Next i
        Return Me
    End Function
    'SETRANGE(Column3,sstn12)
    'SETRANGE(Column3,0)
    'SETRANGE(0,sstn12)
    Public Function SetRange(ByVal sColumnList As String) As lbcRange
        ' Parses a list in which each item is a single index, a single name, or a range "a-b" that
        ' may be wrapped in parentheses. For example, "0-2|Total" selects indexes 0, 1 and 2, then
        ' the column named Total. Each item is handled on its own, so one bad item does not stop
        ' the rest.
        Dim vColList() As String
        'Chu thich (sColumnName vs nColumnIndex dung de giup chuyen cac mang du lieu vao LBC_RANGE
        'de dung)
        Dim sColumnName As String, nColumnIndex As Integer
        'Chuyen doi thanh cac mang que theo ky tu | phan cach
        Dim sTempCol As String = Trim$(sColumnList)
        sColumnName = ""
        nColumnIndex = 0
        Dim bError As Boolean = False
        'Xoa cac danh sach cot cu trong RANGE hien tai
        Me.Clear()
        ' If any "|" appears, only "|" separates items and commas stay inside the items. Commas
        ' act as separators only when no pipe is present.
        If InStr(sColumnList, "|", CompareMethod.Text) > 0 Then
            vColList = sColumnList.Split("|"c)
        Else
            vColList = sColumnList.Split(","c)
        End If
        'Duyet tung mang de xac dinh Start-End
        Dim nStartIndex As Integer, nEndIndex As Integer, nPos As Integer
        For nPos = 0 To vColList.GetUpperBound(0)
            Dim sStart As String, sEnd As String
            'Remove cac dau trang vo 2 dau
            vColList(nPos) = Trim$(vColList(nPos))
            ' The error flag and both bounds are reset per item so a failure in one item cannot
            ' leak into the next.
            bError = False
            nStartIndex = 0
            nEndIndex = 0
            ' Empty items, such as the middle one in "1||3", are skipped.
            If Len(vColList(nPos)) > 0 Then
                ' Any dash switches to range parsing, so a column name containing "-" is never
                ' looked up whole. A negative number like "-1" becomes the range 0 to 1.
                If InStr(vColList(nPos), "-", CompareMethod.Text) > 0 Then
                    'Xac dinh vi tri Start-End
                    'Kiem tra xem start index bat dau = 0 hay chung
                    'Neu dung la 0
                    'Bo ky tu (0 cuoi cung
                    If Left$(vColList(nPos), 1) = "(" Then vColList(nPos) = Right$(vColList(nPos), Len(vColList(nPos)) - 1)
                    ' Only one leading "(" and one trailing ")" are removed, so "(2-4)" becomes
                    ' "2-4" before splitting.
                    If Right$(vColList(nPos), 1) = ")" Then vColList(nPos) = Left$(vColList(nPos), Len(vColList(nPos)) - 1)

                    ' sStart and sEnd come from LeftString and RightString around the dash and are
                    ' trimmed of spaces.
                    sStart = Trim$(LeftString(vColList(nPos), "-"))
                    sEnd = Trim$(RightString(vColList(nPos), "-"))
                    If IsNumeric(sStart) Then
                        ' A numeric start is not bounds-checked here. With 6 columns, "3-10" still
                        ' selects 3, 4 and 5, because AddColumn drops 6 to 10 one by one.
                        nStartIndex = CInt(sStart)
                    Else
                        If Len(sStart) = 0 Then
                            ' An empty start means the first column, so "-3" selects 0 to 3.
                            nStartIndex = 0
                        Else
                            If m_Columns.ContainsKey(sStart) Then
                                nStartIndex = m_Columns.IndexOf(sStart)
                            Else
                                ' An unknown name marks the whole item as failed, and no column
                                ' from it is added.
                                bError = True
                            End If
                        End If
                    End If
                    If IsNumeric(sEnd) Then
                        nEndIndex = CInt(sEnd)
                    Else
                        If Len(sEnd) = 0 Then
                            ' An empty end means the last column, so with 6 columns "2-" selects 2
                            ' to 5.
                            nEndIndex = m_Columns.Count - 1
                        Else
                            If m_Columns.ContainsKey(sEnd) Then
                                nEndIndex = m_Columns.IndexOf(sEnd)
                            Else
                                bError = True
                            End If
                        End If
                    End If
                    ' A reversed range such as "4-2" is rejected rather than selected backwards.
                    If nEndIndex < nStartIndex Then bError = True
                    'Bat dau dua Column tu Start-End vao lbcRange
                    If bError Then Continue For
                    For j As Integer = nStartIndex To nEndIndex
                        AddColumn(j)
                    Next j
                Else
                    ' A single number is added directly if it is within the source collection.
                    If IsNumeric(vColList(nPos)) Then
                        nColumnIndex = CInt(vColList(nPos))
                        'Dua truc tiep vao RANGE
                        AddColumn(nColumnIndex)
                    Else
                        ' A single name that is not in the source collection is ignored without
                        ' setting the error flag.
                        sColumnName = vColList(nPos)
                        If m_Columns.ContainsKey(sColumnName) Then
                            AddColumn(m_Columns(sColumnName))
                        End If
                    End If
                End If
            End If
        Next nPos
        Return Me
    End Function

    ''' <summary>
    ''' A string looks the name up in the key list, which throws if that column is not selected.
    ''' Anything else is used as a position in selection order, so Item(0) is the first column
    ''' added.
    ''' </summary>
    Public Function Item(ByVal vIndexOrColumnName As Object) As lbcColumn
        If TypeOf vIndexOrColumnName Is String Then
            Return m_KeyList(CStr(vIndexOrColumnName))
        Else
            Return m_ObjList(CInt(vIndexOrColumnName))
        End If
    End Function

    ''' <summary>
    ''' Count comes from the key list, which always matches the object list in length because the
    ''' two change together.
    ''' </summary>
    Public Function Count() As Integer
        Return m_KeyList.Count
    End Function

    ''' <summary>
    ''' Like every write-only setter below, this copies the value into each currently selected
    ''' column. Columns added afterwards do not receive it, and the range holds no value of its own
    ''' to read back.
    ''' </summary>
    Public WriteOnly Property Horizontal() As Alignment.HorizontalAlignment Implements IAlignment.Horizontal
        Set(ByVal value As Alignment.HorizontalAlignment)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.Alignment.Horizontal = value
            Next i
        End Set
    End Property

    Public WriteOnly Property Indent() As Byte Implements IAlignment.Indent
        Set(ByVal value As Byte)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.Alignment.Indent = value
            Next i
        End Set
    End Property

    Public WriteOnly Property Vertical() As Alignment.VerticalAlignment Implements IAlignment.Vertical
        Set(ByVal value As Alignment.VerticalAlignment)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.Alignment.Vertical = value
            Next i
        End Set
    End Property

    Public WriteOnly Property WrapText() As Boolean Implements IAlignment.WrapText
        Set(ByVal value As Boolean)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.Alignment.WrapText = value
            Next i
        End Set
    End Property

    Public WriteOnly Property FontName() As String Implements IFont.FontName
        Set(ByVal value As String)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.Font.FontName = value
            Next i
        End Set
    End Property

    Public WriteOnly Property FontSize() As Short Implements IFont.FontSize
        Set(ByVal value As Short)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.Font.FontSize = value
            Next i
        End Set
    End Property

    Public WriteOnly Property FontStyle() As System.Drawing.FontStyle Implements IFont.FontStyle
        Set(ByVal value As System.Drawing.FontStyle)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.Font.FontStyle = value
            Next i
        End Set
    End Property

    Public WriteOnly Property Color() As System.Drawing.Color Implements IInterior.Color
        Set(ByVal value As System.Drawing.Color)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.Interior.Color = value
            Next i
        End Set
    End Property

    Public WriteOnly Property Pattern() As Interior.PatternStyle Implements IInterior.Pattern
        Set(ByVal value As Interior.PatternStyle)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.Interior.Pattern = value
            Next i
        End Set
    End Property

    Public WriteOnly Property PatternColor() As System.Drawing.Color Implements IInterior.PatternColor
        Set(ByVal value As System.Drawing.Color)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.Interior.PatternColor = value
            Next i
        End Set
    End Property

    ''' <summary>
    ''' Reached only through an IBottomBorder reference; the public Color property sets the interior
    ''' colour instead.
    ''' </summary>
    Private WriteOnly Property IBottomBorder_Color() As System.Drawing.Color Implements IBottomBorder.Color
        Set(ByVal Value As System.Drawing.Color)
            

            For i As Integer = 0 To Count() - 1
                Item(i).Style.BottomBorder.Color = Value
            Next i
        End Set
    End Property
    ''' <summary>
    ''' Public, but it sets only the bottom border's line style. The other borders' styles are set
    ''' through their own interface references.
    ''' </summary>
    Public WriteOnly Property Style() As Border.LineStyle Implements IBottomBorder.Style
        Set(ByVal Value As Border.LineStyle)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.BottomBorder.Style = Value
            Next i
        End Set
    End Property
    ''' <summary>
    ''' Public, but it sets only the bottom border's weight, the same as Style above.
    ''' </summary>
    Public WriteOnly Property Weight() As Border.LineWeight Implements IBottomBorder.Weight
        Set(ByVal Value As Border.LineWeight)
            For i As Integer = 0 To Count() - 1
                Item(i).Style.BottomBorder.Weight = Value
            Next i
        End Set
    End Property
    ''' <summary>
    ''' The diagonal members are private and are used by casting the range to IDiagonalLeftBorder or
    ''' IDiagonalRightBorder.
    ''' </summary>
    Private WriteOnly Property IDiagonalLeftBorder_Color() As System.Drawing.Color Implements IDiagonalLeftBorder.Color
        Set(ByVal Value As System.Drawing.Color)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.DiagonalLeftBorder.Color = Value
            Next i
        End Set
    End Property
    Private WriteOnly Property IDiagonalLeftBorder_Style() As Border.LineStyle Implements IDiagonalLeftBorder.Style
        Set(ByVal Value As Border.LineStyle)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.DiagonalLeftBorder.Style = Value
            Next i
        End Set
    End Property
    Private WriteOnly Property IDiagonalLeftBorder_Weight() As Border.LineWeight Implements IDiagonalLeftBorder.Weight
        Set(ByVal Value As Border.LineWeight)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.DiagonalLeftBorder.Weight = Value
            Next i
        End Set
    End Property
    Private WriteOnly Property IDiagonalRightBorder_Color() As System.Drawing.Color Implements IDiagonalRightBorder.Color
        Set(ByVal Value As System.Drawing.Color)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.DiagonalRightBorder.Color = Value
            Next i
        End Set
    End Property
    Private WriteOnly Property IDiagonalRightBorder_Style() As Border.LineStyle Implements IDiagonalRightBorder.Style
        Set(ByVal Value As Border.LineStyle)

            For i As Integer = 0 To Count() - 1
                Item(i).Style.DiagonalRightBorder.Style = Value
            Next i
        End Set
    End Property
    Private WriteOnly Property IDiagonalRightBorder_Weight() As Border.LineWeight Implements IDiagonalRightBorder.Weight
        Set(ByVal Value As Border.LineWeight)

            For i As Integer = 0 To Count() - 1
                Item(i).Style.DiagonalRightBorder.Weight = Value
            Next i
        End Set
    End Property
    ''' <summary>
    ''' Left, right and top border members follow the same private pattern and touch only their own
    ''' border.
    ''' </summary>
    Private WriteOnly Property ILeftBorder_Color() As System.Drawing.Color Implements ILeftBorder.Color
        Set(ByVal Value As System.Drawing.Color)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.LeftBorder.Color = Value
            Next i
        End Set
    End Property

    Private WriteOnly Property ILeftBorder_Style() As Border.LineStyle Implements ILeftBorder.Style
        Set(ByVal Value As Border.LineStyle)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.LeftBorder.Style = Value
            Next i
        End Set
    End Property

    Private WriteOnly Property ILeftBorder_Weight() As Border.LineWeight Implements ILeftBorder.Weight
        Set(ByVal Value As Border.LineWeight)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.LeftBorder.Weight = Value
            Next i
        End Set
    End Property

    Private WriteOnly Property IRightBorder_Color() As System.Drawing.Color Implements IRightBorder.Color
        Set(ByVal Value As System.Drawing.Color)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.RightBorder.Color = Value
            Next i
        End Set
    End Property

    Private WriteOnly Property IRightBorder_Style() As Border.LineStyle Implements IRightBorder.Style
        Set(ByVal Value As Border.LineStyle)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.RightBorder.Style = Value
            Next i
        End Set
    End Property

    Private WriteOnly Property IRightBorder_Weight() As Border.LineWeight Implements IRightBorder.Weight
        Set(ByVal Value As Border.LineWeight)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.RightBorder.Weight = Value
            Next i
        End Set
    End Property

    Private WriteOnly Property ITopBorder_Color() As System.Drawing.Color Implements ITopBorder.Color
        Set(ByVal Value As System.Drawing.Color)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.TopBorder.Color = Value
            Next i
        End Set
    End Property

    Private WriteOnly Property ITopBorder_Style() As Border.LineStyle Implements ITopBorder.Style
        Set(ByVal Value As Border.LineStyle)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.TopBorder.Style = Value
            Next i
        End Set
    End Property

    Private WriteOnly Property ITopBorder_Weight() As Border.LineWeight Implements ITopBorder.Weight
        Set(ByVal Value As Border.LineWeight)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Style.TopBorder.Weight = Value
            Next i
        End Set
    End Property
    ''' <summary>
    ''' Sets the same format text on each selected column.
    ''' </summary>
    Public WriteOnly Property FormatText() As String
        Set(ByVal Value As String)
            

            For i As Integer = 0 To Count() - 1
                Item(i).FormatText = Value
            Next i
        End Set
    End Property
    ''' <summary>
    ''' Behaves the same as EmptyValue.
    ''' </summary>
    Public Sub ClearValue()
        EmptyValue()
    End Sub
    Public Sub EmptyValue()
        
        ' Each selected column clears its own value.
        For i As Integer = 0 To Count() - 1
            Item(i).ClearValue()
        Next i
    End Sub
    Public Sub ClearTotalValue()
        
        For i As Integer = 0 To Count() - 1
            ' Resets each running total to zero without touching current values.
            Item(i).TotalValue = 0
        Next i
    End Sub
    Public WriteOnly Property Value() As Object
        Set(ByVal Value As Object)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Value = Value
            Next i
        End Set
    End Property
    Public WriteOnly Property TotalValue() As Object
        Set(ByVal Value As Object)
            
            For i As Integer = 0 To Count() - 1
                ' CDbl runs inside the loop, so a value that cannot convert throws on the first
                ' column and no column changes.
                Item(i).TotalValue = CDbl(Value)
            Next i
        End Set
    End Property
    ''' <summary>
    ''' Each selected column adds its own current value into its own total.
    ''' </summary>
    Public Sub AddValueToTotal()
        
        For i As Integer = 0 To Count() - 1
            Item(i).AddValueToTotal()
        Next i
    End Sub
    Public Sub UpdateValFromDataTbl(ByVal oDataTbl As DataTable, ByVal lRow As Integer)
        
        For i As Integer = 0 To Count() - 1
            ' Loads each selected column from the same row of the table; the column itself decides
            ' what to read.
            Item(i).UpdateValFromDataTbl(oDataTbl, lRow)
        Next i
    End Sub
    Public WriteOnly Property Visible() As Boolean
        Set(ByVal Value As Boolean)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Visible = Value
            Next i
        End Set
    End Property
    Public WriteOnly Property HIndent() As Integer
        Set(ByVal Value As Integer)
            
            For i As Integer = 0 To Count() - 1
                Item(i).HIndent = Value
            Next i
        End Set
    End Property
    Public WriteOnly Property VIndent() As Integer
        Set(ByVal Value As Integer)
            
            For i As Integer = 0 To Count() - 1
                Item(i).VIndent = Value
            Next i
        End Set
    End Property
    Public WriteOnly Property Width() As Integer
        Set(ByVal Value As Integer)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Width = Value
            Next i
        End Set
    End Property
    Public WriteOnly Property WidthText() As String
        Set(ByVal Value As String)
            
            For i As Integer = 0 To Count() - 1
                Item(i).WidthText = Value
            Next i
        End Set
    End Property
    Public WriteOnly Property Text() As String
        Set(ByVal Value As String)
            
            For i As Integer = 0 To Count() - 1
                Item(i).Text = Value
            Next i
        End Set
    End Property
    Public WriteOnly Property ColFormat() As String
        Set(ByVal Value As String)
            
            For i As Integer = 0 To Count() - 1
                ' The format string is passed to each column's SetColFormat rather than stored on
                ' the range.
                Item(i).SetColFormat(Value)
            Next i
        End Set
    End Property
    Public WriteOnly Property ColBorder() As String
        Set(ByVal Value As String)
            
            For i As Integer = 0 To Count() - 1
                ' The border string is passed to each column's SetColBorder for the column to
                ' interpret.
                Item(i).SetColBorder(Value)
            Next i
        End Set
    End Property
    Public Sub GetValueFromTotal()
        
        For i As Integer = 0 To Count() - 1
            ' Each selected column takes its value from its own total.
            Item(i).GetValueFromTotal()
        Next i
    End Sub
    ''' <summary>
    ''' Builds one string per selected column, then passes the strings and the range to the drawer
    ''' reached through Columns.ReportManager. The drawer's row is returned to the caller.
    ''' </summary>
    Public Function Print(Optional ByVal ePrintOption As lbePrintOption = lbePrintOption.poPrintValue) As Shapes.TGridRow
        Dim strList As TStringList = GetStringList(ePrintOption)
        Return Columns.ReportManager.ReportDrawer.AddGridRow(strList, Me)
    End Function
    ''' <summary>
    ''' Works like Print but uses the drawer's AddMultiLines, so the same strings can span several
    ''' lines.
    ''' </summary>
    Public Function PrintMultiLines(Optional ByVal ePrintOption As lbePrintOption = lbePrintOption.poPrintValue) As Shapes.TGridRow
        Dim strList As TStringList = GetStringList(ePrintOption)
        Return Columns.ReportManager.ReportDrawer.AddMultiLines(strList, Me)
    End Function
    ''' <summary>
    ''' Returns one entry per selected column in selection order, so an empty range gives an empty
    ''' list. poPrintCaption uses the column Name. poPrintText uses Text. poPrintTotal uses the
    ''' formatted total. Any other option falls back to the formatted value, the same as the
    ''' default.
    ''' </summary>
    Public Function GetStringList(Optional ByVal ePrintOption As lbePrintOption = lbePrintOption.poPrintValue) As TStringList
        Dim i As Integer
        Dim strList As New TStringList
        For i = 0 To Count() - 1
            Select Case ePrintOption
                Case lbePrintOption.poPrintCaption
                    strList.Add(Item(i).Name, -1)
                Case lbePrintOption.poPrintText
                    strList.Add(Item(i).Text, -1)
                Case lbePrintOption.poPrintValue
                    strList.Add(Item(i).FormatedValue(), -1)
                Case lbePrintOption.poPrintTotal
                    strList.Add(Item(i).FormatedTotalValue(), -1)
                Case Else
                    strList.Add(Item(i).FormatedValue(), -1)
            End Select
        Next
        Return strList
    End Function

    ''' <summary>
    ''' Adds the other range's columns in its order. Names already selected are skipped, and columns
    ''' not in this range's source collection are ignored.
    ''' </summary>
    Public Sub UnionRange(ByVal oRange As lbcRange)
        For i As Integer = 0 To oRange.Count - 1
            AddColumn(oRange.Item(i))
        Next i
    End Sub

    ''' <summary>
    ''' Indexes are positions in selection order and both ends are included. Sum(1, 2) adds the
    ''' second and third selected columns. An index past the end throws.
    ''' </summary>
    Public Function Sum(ByVal nStartIndex As Integer, ByVal nEndIndex As Integer) As Double
        Dim dTotal As Double = 0.0

        For i As Integer = nStartIndex To nEndIndex
            dTotal += Item(i).NumericValue
        Next i
        Return dTotal
    End Function
    Public Function Sum() As Double
        ' On an empty range this loops from 0 to -1, runs no iterations and returns 0.
        Return Sum(0, Count() - 1)
    End Function
    Public Sub NewLine()
        ' The line break goes straight to the shared drawer and does not depend on which columns
        ' are selected.
        m_Columns.ReportManager.ReportDrawer.NewLine()
    End Sub
    Public Sub GetValueFromDataTbl(ByVal oDT As DataTable, ByVal lRow As Integer)
        For i As Integer = 0 To Count() - 1
            ' Reads each selected column from the given row through the column's
            ' GetValueFromDataTbl, which is a separate path from UpdateValFromDataTbl.
            Item(i).GetValueFromDataTbl(oDT, lRow)
        Next i
    End Sub
End Class

''' <summary>
''' Plain public fields, so an event handler can change them and the raiser can read them back after
''' the event.
''' </summary>
Public Class CEventParamOfReport
    '/*** Page begin event parameters ***/
    Public OldPageIndex As Integer = 0 ' Old PageIndex
    Public NewPageIndex As Integer = 0 ' New PageIndex = Old PageIndex +1 which will be printed.
    Public Cancel As Boolean = False ' Please set Cancel = True to cancell printing action.

    '/*** End event parameters ***/
    Public HeaderHeight As Single = 0
    ''' <summary>
    ''' HeaderHeight and FooterHeight both start at 0 until something assigns them.
    ''' </summary>
    Public FooterHeight As Single = 0
End Class

End Namespace
