' Defines a report column and a small format record that can be copied into it. A column holds
' layout values (width, offsets, indents, visibility), a cell value with a running total, and a
' style. Its value comes from a DataTable row and is formatted and printed as a grid row.
' Horizontal position is never stored as state: it is rebuilt each time by walking the owning
' lbcColumns from the first column. Binary Read and Write must stay in step field for field, and
' both rely on the style that the constructor creates.
Option Explicit On

Imports System
Imports System.IO
Imports System.Data

Imports NetPreview.lbnReport.TStringList
Imports NetPreview.lbnReport.Shapes

Namespace lbnReport

Public Class lbcColumn
    Implements IReadWrite

    '**********
    '* Data.
    '**********
    Friend m_Columns As lbcColumns
    ''' <summary>
    ''' Used only for serialization and the constructor; the Index property ignores it and asks the
    ''' collection instead.
    ''' </summary>
    Private m_Index As Integer

    Private m_Name As String = ""
    Private m_Text As String = ""
    Private m_TBFieldName As String = ""
    Private m_Width As Single = 0.0F

    Private m_DataType As lbeColumnDataType = lbeColumnDataType.dtString

    Friend m_ColFormat As String = ""
    Private m_ColBorder As String = ""

    Private m_OffsetX As Single = 0.0F
    Private m_OffsetY As Single = 0.0F
    Private m_HIndent As Single
    Private m_VIndent As Single

    Private m_Value As Object
    ''' <summary>
    ''' Running sum built up by AddValueToTotal; nothing here resets it.
    ''' </summary>
    Private m_TotalValue As Double = 0.0R

    Private m_Visible As Boolean = True

    Private m_FormatText As String = ""

    ''' <summary>
    ''' Only filled by CalcStartX; it goes stale if widths, offsets or visibility change afterwards.
    ''' </summary>
    Private m_CalculatedX As Single = 0.0F

    Friend m_Style As Style
    Private m_ValueFromRange As lbcRange

    '*****************
    '* Public Methods.
    '*****************
    Public Sub CopyFrom(ByVal oColumnFormat As lbcColumnFormat)
        ' Assigning through the property setters means a changed ColFormat also re-parses
        ' alignment and width via SetColFormat.
        With oColumnFormat
            DataType = .DataType
            ColFormat = .ColFormat

            ColBorder = .ColBorder

            HIndent = .HIndent
            VIndent = .VIndent
            Visible = .Visible

            FormatText = .FormatText
        End With
    End Sub

    ''' <summary>
    ''' Every setter routes through here, so this is the single place to add change notification.
    ''' </summary>
    Private Sub OnPropertyChanged(ByVal PropertyName As String)
    End Sub

    '*******************
    '* Public Properties.
    '*******************
    Public ReadOnly Property CalculatedX() As Single
        Get
            CalculatedX = m_CalculatedX
        End Get
    End Property

    Public Sub CalcStartX()
        Dim lCol As Integer

        lCol = m_Columns.IndexOf(Me)
        ' Caches the result of the recursive position walk so repeated reads of CalculatedX avoid
        ' recomputing it.
        m_CalculatedX = lbcColumn.GetColumnStartX(m_Columns, lCol)
    End Sub

    Public ReadOnly Property Index() As Integer
        Get
            Index = m_Columns.IndexOf(Me)
        End Get
    End Property

    Public Property Text() As String
        Get
            Text = m_Text
        End Get
        Set(ByVal Value As String)
            m_Text = Value
            OnPropertyChanged("Text")
        End Set
    End Property

    Public Property Name() As String
        Get
            Name = m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
            OnPropertyChanged("Name")
        End Set
    End Property

    Public Property FormatText() As String
        Get
            FormatText = m_FormatText
        End Get
        Set(ByVal Value As String)
            m_FormatText = Value
            OnPropertyChanged("FormatText")
        End Set
    End Property

    Public Property TBFieldName() As String
        Get
            TBFieldName = m_TBFieldName
        End Get
        Set(ByVal Value As String)
            m_TBFieldName = Trim(Value)
            OnPropertyChanged("TBFieldName")
        End Set
    End Property

    Public Property Width() As Single
        Get
            ' A hidden column reports zero width, which is what lets GetColumnStartX pass over it
            ' without reserving space.
            Width = IIf(m_Visible, m_Width, 0)
        End Get
        Set(ByVal Value As Single)
            m_Width = Value
            OnPropertyChanged("Width")
        End Set
    End Property

    Public Property DataType() As lbeColumnDataType
        Get
            DataType = m_DataType
        End Get
        Set(ByVal Value As lbeColumnDataType)
            m_DataType = Value
            OnPropertyChanged("DataType")
        End Set
    End Property

    Public Property ColFormat() As String
        Get
            ColFormat = m_ColFormat
        End Get
        Set(ByVal Value As String)
            ' The equality check stops the setter from rerunning SetColFormat, which would
            ' otherwise recompute the width from the format text.
            If m_ColFormat = Value Then Exit Property
            m_ColFormat = Value
            Call SetColFormat(Value)
            OnPropertyChanged("ColFormat")
        End Set
    End Property

    Public Property ColBorder() As String
        Get
            ColBorder = m_ColBorder
        End Get
        Set(ByVal Value As String)
            ' SetColBorder assigns ColBorder again; this early exit ends that second call, so the
            ' recursion stops after one level.
            If m_ColBorder = Value Then Exit Property
            m_ColBorder = Value
            Call SetColBorder(Value)
            OnPropertyChanged("ColBorder")
        End Set
    End Property

    Public Property OffsetX() As Integer
        Get
            OffsetX = m_OffsetX
        End Get
        Set(ByVal Value As Integer)
            m_OffsetX = Value
            OnPropertyChanged("OffsetX")
        End Set
    End Property

    Public Property OffsetY() As Integer
        Get
            OffsetY = m_OffsetY
        End Get
        Set(ByVal Value As Integer)
            m_OffsetY = Value
            OnPropertyChanged("OffsetY")
        End Set
    End Property

    Public Property VIndent() As Integer
        Get
            VIndent = m_VIndent
        End Get
        Set(ByVal Value As Integer)
            m_VIndent = Value
            OnPropertyChanged("VIndent")
        End Set
    End Property

    Public Property HIndent() As Integer
        Get
            HIndent = m_HIndent
        End Get
        Set(ByVal Value As Integer)
            m_HIndent = Value
            OnPropertyChanged("HIndent")
        End Set
    End Property

    Public Property Visible() As Boolean
        Get
            Visible = m_Visible
        End Get
        Set(ByVal Value As Boolean)
            m_Visible = Value
            ' The collection is told only when a column becomes visible; hiding one does not
            ' trigger the check.
            If Value Then m_Columns.F_CheckHiddenColumn()
            OnPropertyChanged("Visible")
        End Set
    End Property

    Public Sub ClearValue()
        Value = Nothing
    End Sub

    Public Property Value() As Object
        Get
            Value = m_Value
        End Get
        Set(ByVal Value As Object)
            m_Value = Value
            ' Numeric is tested before date, so a numeric string such as "12" is typed dtNumeric;
            ' anything failing both tests, including Nothing, becomes dtString.
            If IsNumeric(Value) Then
                m_DataType = lbeColumnDataType.dtNumeric
            ElseIf IsDate(Value) Then
                m_DataType = lbeColumnDataType.dtDate
            Else
                m_DataType = lbeColumnDataType.dtString
            End If
        End Set
    End Property

    Public Function FormatedValue() As String
        ' FormatText applies only to date and numeric values; strings, and any column with empty
        ' FormatText, fall back to the plain text.
        If Len(m_FormatText) > 0 Then
            Select Case m_DataType
                Case lbeColumnDataType.dtDate : FormatedValue = Format(m_Value, m_FormatText)
                Case lbeColumnDataType.dtNumeric : FormatedValue = Format(m_Value, m_FormatText)
                Case Else : FormatedValue = TextValue()
            End Select
        Else
            FormatedValue = TextValue()
        End If
    End Function

    Public Function FormatedTotalValue() As String
        If Len(m_FormatText) > 0 Then
            FormatedTotalValue = Format(TotalValue, m_FormatText)
        Else
            FormatedTotalValue = CStr(TotalValue)
        End If
    End Function

    Public Function TextValue() As String
        ' Nothing and DBNull both print as an empty string rather than raising.
        If m_Value Is Nothing OrElse IsDBNull(m_Value) Then
            TextValue = ""
        Else
            TextValue = m_Value
        End If
    End Function

    Public Property TotalValue() As Double
        Get
            TotalValue = m_TotalValue
        End Get
        Set(ByVal Value As Double)
            m_TotalValue = Value
        End Set
    End Property

    Public Property NumericValue() As Double
        Get
            ' Non-numeric values count as 0, so AddValueToTotal ignores text cells instead of
            ' failing on them.
            If IsNumeric(m_Value) Then
                NumericValue = CDbl(m_Value)
            Else
                NumericValue = 0
            End If
        End Get
        Set(ByVal Value As Double)
            ' Writes the field directly, so DataType is left as it was rather than re-inferred.
            m_Value = Value
        End Set
    End Property

    Public Sub AddValueToTotal()
        m_TotalValue = m_TotalValue + NumericValue
    End Sub

    Public Function Clone() As lbcColumn
        ' The clone belongs to the same collection and is given this column's current position as
        ' its index.
        Dim oNewColumn As New lbcColumn(m_Columns, Me.Index)

        oNewColumn.CopyFrom(Me)
        Clone = oNewColumn
    End Function

    Public ReadOnly Property Columns() As lbcColumns
        Get
            Columns = m_Columns
        End Get
    End Property

    Public Sub CopyFrom(ByVal oColumn As lbcColumn)
        With oColumn
            ' Fields are copied directly, bypassing the setters, so SetColFormat and SetColBorder
            ' do not run and the copied width survives unchanged.
            m_Name = .Name
            m_Text = .Text
            m_DataType = .DataType
            m_OffsetX = .OffsetX
            m_OffsetY = .OffsetY
            m_HIndent = .HIndent
            m_VIndent = .VIndent
            m_ColFormat = .ColFormat
            m_ColBorder = .ColBorder
            ' Reads the raw field rather than Width, so a hidden column still passes on its real
            ' width.
            m_Width = .m_Width
            m_Visible = .Visible
            m_TBFieldName = .TBFieldName
            m_Value = .Value
            m_TotalValue = .TotalValue
            m_FormatText = .FormatText

            Style.Copy(oColumn.m_Style, m_Style)
        End With
    End Sub

    Public Sub CopyFormat(ByVal oColumn As lbcColumn)
        With oColumn
            ' Goes through the setters; if ColFormat differs it is re-parsed after Width is set,
            ' and its width text then replaces the width just copied.
            Width = .m_Width
            OffsetX = .OffsetX
            OffsetY = .OffsetY
            HIndent = .HIndent
            VIndent = .VIndent
            ColFormat = .ColFormat
            ColBorder = .ColBorder

            Style.Copy(oColumn.m_Style, m_Style)
        End With
    End Sub

    Public Property WidthText() As String
        Get
            WidthText = Width
        End Get
        Set(ByVal Value As String)
            Dim NewWidth As Single
            Dim oDocumentPaper As lbcDocumentPaper

            oDocumentPaper = ReportManager.ReportData.Paper
            ' Space already taken by the other columns is the separators between visible columns
            ' plus a start offset inside the body; for example, separator 2, four visible columns
            ' and StartX 10 give 2*3+10 = 16.
            NewWidth = m_Columns.ColumnSepDistance * (m_Columns.VisibleCount - 1)
            If m_Columns.StartX > 0 AndAlso m_Columns.StartX <= oDocumentPaper.ActualBodyWidth Then NewWidth = NewWidth + m_Columns.StartX
            ' With no visible columns the separator term is negative (-2 for a separator of 2), so
            ' it is clamped to zero here.
            If NewWidth < 0 Then NewWidth = 0

            Width = oDocumentPaper.UserWidth(Value, NewWidth)
        End Set
    End Property

    Public ReadOnly Property StartX() As Integer
        Get
            StartX = lbcColumn.GetColumnStartX(m_Columns, Me.Index)
        End Get
    End Property

    Public Function LeftX() As Single
        Return GetColumnStartX(m_Columns, Index)
    End Function

    Public Function RightX() As Single
        RightX = StartX + Width
    End Function

    ''' <summary>
    ''' Recursive: each column starts where the previous one ends, so the cost grows with the column
    ''' index. Example: StartX 10, separator 2 and column 0 visible with width 50 and OffsetX 0 give
    ''' column 0 at 10 and column 1 at 10+50+2 = 62, plus its own OffsetX.
    ''' </summary>
    Public Shared Function GetColumnStartX(ByVal oColumns As lbcColumns, ByVal nCol As Integer) As Single
        Dim oColumn As lbcColumn
        With oColumns
            oColumn = .Item(nCol)
            If nCol = 0 Then
                If oColumn.Visible Then
                    GetColumnStartX = .StartX + .Item(nCol).OffsetX
                Else
                    ' A hidden first column ignores its offset and sits at the collection start.
                    GetColumnStartX = .StartX
                End If
                Exit Function
            End If

            If nCol > 0 Then
                Dim nIndent As Integer = 0
                Dim NewStartX As Single = GetColumnStartX(oColumns, nCol - 1) + .Item(nCol - 1).Width
                If oColumn.Visible Then
                    ' No separator is added while nothing wider than zero precedes this column, so
                    ' leading hidden columns do not push the first visible one right.
                    nIndent = IIf(NewStartX > .StartX, .ColumnSepDistance, 0)
                    GetColumnStartX = NewStartX + nIndent + .Item(nCol).OffsetX
                Else
                    ' Hidden columns add neither a separator nor an offset, and their width reads
                    ' as zero, so they take no space at all.
                    GetColumnStartX = NewStartX
                End If
                Return GetColumnStartX
            End If
        End With
    End Function

    Public ReadOnly Property Style() As Style
        Get
            ' Lazy fallback; after construction m_Style is normally already set by GetStyle.
            If m_Style Is Nothing Then m_Style = ReportManager.CreateStyle
            Return m_Style
        End Get
    End Property

    Public Function GetStyle() As Style
        Dim oDefaultStyle As Style

        If m_Style Is Nothing Then
            ' Builds a fresh style and copies the report default into it, so later edits to this
            ' column's style do not reach the report style.
            m_Style = New Style(ReportManager, 0)

            oDefaultStyle = ReportManager.Style
            Style.Copy(oDefaultStyle, m_Style)
        End If
        GetStyle = m_Style
    End Function

    Public Function GetKey() As String
        ' Without a name the key is one past the current count as text, for example "4" when the
        ' collection holds three columns, or "1" when there is no collection.
        If Len(Name) < 1 Then
            If m_Columns Is Nothing Then
                GetKey = "1"
            Else
                GetKey = m_Columns.Count + 1
            End If
        Else
            GetKey = Name
        End If
    End Function

    Public Sub New(ByVal oColumns As lbcColumns, ByVal nColIndex As Integer)
        m_Index = nColIndex
        m_Columns = oColumns

        ' Creating the style here is what lets Read and Write call m_Style without checking for
        ' Nothing.
        GetStyle()
    End Sub

    Public ReadOnly Property ReportManager() As lbcReportManager
        Get
            ReportManager = m_Columns.ReportManager
        End Get
    End Property

    Public Sub SetColFormat(ByVal sColFormat As String)
        Dim sFormatText As String
        Dim sText As String = Trim(sColFormat)

        ' Stored even when the text is blank, in which case alignment and width are left
        ' untouched.
        m_ColFormat = sColFormat

        If Len(sText) < 1 Then
            Exit Sub
        End If

        sFormatText = ""
        ' The first character picks the alignment and the rest is treated as width text: ">25"
        ' right-aligns with width text "25", while "25" with no marker left-aligns and keeps the
        ' whole string.
        Select Case Left(sText, 1)
            Case "<" ' Left
                Style.Alignment.Horizontal = Alignment.HorizontalAlignment.Left
                sFormatText = Right(sText, Len(sText) - 1)
            Case "^" ' Center
                Style.Alignment.Horizontal = Alignment.HorizontalAlignment.Center
                sFormatText = Right(sText, Len(sText) - 1)
            Case ">" ' Right
                Style.Alignment.Horizontal = Alignment.HorizontalAlignment.Right
                sFormatText = Right(sText, Len(sText) - 1)
            Case Else
                Style.Alignment.Horizontal = Alignment.HorizontalAlignment.Left
                sFormatText = sText
        End Select

        ' Passes through the WidthText setter, which converts the text with the paper's UserWidth
        ' using the space other columns already take.
        WidthText = sFormatText
    End Sub

    Public Sub SetColBorder(ByVal sColBorder As String)
        ColBorder = sColBorder
        ' The border string is handed to the style only when it is non-empty; an empty string
        ' clears ColBorder but leaves existing style borders as they are.
        If Len(sColBorder) > 0 Then Style.SetBorders((sColBorder))
    End Sub

    Public Sub UpdateValFromDataTbl(ByVal oDataTbl As DataTable, ByVal lRow As Integer)
        If Len(m_TBFieldName) < 1 Then Exit Sub

        ' A missing field name leaves the previous value in place; otherwise the assignment goes
        ' through Value, so DataType is re-inferred from the cell.
        If oDataTbl.Columns.Contains(m_TBFieldName) Then
            Value = oDataTbl.Rows(lRow)(m_TBFieldName)
        End If
    End Sub

    Public Function ValueOfDataTbl(ByVal oDataTbl As DataTable, ByVal lRow As Integer) As Object
        ' Returns Nothing both when no field name is set and when the table lacks that column.
        If Len(m_TBFieldName) < 1 Then Exit Function

        If oDataTbl.Columns.Contains(m_TBFieldName) Then
            Return oDataTbl.Rows(lRow)(m_TBFieldName)
        Else
            Return Nothing
        End If
    End Function

    Public Function Print(Optional ByVal ePrintOption As lbePrintOption = lbePrintOption.poPrintValue) As TGridRow
        Dim sValue As String
        Dim oStringList As TStringList
        Dim oRange As lbcRange

        Select Case ePrintOption
            Case lbePrintOption.poPrintName : sValue = Name
            Case lbePrintOption.poPrintText : sValue = Text
            Case lbePrintOption.poPrintValue : sValue = FormatedValue()
            ' Same formatting as FormatedTotalValue, so the total is always treated as a number
            ' whatever DataType holds.
            Case lbePrintOption.poPrintTotalValue
                If Len(m_FormatText) > 0 Then
                    sValue = Format(TotalValue, m_FormatText)
                Else
                    sValue = CStr(TotalValue)
                End If

            Case Else : sValue = FormatedValue()
        End Select

        ' The chosen text is wrapped with a range holding only this column and handed to the
        ' report drawer, which returns the grid row it added.
        oStringList = New TStringList(sValue)

        ' Add column to range.
        oRange = New lbcRange(Columns)
        oRange.AddColumn(Me)

        ' Add GridRow into Report.
        Print = ReportManager.ReportDrawer.AddGridRow(oStringList, oRange)
    End Function

    Public Sub SetTBField(ByVal sFieldName As String, Optional ByVal sFieldCaption As String = "")
        TBFieldName = sFieldName

        ' With no caption the header text falls back to the field name.
        Text = IIf(Len(sFieldCaption) > 0, sFieldCaption, sFieldName)
    End Sub

    Public Sub GetValueFromTotal()
        ' Goes through the Value setter, so DataType becomes numeric.
        Value = m_TotalValue
    End Sub

    Public Sub Merge(ByVal nMergeColumnCount As Integer)
        Dim nColIndex As Integer = Index
        ' The merge itself is done by the collection, starting at this column's current position.
        Columns.MergeColumns(nColIndex, nMergeColumnCount)
    End Sub

    Public Sub GetValueFromDataTbl(ByVal oDT As DataTable, ByVal lRow As Integer)
        Dim sField As String

        ' Falls back to the column name when no table field is set, and writes m_Value directly,
        ' so DataType is not re-inferred, unlike UpdateValFromDataTbl.
        sField = IIf(Len(TBFieldName) > 0, TBFieldName, Name)
        If oDT.Columns.Contains(sField) Then m_Value = oDT.Rows(lRow)(sField)
    End Sub

    Public Sub SetValueFromRange(ByVal oRange As lbcRange)
        m_ValueFromRange = oRange
    End Sub

    Public ReadOnly Property ValueFromRange() As lbcRange
        Get
            ValueFromRange = m_ValueFromRange
        End Get
    End Property

