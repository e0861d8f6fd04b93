' Keeps an ordered, name-indexed set of report columns and builds their widths, alignment and
' borders from "|"-separated format and border strings. Each column is held twice, in m_ObjList by
' position and in m_KeyList by Name, and every add and remove path updates both. GenerateColumns
' is the shared layout step behind Create, the ColsFormat and ColsBorder setters,
' SetColsFormatBorder, UpdateColsFormatBorder and AllocColumns, and it needs
' ReportManager.ReportData and its Paper to be set. A cached hidden-column flag lets the
' visible-column helpers skip scanning, so it must be refreshed after Visible changes. The
' remaining members move values in and out of the columns (data tables, records, totals), hand
' visible values to the ReportDrawer, and serialize the set with Read and Write.
Option Explicit On
Imports System.IO
Namespace lbnReport
Public Class lbcColumns
    Implements IReadWrite

    ''' <summary>
    ''' m_ObjList gives the order used for printing and for positional lookups; m_KeyList holds the
    ''' same objects keyed by Name, so name lookups and duplicate checks need no scan.
    ''' </summary>
    Private m_ObjList As New List(Of lbcColumn)
    Private m_KeyList As New SortedList(Of String, lbcColumn)

    Private _ReportManager As lbcReportManager
    Public StartX As Integer = 0 'For Margin

    Private m_ColsFormat As String
    Private m_ColsBorder As String

    ''' <summary>
    ''' m_Range is shared by All and Range: reading All reselects every column whenever the range
    ''' size differs from Count, which replaces any selection made through Range.
    ''' </summary>
    Private m_Range As lbcRange
    Private m_RangeA As lbcRange
    Private m_RangeB As lbcRange
    Private m_RangeC As lbcRange
    Private m_RangeD As lbcRange
    Private m_DataTable As DataTable

    ''' <summary>
    ''' CreateColumn uses these defaults when it is given an empty format or border.
    ''' </summary>
    Public DefaultColFormat As String = "<1/10"
    Public DefaultColBorder As String = "000000"

    ''' <summary>
    ''' When this is False, VisibleCount returns Count and GetVisibleColIndex returns its argument
    ''' unchanged, both without scanning.
    ''' </summary>
    Private m_ExistHiddenColumn As Boolean
    ''' <summary>
    ''' Stored as Single but exposed as Integer through ColumnSepDistance, so a value is always
    ''' truncated by CInt when read.
    ''' </summary>
    Private m_ColumnSepDistance As Single = 0

    Private Sub OnPropertyChanged(ByVal PropertyName As String)
    End Sub


    '--------------------------------Property ColumnSepDistance

    Public Property ColumnSepDistance() As Integer
        Get
            Return CInt(Me.m_ColumnSepDistance)
        End Get
        Set(ByVal Value As Integer)
            ' Negative distances are clamped, so -5 is stored as 0; setting the current value
            ' again exits before the change notification.
            If Value < 0 Then Value = 0
            If Me.m_ColumnSepDistance = Value Then Exit Property
            Me.m_ColumnSepDistance = Value
            Call OnPropertyChanged("ColumnSepDistance")
        End Set
    End Property


    Public ReadOnly Property ExistHiddenColumn() As Boolean
        Get
            Return Me.m_ExistHiddenColumn
        End Get
    End Property

    ''' <summary>
    ''' Stops at the first hidden column, since a single one is enough to set the flag.
    ''' </summary>
    Friend Sub F_CheckHiddenColumn()
        Dim I As Integer
        m_ExistHiddenColumn = False
        For I = 0 To Me.Count() - 1
            If Not Me(I).Visible Then
                m_ExistHiddenColumn = True
                Exit Sub
            End If
        Next I
    End Sub

    Public Sub Clear()
        Me.m_ObjList.Clear()
        Me.m_KeyList.Clear()
    End Sub

    Public Sub AttachDataTable(ByVal oDataTable As DataTable)
        Me.m_DataTable = oDataTable
    End Sub

    Public ReadOnly Property All() As lbcRange
        Get
            ' Created on first use; SelectAllColumns runs only when the range size and Count
            ' differ, so an unchanged collection keeps the same selection object.
            If Me.m_Range Is Nothing Then Me.m_Range = New lbcRange(Me)
            If Me.m_Range.Count <> Me.Count Then Me.m_Range.SelectAllColumns()
            Return Me.m_Range
        End Get
    End Property

    ''' <summary>
    ''' Returns a new range on every call, independent of the cached Range and RangeA to RangeD.
    ''' </summary>
    Public Function CreateRange() As lbcRange
        Return New lbcRange(Me)
    End Function

    Public ReadOnly Property Range() As lbcRange
        Get
            If Me.m_Range Is Nothing Then Me.m_Range = New lbcRange(Me)
            Return Me.m_Range
        End Get
    End Property

    ''' <summary>
    ''' RangeA to RangeD are each created lazily once and then reused, so a selection stored in one
    ''' survives between calls.
    ''' </summary>
    Public ReadOnly Property RangeA() As lbcRange
        Get
            If Me.m_RangeA Is Nothing Then Me.m_RangeA = New lbcRange(Me)
            Return Me.m_RangeA
        End Get
    End Property

    Public ReadOnly Property RangeB() As lbcRange
        Get
            If Me.m_RangeB Is Nothing Then Me.m_RangeB = New lbcRange(Me)
            Return Me.m_RangeB
        End Get
    End Property

    Public ReadOnly Property RangeC() As lbcRange
        Get
            If Me.m_RangeC Is Nothing Then Me.m_RangeC = New lbcRange(Me)
            Return Me.m_RangeC
        End Get
    End Property

    Public ReadOnly Property RangeD() As lbcRange
        Get
            If Me.m_RangeD Is Nothing Then Me.m_RangeD = New lbcRange(Me)
            Return Me.m_RangeD
        End Get
    End Property


    Friend Sub New(ByVal oReportManager As lbcReportManager)
        Me._ReportManager = oReportManager
    End Sub

    Public ReadOnly Property ReportManager() As lbcReportManager
        Get
            Return Me._ReportManager
        End Get
    End Property

    ''' <summary>
    ''' A String argument is looked up by Name and throws KeyNotFoundException when absent; any
    ''' other argument is converted to an Integer position in m_ObjList and throws
    ''' ArgumentOutOfRangeException outside 0 to Count-1.
    ''' </summary>
    Default Public ReadOnly Property item(ByVal vIndexOrName As Object) As lbcColumn
        Get
            If TypeOf vIndexOrName Is String Then
                Return Me.m_KeyList(CType(vIndexOrName, String))
            Else
                Return Me.m_ObjList(CType(vIndexOrName, Integer))
            End If
        End Get
    End Property

    ''' <summary>
    ''' The format is set before the border: the ColsFormat setter regenerates with the old border,
    ''' then the ColsBorder setter regenerates again with both new strings, so the borders land on
    ''' the columns just built.
    ''' </summary>
    Public Function Create(ByVal sColsFormat As String, ByVal sColsBorder As String) As lbcColumns
        Me.Clear()
        Me.ColsFormat = sColsFormat
        Me.ColsBorder = sColsBorder
        Return Me
    End Function

    Public Function CreateColumn(ByVal sName As String,
                          Optional ByVal sText As String = "",
                          Optional ByVal sColFormat As String = "",
                          Optional ByVal sColBorder As String = ""
                          ) As lbcColumn
        Dim nIndex As Integer
        Dim oColumn As lbcColumn
        ' A duplicate name returns Nothing instead of raising, so callers must check the result.
        If Me.m_KeyList.ContainsKey(sName) Then
            Return Nothing
        End If
        ' The new column takes the current Count as its index and is appended last; empty text
        ' falls back to the name, and an empty format or border falls back to the collection
        ' defaults.
        nIndex = Me.Count
        oColumn = New lbcColumn(Me, nIndex)
        With oColumn
            .Name = sName
            .Text = IIf(Len(sText) > 0, sText, sName)
            .ColFormat = IIf(Len(sColFormat) > 0, sColFormat, DefaultColFormat)
            .ColBorder = IIf(Len(sColBorder) > 0, sColBorder, DefaultColBorder)
        End With

        Me.m_KeyList.Add(oColumn.Name, oColumn)
        Me.m_ObjList.Add(oColumn)
        Return oColumn
    End Function

    ''' <summary>
    ''' An object already present, or any column whose Name is already a key, is ignored without
    ''' notice, so a column is never added twice or under a colliding name.
    ''' </summary>
    Public Sub Add(ByVal oColumn As lbcColumn)
        If Me.m_ObjList.Contains(oColumn) Then
        ElseIf Me.m_KeyList.ContainsKey(oColumn.Name) Then
        Else
            Me.m_ObjList.Add(oColumn)
            Me.m_KeyList.Add(oColumn.Name, oColumn)
        End If
    End Sub

    ''' <summary>
    ''' An index already in range returns the existing column without change; -1 (the default) means
    ''' the next position. Other indexes get the name "C" plus the index, e.g. Add(5) on three
    ''' columns yields "C5", appended at the end of the list.
    ''' </summary>
    Public Function Add(Optional ByVal nIndex As Integer = -1) As lbcColumn

        Dim oColumn As lbcColumn
        Dim sName As String

        If nIndex >= 0 AndAlso nIndex < Me.Count Then
            Return Me(nIndex)
        End If

        If nIndex < 0 Then nIndex = Me.Count
        sName = "C" & CStr(nIndex)

        ' If a column named like that already exists anywhere in the list, it is returned instead
        ' of creating a second one.
        If Me.m_KeyList.ContainsKey(sName) Then
            Return Me.m_KeyList(sName)
        End If

        oColumn = New lbcColumn(Me, nIndex)
        oColumn.Name = sName
        oColumn.Text = oColumn.Name
        Me.m_ObjList.Add(oColumn)
        Me.m_KeyList.Add(oColumn.Name, oColumn)

        Return oColumn
    End Function

    Public Function Count() As Integer
        Return Me.m_ObjList.Count()
    End Function

    ''' <summary>
    ''' Returns -1 for an empty collection, so For loops from LBound to UBound run zero times.
    ''' </summary>
    Public Function UBound() As Integer
        Return Me.m_ObjList.Count() - 1
    End Function

    Public Function LBound() As Integer
        Return 0
    End Function

    Public Function VisibleCount() As Integer
        Dim I As Integer, nCount As Integer
        ' The hidden flag is refreshed only by F_CheckHiddenColumn, CopyFrom and Read; after changing
        ' Visible it must be called again, or every column is counted as visible.
        If Not Me.m_ExistHiddenColumn Then
            Return Me.Count
        End If
        nCount = 0
        For I = 0 To Me.m_ObjList.Count() - 1
            If Me(I).Visible Then nCount += 1
        Next
        Return nCount

    End Function

    '------------------------------------------------------------------------------
    Public Function Add(ByVal sTBFieldName As String,
                        ByVal sTBFieldCaption As String,
                        ByVal sColFormat As String, ByVal sColBorder As String
                        ) As lbcColumn
        Dim nCount As Integer, oColumn As lbcColumn
        nCount = Me.Count
        ' CreateColumn is given an empty text so it first uses the field name; the caption then
        ' overrides it below when non-empty. A duplicate field name yields Nothing.
        oColumn = Me.CreateColumn(sTBFieldName, "", sColFormat, sColBorder)
        If oColumn Is Nothing Then Return Nothing
        With oColumn
            .Name = sTBFieldName
            .TBFieldName = sTBFieldName
            .Text = IIf(Len(sTBFieldCaption) > 0, sTBFieldCaption, sTBFieldName)
            ' Only non-empty format and border strings are passed on through SetColFormat and
            ' SetColBorder.
            If Len(sColFormat) > 0 Then .SetColFormat(sColFormat)
            If Len(sColBorder) > 0 Then .SetColBorder(sColBorder)
        End With
        Return oColumn

    End Function

    '------------------------------------------------------------------------------

    Public Function Add(ByVal sTBFieldName As String,
                        ByVal sTBFieldCaption As String,
                        ByVal oColFormat As lbcColumnFormat
                        ) As lbcColumn

        Dim nCount As Integer, oColumn As lbcColumn
        ' The format object's own strings are used for creation, then CopyFrom transfers the rest
        ' of its settings onto the column.
        oColumn = Me.Add(sTBFieldName, sTBFieldCaption, oColFormat.ColFormat, oColFormat.ColBorder)
        oColumn.CopyFrom(oColFormat)
        Return oColumn
    End Function


    Public Function Add(ByVal oDataColumn As DataColumn,
                        ByVal oColFormat As lbcColumnFormat
                        ) As lbcColumn

        Dim nCount As Integer, oColumn As lbcColumn
        ' The DataColumn supplies both the name (ColumnName) and the caption; a name already
        ' present makes this return Nothing before CopyFrom.
        oColumn = Me.Add(oDataColumn.ColumnName, oDataColumn.Caption, oColFormat.ColFormat, oColFormat.ColBorder)
        If oColumn Is Nothing Then Return Nothing
        oColumn.CopyFrom(oColFormat)
        Return oColumn
    End Function


    Public Function GetMyDataType(ByVal tType As Type) As lbeColumnDataType
        ' Compares the full type name, so only String and DateTime are special; every other type,
        ' e.g. System.Int32 or System.Boolean, is treated as numeric.
        Dim sType As String = tType.ToString
        Select Case sType
            Case "System.String" : Return lbeColumnDataType.dtString
            Case "System.DateTime" : Return lbeColumnDataType.dtDate
            Case Else : Return lbeColumnDataType.dtNumeric
        End Select
    End Function

    Public Sub Add(ByVal oDataTable As DataTable)

        Dim I As Integer, nCount As Integer, sAllCol As String, _
                oColFormat As lbcColumnFormat, oDataColumn As DataColumn
        nCount = oDataTable.Columns.Count
        ' The same share string is used for every column, e.g. "1/4" for a four-column table,
        ' prefixed ">" for numeric and date columns and "<" for strings, the same prefixes
        ' GenerateColumns reads as right and left alignment.
        sAllCol = "1/" & CStr(nCount)
        For I = 0 To nCount - 1
            oDataColumn = oDataTable.Columns(I)
            Select Case Me.GetMyDataType(oDataColumn.DataType)
                Case lbeColumnDataType.dtNumeric
                    oColFormat = New lbcColumnFormat(lbeColumnDataType.dtNumeric, ">" & sAllCol)

                Case lbeColumnDataType.dtDate
                    oColFormat = New lbcColumnFormat(lbeColumnDataType.dtDate, ">" & sAllCol)

                Case Else
                    oColFormat = New lbcColumnFormat(lbeColumnDataType.dtString, "<" & sAllCol)
            End Select
            ' Columns whose name is already in the collection are skipped, because the inner Add
            ' returns Nothing.
            Me.Add(oDataColumn, oColFormat)
        Next

    End Sub

    ''' <summary>
    ''' Matches TBFieldName, not Name, and returns the first match's position or -1.
    ''' </summary>
    Public Function FindByFieldName(ByVal sTBFieldName As String) As Integer
        Dim I As Integer
        For I = 0 To Me.Count() - 1
            If Me(I).TBFieldName = sTBFieldName Then Return I
        Next
        Return -1
    End Function

    Public Function ContainsKey(ByVal sName As String) As Boolean
        Return Me.m_KeyList.ContainsKey(sName)
    End Function


    Public Function Contain(ByVal oColumn As lbcColumn) As Boolean
        Return Me.m_ObjList.Contains(oColumn)
    End Function

    ''' <summary>
    ''' Zero or negative clears everything. Growing appends default-named string columns through
    ''' Add(); shrinking removes from the end backwards, e.g. five columns to three removes position
    ''' 4, then 3, so each RemoveAt index is still valid.
    ''' </summary>
    Public Sub SetCols(ByVal newCols As Integer)
        Dim I As Integer, N As Integer, oColumn As lbcColumn
        If newCols <= 0 Then
            Me.Clear()
        Else
            N = Me.Count
            If N < newCols Then
                For I = N To newCols - 1
                    oColumn = Me.Add()
                    oColumn.DataType = lbeColumnDataType.dtString
                Next
            ElseIf N > newCols Then
                For I = N - 1 To newCols Step -1
                    Me.RemoveAt(I)
                Next
            End If
        End If
    End Sub
    Public Sub RemoveAt(ByVal nIndex As Integer)
        Dim sName As String
        ' The name is read before removal, because the position points at a different column
        ' afterwards; later columns shift down by one.
        sName = Me(nIndex).Name
        Me.m_ObjList.RemoveAt(nIndex)
        If Me.m_KeyList.ContainsKey(sName) Then Me.m_KeyList.Remove(sName)
    End Sub
    ''' <summary>
    ''' Matches by object in the list and by the column's current Name in the key index.
    ''' </summary>
    Public Sub Remove(ByVal oColumn As lbcColumn)
        Dim sName As String
        sName = oColumn.Name
        Me.m_ObjList.Remove(oColumn)
        If Me.m_KeyList.ContainsKey(sName) Then Me.m_KeyList.Remove(sName)
    End Sub

    Public Property ColsFormat() As String
        Get
            Return Me.m_ColsFormat
        End Get
        Set(ByVal value As String)
            Me.m_ColsFormat = value
            ' An empty value only stores the string; the existing columns keep their layout.
            If Len(value) > 0 Then lbcColumns.GenerateColumns(Me, Me.m_ColsFormat, Me.m_ColsBorder)
        End Set
    End Property

    Public Property ColsBorder() As String
        Get
            Return Me.m_ColsBorder
        End Get
        Set(ByVal value As String)
            Me.m_ColsBorder = value
            ' Regenerates with the stored format too, so the widths are recomputed as well as the
            ' borders.
            If Len(value) > 0 Then lbcColumns.GenerateColumns(Me, Me.m_ColsFormat, Me.m_ColsBorder)


        End Set
    End Property
    '--------------------------------------------------------------

    Public Sub SetColsFormatBorder(ByVal sColsFormat As String, ByVal sColsBorder As String)
        ' Unlike the property setters, this regenerates even for empty strings; an empty format
        ' changes no column and an empty border returns early inside GenerateColumns.
        Me.m_ColsFormat = sColsFormat
        Me.m_ColsBorder = sColsBorder
        lbcColumns.GenerateColumns(Me, Me.m_ColsFormat, Me.m_ColsBorder)
    End Sub

    Public Sub UpdateColsFormatBorder()
        ' Part N of these strings is column N's own setting, hidden columns included, and is
        ' applied to column N.
        Dim sFormat As String = "", sBorder As String = "", I As Integer
        For I = 0 To Me.Count - 1
            If I > 0 Then
                sFormat &= "|"
                sBorder &= "|"
            End If
            sFormat &= Me(I).ColFormat
            sBorder &= Me(I).ColBorder
        Next
        ' Regenerating from the columns' own strings recomputes widths against the current
        ' separator width, StartX and paper.
        lbcColumns.GenerateColumns(Me, sFormat, sBorder)
    End Sub

    Public Sub AllocColumns()

        ' Layout is generated first, so a header copy made below takes the new widths.
        lbcColumns.GenerateColumns(Me, Me.m_ColsFormat, Me.m_ColsBorder)

        If Me._ReportManager Is Nothing OrElse Me._ReportManager.ReportData Is Nothing Then Exit Sub
        If Me._ReportManager.HeaderColumns Is Me Then Exit Sub
        ' Seeds the report's header columns from this set only when they are a different, empty
        ' collection and ReportData exists.
        If Me._ReportManager.HeaderColumns.Count < 1 Then Me._ReportManager.HeaderColumns.CopyFrom(Me)

    End Sub

    ''' <summary>
    ''' Each non-empty format part is either a column-list spec, when ParseColList succeeds, applied
    ''' to every listed index, or a plain spec applied to the column at the part's own position. A
    ''' leading "^", "&gt;" or "&lt;" gives the alignment and is removed before the paper computes
    ''' the width; the border string is then applied the same way. Columns missing at a target index
    ''' are created through Add(index), so a format string can enlarge the collection.
    ''' </summary>
    Public Shared Sub GenerateColumns(ByVal oColumns As lbcColumns,
                           ByVal sColsFormat As String,
                           Optional ByVal sColsBorder As String = "")
        Dim nColCount As Integer
        Dim nIndex As Integer, nStartIndex As Integer
        Dim fSepWidth As Single
        Dim fTempX As Single, fWidth As Single
        Dim oColumn As lbcColumn
        Dim oReportData As lbcReportData
        Dim oPaper As lbcDocumentPaper
        Dim sColFormat As String = ""     ' the Whole ColFormat
        Dim sValue As String
        Dim sTempRight As String = ""

        nIndex = 0 : fWidth = 0 : fTempX = 0
        Dim oAlignment As New Alignment

        '    >3|10|20|50.8,30.6|40&50.8,30 _
        ' |60&(20,50)-30 | 20-50 | >60.9\100-200_ 
        sValue = ""  'for ColsFmt  not == vbNullString
        nColCount = 0
        ' ReportManager, its ReportData and Paper must be set before this is called.
        oReportData = oColumns.ReportManager.ReportData
        oPaper = oReportData.Paper

        ' Width reserved for gaps between visible columns: four visible columns at distance 5
        ' reserve 15, and a StartX of 20 within the body width raises it to 35. With no visible
        ' columns the product is negative, which is clamped to 0.
        fSepWidth = (oColumns.VisibleCount() - 1) * oColumns.ColumnSepDistance
        sColFormat = ""
        If oColumns.StartX > 0 AndAlso (oColumns.StartX <= oPaper.ActualBodyWidth) Then fSepWidth += oColumns.StartX
        If fSepWidth < 0 Then fSepWidth = 0


        '>3|10|20|50.8|40
        Dim lArr0() As String = sColsFormat.Split("|"c)
        Dim nArrUBound As Integer = lArr0.GetUpperBound(0)
        ' Reused as ParseColList's output buffer for every part in both passes.
        Dim lColIndex(0) As String

        For nStartIndex = 0 To nArrUBound

            ' Empty parts are skipped but still use up a position: in "<10||>20" the ">20" part
            ' goes to column 2.
            lArr0(nStartIndex) = Trim(lArr0(nStartIndex))

            If Len(lArr0(nStartIndex)) > 0 Then
                ' On success lColIndex holds the target indexes and sValue the spec to apply;
                ' otherwise the whole part is the spec.
                If mdlMyFuncs.ParseColList(lArr0(nStartIndex), lColIndex, sValue) Then
                    nColCount = lColIndex.GetUpperBound(0) + 1
                Else
                    nColCount = 0
                    sValue = lArr0(nStartIndex)
                End If

                ' oAlignment is shared by all parts, but Horizontal is reassigned for each one;
                ' any other first character means left.
                Dim sPrefix As String = Left(sValue, 1)
                Select Case sPrefix
                    Case "^" : oAlignment.Horizontal = Alignment.HorizontalAlignment.Center
                    Case ">" : oAlignment.Horizontal = Alignment.HorizontalAlignment.Right
                    Case "<" : oAlignment.Horizontal = Alignment.HorizontalAlignment.Left
                    Case Else : oAlignment.Horizontal = Alignment.HorizontalAlignment.Left
                End Select

                ' For ">20" the width is computed from "20" while the column keeps ">20" as its
                ' format, so the prefix survives for later regeneration.
                Select Case Left(sValue, 1)
                    Case "<", "^", ">" 'Get New Format
                        'Acturally should not do this operation here.It should be done before output
                        sTempRight = Trim(Right(sValue, Len(sValue) - 1))

                    Case Else
                        sTempRight = sValue
                End Select
                sColFormat = sValue
                fWidth = oPaper.UserWidth(sTempRight, fSepWidth)

                If nColCount > 0 Then
                    For nIndex = 0 To lColIndex.GetUpperBound(0)
                        ' The field m_ColFormat is assigned directly, bypassing the ColFormat
                        ' property.
                        oColumn = oColumns.Add(CInt(lColIndex(nIndex)))
                        oColumn.Width = fWidth
                        oColumn.GetStyle().Alignment.CopyFrom(oAlignment)
                        oColumn.m_ColFormat = sColFormat
                    Next
                Else
                    oColumn = oColumns.Add(nStartIndex)
                    oColumn.Width = fWidth
                    oColumn.GetStyle().Alignment.CopyFrom(oAlignment)
                    oColumn.m_ColFormat = sColFormat
                End If

            End If
        Next

        ' Both arrays are reset so nothing from the format pass leaks into the border pass.
        ReDim lArr0(0)
        ReDim lColIndex(0)
        ' An empty border string leaves every column's borders unchanged.
        If Len(sColsBorder) < 1 Then Exit Sub

        '000000|111000
        lArr0 = sColsBorder.Split("|"c)
        nArrUBound = lArr0.GetUpperBound(0)

        For nStartIndex = 0 To nArrUBound
            lArr0(nStartIndex) = Trim(lArr0(nStartIndex))
            If Len(lArr0(nStartIndex)) > 0 Then
                If mdlMyFuncs.ParseColList(lArr0(nStartIndex), lColIndex, sValue) Then
                    nColCount = lColIndex.GetUpperBound(0) + 1
                Else
                    nColCount = 0
                    sValue = lArr0(nStartIndex)
                End If
                If nColCount > 0 Then
                    For nIndex = 0 To lColIndex.GetUpperBound(0)
                        oColumn = oColumns.Add(CInt(lColIndex(nIndex)))
                        ' Border parts map to columns exactly like format parts, by list or by
                        ' position.
                        oColumn.GetStyle().SetBorders(sValue)
                    Next
                Else
                    oColumn = oColumns.Add(nStartIndex)
                    oColumn.GetStyle().SetBorders(sValue)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns the list position of the named column, or -1 when the name is not a key.
    ''' </summary>
    Public Function IndexOf(ByVal sColumnName As String) As Integer
        If Me.ContainsKey(sColumnName) Then
            Return Me.IndexOf(Me.m_KeyList(sColumnName))
        End If
        Return -1
    End Function

    Public Function IndexOf(ByVal oColumn As lbcColumn) As Integer
        Return Me.m_ObjList.IndexOf(oColumn)
    End Function

    Public Function CreateFromMe() As lbcColumns
        Dim oColumns As lbcColumns
        oColumns = New lbcColumns(Me.ReportManager)
        oColumns.CopyFrom(Me)
        Return oColumns
    End Function

    ''' <summary>
    ''' Copies the argument, not this instance; the new collection shares the argument's
    ''' ReportManager.
    ''' </summary>
    Public Function CreateFrom(ByVal oColumns As lbcColumns) As lbcColumns

        Dim oColumns2 As lbcColumns
        oColumns2 = New lbcColumns(oColumns.ReportManager)
        oColumns2.CopyFrom(oColumns)
        Return oColumns2

    End Function

    Public Sub CopyFrom(ByVal oColumns As lbcColumns)

        Dim I As Integer, nCount As Integer
        Dim oColumn As lbcColumn
        ' Clearing first means passing this same collection empties it.
        Me.Clear()
        Me.ColumnSepDistance = oColumns.ColumnSepDistance
        With oColumns
            nCount = .Count
            For I = 0 To nCount - 1
                With .item(I)
                    ' Empty format and border make CreateColumn start from the defaults; the
                    ' column's CopyFrom then overwrites them with the source's settings.
                    oColumn = Me.Add(.Name, .Text, "", "")
                End With
                oColumn.CopyFrom(oColumns(I))
            Next
        End With
        ' Only the separator distance and the columns are copied, not StartX or the format
        ' strings; the hidden flag is recomputed for the new columns.
        F_CheckHiddenColumn()

    End Sub

    ''' <summary>
    ''' Builds a new collection from copies of selected columns. Elements are split on "|" when one
    ''' is present, else on ","; each is a range "from-to", a position or a name. In a range an
    ''' empty start means 0 and an empty end means the last column, e.g. "B-3" over A to E copies B,
    ''' C and D.
    ''' </summary>
    Public Function CreateSubColumns(ByVal sColumnList As String) As lbcColumns

        Dim oColumns As New lbcColumns(Me.ReportManager)
        Dim sName As String, lArr() As String, I As Integer
        Dim nIndex As Integer, nFrom As Integer, nTo As Integer
        Dim bElemError As Boolean, oColumn As lbcColumn
        Dim sFromTo As String, sFrom As String, sTo As String
        sName = ""
        nIndex = 0
        bElemError = False
        If InStr(sColumnList, "|", CompareMethod.Text) > 0 Then
            lArr = sColumnList.Split("|"c)
        Else
            lArr = sColumnList.Split(","c)
        End If
        For I = 0 To lArr.GetUpperBound(0)
            lArr(I) = Trim(lArr(I))
            'ColumList: A-F, or 1-20, or 1-B, or 1,2,3-6|(7-9),B,C,
            'Range: A-F, 1-30,  
            bElemError = False
            nFrom = 0
            nTo = 0
            If Len(lArr(I)) > 0 Then
                If InStr(lArr(I), "-", CompareMethod.Text) > 0 Then
                    ' Parentheses are stripped only from range elements, so "(7-9)" becomes "7-9".
                    If Left(lArr(I), 1) = "(" Then lArr(I) = Right(lArr(I), Len(lArr(I)) - 1)
                    If Right(lArr(I), 1) = ")" Then lArr(I) = Left(lArr(I), Len(lArr(I)) - 1)
                    sFrom = Trim(LeftString(lArr(I), "-"))
                    sTo = Trim(RightString(lArr(I), "-"))

                    If IsNumeric(sFrom) Then
                        nFrom = CInt(sFrom)
                    ElseIf Len(sFrom) = 0 Then
                        nFrom = 0
                    ElseIf Me.ContainsKey(sFrom) Then
                        nFrom = Me.IndexOf(sFrom)
                    Else
                        bElemError = True
                    End If

                    If IsNumeric(sTo) Then
                        nTo = CInt(sTo)
                    ElseIf Len(sTo) = 0 Then
                        nTo = Me.Count - 1
                    ElseIf Me.ContainsKey(sTo) Then
                        nTo = Me.IndexOf(sTo)
                    Else
                        bElemError = True
                    End If
                    ' A reversed range or an unknown endpoint name drops the whole element;
                    ' positions outside the collection are skipped one by one.
                    If nTo < nFrom Then bElemError = True
                    If bElemError Then Continue For
                    For nIndex = nFrom To nTo
                        If nIndex >= 0 AndAlso nIndex < Me.Count Then
                            oColumn = New lbcColumn(oColumns, oColumns.Count)
                            oColumn.CopyFrom(Me(nIndex))
                            oColumns.Add(oColumn)
                        End If
                    Next
                ElseIf IsNumeric(lArr(I)) Then
                    nFrom = CInt(lArr(I))
                    If nFrom >= 0 AndAlso nFrom < Me.Count Then
                        oColumn = New lbcColumn(oColumns, oColumns.Count)
                        oColumn.CopyFrom(Me(nFrom))
                        oColumns.Add(oColumn)
                    End If
                Else
                    sFromTo = lArr(I)
                    If Me.ContainsKey(sFromTo) Then
                        oColumn = New lbcColumn(oColumns, oColumns.Count)
                        oColumn.CopyFrom(Me.item(sFromTo))
                        oColumns.Add(oColumn)
                    End If
                End If

            End If


        Next

        ' The sub-collection's StartX comes from the source column whose name matches the first
        ' copied column.
        If oColumns.Count > 0 Then
            oColumns.StartX = Me.item(oColumns.item(0).Name).StartX
        Else
            oColumns.StartX = 0
        End If
        oColumns.ColumnSepDistance = Me.ColumnSepDistance

        Return oColumns

    End Function

    ''' <summary>
    ''' Returns a detached copy that is not added to any list; it is built with index 0.
    ''' </summary>
    Public Function CopyColumn(ByVal nSourIndex As Integer) As lbcColumn
        Dim oColumn As lbcColumn

        oColumn = New lbcColumn(Me, 0)
        oColumn.CopyFrom(Me(nSourIndex))

        Return oColumn
    End Function


    Public Sub ClearValues()
        Me.EmptyValues()
    End Sub

    Public Sub EmptyValues()
        Dim I As Integer
        For I = 0 To Me.Count - 1
            Me(I).ClearValue()
        Next
    End Sub

    Public Sub ClearTotalValues()
        Dim I As Integer
        For I = 0 To Me.Count - 1
            ' Resets every column's total, hidden ones included.
            Me(I).TotalValue = 0
        Next

    End Sub


    Public Sub AddValueToTotal()
        Dim I As Integer
        For I = 0 To Me.Count - 1
            With Me.item(I)
                ' Only visible numeric columns accumulate, so hidden or non-numeric columns keep
                ' their totals.
                If .Visible Then
                    If .DataType = lbeColumnDataType.dtNumeric Then .AddValueToTotal()
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Joins only visible columns' formats, so with hidden columns present part N is no longer
    ''' column N, unlike UpdateColsFormatBorder.
    ''' </summary>
    Public Function GetColsFormat() As String
        Dim bAppend As Boolean, I As Integer, Result As String
        bAppend = False : Result = ""
        For I = 0 To Me.Count - 1
            If Me(I).Visible Then
                If bAppend Then
                    Result &= "|" & Me(I).ColFormat
                Else
                    Result = Me(I).ColFormat
                End If
                bAppend = True
            End If
        Next
        Return Result
    End Function

    Public Function GetColsBorder() As String
        Dim bAppend As Boolean, I As Integer, Result As String
        bAppend = False : Result = ""
        For I = 0 To Me.Count - 1
            If Me(I).Visible Then
                If bAppend Then
                    Result &= "|" & Me(I).ColBorder
                Else
                    Result = Me(I).ColBorder
                End If
                bAppend = True
            End If
        Next
        Return Result
    End Function

    ''' <summary>
    ''' Visible names only, e.g. "A|C" when B is hidden.
    ''' </summary>
    Public Function GetHeaderNames() As String
        Dim bAppend As Boolean, I As Integer, Result As String
        bAppend = False : Result = ""
        For I = 0 To Me.Count - 1
            If Me.item(I).Visible Then
                If bAppend Then
                    Result &= "|" & Me.item(I).Name
                Else
                    Result = Me.item(I).Name
                End If
                bAppend = True
            End If
        Next
        Return Result
    End Function

    Public Function GetStringList(Optional ByVal ePrintOption As lbePrintOption = lbePrintOption.poPrintValue) As TStringList
        Dim nVisibleIndex As Integer
        Dim oStrList As New TStringList

        ' Walks visible positions and maps each to its list position; an unknown print option
        ' falls back to the formatted value.
        For nVisibleIndex = 0 To Me.VisibleCount() - 1
            With Me.item(Me.GetVisibleColIndex(nVisibleIndex))
                Select Case ePrintOption
                    Case lbePrintOption.poPrintName : oStrList.Add(.Name)
                    Case lbePrintOption.poPrintText : oStrList.Add(.Text)
                    Case lbePrintOption.poPrintValue : oStrList.Add(.FormatedValue)
                    Case lbePrintOption.poPrintTotalValue : oStrList.Add(.FormatedTotalValue)
                    Case Else : oStrList.Add(.FormatedValue)
                End Select
            End With


        Next
        Return oStrList
    End Function


    Public Function Print(Optional ByVal ePrintOption As lbePrintOption = lbePrintOption.poPrintValue,
                          Optional ByVal oFormatColumns As lbcColumns = Nothing
                          ) As Shapes.TGridRow
        ' The values always come from this collection; oFormatColumns, when given, replaces this
        ' one as the layout the drawer uses.
        If oFormatColumns Is Nothing Then
            Return Me.ReportManager.ReportDrawer.AddGridRow(Me.GetStringList(ePrintOption), Me)
        Else
            Return Me.ReportManager.ReportDrawer.AddGridRow(Me.GetStringList(ePrintOption), oFormatColumns)
        End If
    End Function

    Public Function PrintMultiLines(Optional ByVal ePrintOption As lbePrintOption = lbePrintOption.poPrintValue,
                          Optional ByVal oFormatColumns As lbcColumns = Nothing
                          ) As Shapes.TGridRow
        If oFormatColumns Is Nothing Then
            Return Me.ReportManager.ReportDrawer.AddMultiLines(Me.GetStringList(ePrintOption), Me)
        Else
            Return Me.ReportManager.ReportDrawer.AddMultiLines(Me.GetStringList(ePrintOption), oFormatColumns)
        End If
    End Function


    Public Sub UpdateValFromDataTbl(ByVal oDataTbl As DataTable, ByVal lRow As Integer)
        Dim I As Integer
        For I = 0 To Me.Count - 1
            ' Only visible columns are refreshed from the row, unlike GetValueFromDataTbl, which
            ' passes the row to every column.
            If Me.item(I).Visible Then
                Me.item(I).UpdateValFromDataTbl(oDataTbl, lRow)
            End If
        Next
    End Sub

    ''' <summary>
    ''' With A visible, B hidden and C visible, visible index 1 maps to list position 2; an index
    ''' beyond the visible columns returns -1.
    ''' </summary>
    Public Function GetVisibleColIndex(ByVal nArrayIndex As Integer) As Integer
        Dim I As Integer, nIndex As Integer
        If Not Me.m_ExistHiddenColumn Then Return nArrayIndex
        nIndex = -1
        For I = 0 To Me.Count - 1
            If Me(I).Visible Then
                nIndex += 1
                If nIndex = nArrayIndex Then Return I
            End If
        Next
        Return -1
    End Function

    Public Sub NewLine()
        Me.ReportManager.ReportDrawer.NewLine()
    End Sub

    Public Sub RefreshColumnsWidth()
        Dim I As Integer
        For I = 0 To Me.Count - 1
            ' Reapplies each non-empty format through SetColFormat; columns with an empty format
            ' are left as they are.
            If Len(Me(I).ColFormat) > 0 Then Me(I).SetColFormat(Me(I).ColFormat)
        Next

    End Sub


    Public Sub CalcStartX()
        Dim I As Integer
        For I = 0 To Me.Count - 1
            Me(I).CalcStartX()
        Next
    End Sub

    Public Function Sum(ByVal nStartIndex As Integer, ByVal nEndIndex As Integer) As Double
        Dim dbValue As Double = 0, I As Integer
        ' Both ends are inclusive, so Sum(1, 3) adds positions 1, 2 and 3; on an empty collection
        ' Sum() returns 0.
        For I = nStartIndex To nEndIndex
            dbValue += Me(I).NumericValue
        Next
        Return dbValue
    End Function

    Public Function Sum() As Double
        Return Me.Sum(0, Me.Count - 1)
    End Function


    Public Function LeftX() As Single
        Return Me.StartX
    End Function

    ''' <summary>
    ''' Uses the last column in list order, hidden or not, and returns 0 when there are no columns.
    ''' </summary>
    Public Function RightX() As Single
        Dim nIdx As Integer = Me.Count - 1
        If nIdx < 0 Then
            Return 0
        Else
            Return Me.item(nIdx).RightX
        End If
    End Function

    ''' <summary>
    ''' The first column is widened to span the following columns, which are then removed. Merging
    ''' three columns from Index 2 sets its width to column 4's right edge minus column 2's left
    ''' edge, then removes positions 4 and 3 in that order so positions stay valid; the column's
    ''' Index is used as its list position.
    ''' </summary>
    Public Sub MergeColumns(ByVal vColIndexOrName As Object, Optional ByVal nMergeColumnCount As Integer = 2)
        If nMergeColumnCount < 2 Then
            Exit Sub
        End If
        Dim stObj1 As lbcColumn, stObj2 As lbcColumn, fWidth As Single, nIdx1 As Integer, nIdx2 As Integer, I As Integer

        stObj1 = Me.item(vColIndexOrName)
        stObj2 = Me.item(stObj1.Index + nMergeColumnCount - 1)
        fWidth = stObj2.RightX - stObj1.LeftX()
        nIdx1 = stObj1.Index : nIdx2 = 0
        stObj1.Width = fWidth
        For I = nMergeColumnCount - 1 To 1 Step -1
            nIdx2 = nIdx1 + I
            Me.RemoveAt(nIdx2)
        Next
    End Sub

    Public Sub GetValueFromTotal()
        Dim I As Integer
        For I = 0 To Me.Count() - 1
            Me(I).GetValueFromTotal()
        Next
    End Sub

    Public Sub GetValueFromDataTbl(ByVal oDT As DataTable, ByVal lRow As Integer)
        Dim I As Integer
        For I = 0 To Me.Count() - 1
            Me(I).GetValueFromDataTbl(oDT, lRow)
        Next
    End Sub

    Public Sub GetValueFromObject(ByVal oRecord As NetPreview.DynamicCall.TRecordBase)

        ' The drawer's quick-writer manager supplies the accessor for this record's type.
        Dim oQuickWriterMgr As NetPreview.DynamicCall.TQuickWriterMananger = Me.ReportManager.ReportDrawer.QuickWriterMgr
        Dim oQuickWriter As NetPreview.DynamicCall.TQuickWriter = oQuickWriterMgr.FAdd(oRecord)
        oQuickWriterMgr = Nothing
        Dim I As Integer, sField As String
        For I = 0 To Me.Count() - 1
            ' A column reads the record field named by its TBFieldName, or by its Name when that
            ' is empty; fields the writer lacks leave the column's value unchanged.
            sField = IIf(Len(Me(I).TBFieldName) > 0, Me(I).TBFieldName, Me(I).Name)
            If oQuickWriter.Contains(sField) Then Me(I).Value = oQuickWriter.GetValue(oRecord, sField)
        Next

    End Sub

    Public Sub Read(ByVal rd As BinaryReader) Implements IReadWrite.Read
        Dim oColumn As lbcColumn, I As Integer, nCount As Integer

        Me.Clear()
        ' A count of zero, a negative count or one of 90000 or more leaves the collection empty
        ' and reads nothing further.
        nCount = rd.ReadInt32
        If nCount <= 0 OrElse nCount >= 90000 Then
            Exit Sub
        End If
        For I = 0 To nCount - 1
            oColumn = New lbcColumn(Me, I)
            oColumn.Read(rd)
            ' Added through the duplicate-checking Add, so a column whose name repeats is dropped
            ' after its data has been read.
            Me.Add(oColumn)
        Next
        F_CheckHiddenColumn()

    End Sub

    Public Sub Write(ByVal wt As BinaryWriter) Implements IReadWrite.Write
        Dim I As Integer, nCount As Integer
        ' Writes the Int32 count, then each column in list order, hidden ones included, matching
        ' what Read expects; StartX, ColumnSepDistance and the format strings are not written.
        nCount = Me.Count
        wt.Write(nCount)
        For I = 0 To nCount - 1
            Me(I).Write(wt)
        Next

    End Sub

    Public Const MAX_COUNT As Integer = 2560

End Class
End Namespace