#Region "Read Write Function"

    Public Sub Read(ByVal rd As BinaryReader) Implements IReadWrite.Read
        ' Field order and types must match Write exactly; DataType travels as a single byte and is
        ' cast back to the enum.
        m_Index = rd.ReadInt32
        m_Name = rd.ReadString
        m_Text = rd.ReadString
        m_TBFieldName = rd.ReadString
        m_Width = rd.ReadSingle
        m_DataType = rd.ReadByte
        m_ColFormat = rd.ReadString
        m_ColBorder = rd.ReadString
        m_OffsetX = rd.ReadSingle
        m_OffsetY = rd.ReadSingle
        m_HIndent = rd.ReadSingle
        m_VIndent = rd.ReadSingle
        m_Visible = rd.ReadBoolean
        m_FormatText = rd.ReadString
        ' The style is read into the existing object created by the constructor, after all the
        ' scalar fields.
        m_Style.Read(rd)
    End Sub

    Public Sub Write(ByVal wt As BinaryWriter) Implements IReadWrite.Write
        wt.Write(m_Index)
        wt.Write(m_Name)
        wt.Write(m_Text)
        wt.Write(m_TBFieldName)
        wt.Write(m_Width)
        ' Stored as a byte, so enum values must stay within 0 to 255.
        wt.Write(CByte(m_DataType))
        wt.Write(m_ColFormat)
        wt.Write(m_ColBorder)
        wt.Write(m_OffsetX)
        wt.Write(m_OffsetY)
        wt.Write(m_HIndent)
        wt.Write(m_VIndent)
        wt.Write(m_Visible)
        wt.Write(m_FormatText)
        m_Style.Write(wt)
    End Sub

#End Region
End Class

''' <summary>
''' Plain record of format settings with no link to a collection; lbcColumn.CopyFrom pushes it
''' through the column's setters.
''' </summary>
Public Class lbcColumnFormat

    '*********************
    '* Public properties.
    '*********************
    Public DataType As lbeColumnDataType = lbeColumnDataType.dtString
    Public ColFormat As String = ""
    Public ColBorder As String = ""
    Public FormatText As String = ""
    Public HIndent As Single = 0.0F
    Public VIndent As Single = 0.0F
    Public Visible As Boolean = True

    '********************
    '* Public procedures.
    '********************

    '* Constructor.
    Public Sub New()
        'Class initialization is omitted (VB sets defaults automatically).
    End Sub

    Public Sub New(ByVal eDataType As lbeColumnDataType, ByVal sColFormat As String, ByVal sColBorder As String)
        ' Leaves FormatText, indents and Visible at their field defaults.
        Me.SetValues(eDataType, sColFormat, sColBorder)
    End Sub

    Public Sub New(ByVal eDataType As lbeColumnDataType, ByVal sColFormat As String)
        ' Same as the three-argument form with an empty border.
        Me.SetValues(eDataType, sColFormat, "")
    End Sub

    Public Sub New(ByVal oColumnFormat As lbcColumnFormat)
        Me.CopyFrom(oColumnFormat)
    End Sub

    Public Sub SetValues(ByVal eDataType As lbeColumnDataType, ByVal sColFormat As String, ByVal sColBorder As String)
        DataType = eDataType
        ColFormat = sColFormat
        ColBorder = sColBorder
    End Sub

    Public Sub CopyFrom(ByVal oColumnFormat As lbcColumnFormat)
        With oColumnFormat
            DataType = .DataType
            ColFormat = .ColFormat
            ColBorder = .ColBorder
            HIndent = .HIndent
            VIndent = .VIndent
            Visible = .Visible
            FormatText = .FormatText
        End With
    End Sub

End Class

End Namespace
