' Holds a report's shared state: styles, column sets, report data and paper, the global name
' dictionary and the drawers. Most members create their object on first access and then keep
' returning that same instance, passing the manager itself to each new object. The constructor
' builds the base style first. The header, detail, footer and shape styles are copies of it made
' when first requested, and CreateStyle hands out another copy chosen by the report area currently
' being built.
Option Compare Text
Option Strict On
Option Explicit On

Imports System.Drawing.Printing
Imports NetPreview.lbnReport.Graph

Namespace lbnReport

    Public Class lbcReportManager

        ''' <summary>
        ''' Created on demand by Columns and HeaderColumns; ClearColumns empties them only if they
        ''' already exist.
        ''' </summary>
        Friend m_Columns As lbcColumns
        Friend m_HeaderColumns As lbcColumns

        Protected m_ReportData As lbcReportData
        Protected m_GdiManager As New Graph.GdiManager

        Protected m_style As Style
        Protected m_StyleHeader As Style
        Protected m_StyleDetail As Style
        Protected m_StyleFooter As Style
        Protected m_StyleShape As Style

        Protected m_ReportDrawer As lbcReportDrawer
        Private m_PreviewCtl As lbPreviewCtl

        Public WordWrapChars As String = "="

        ''' <summary>
        ''' Clears the global name dictionary, creating an empty one first if none exists; styles,
        ''' columns and report data stay as they are.
        ''' </summary>
        Public Sub Reset()
            NameCollection.Clear()
        End Sub

        Public ReadOnly Property GdiManager() As Graph.GdiManager
            Get
                Return Me.m_GdiManager
            End Get
        End Property

        Private m_GlobalNameDict As NetPreview.lbnReport.Shapes.GlobalNameDict
        Private m_DrawerPreview As NetPreview.lbnReport.lbcDrawerPreview
        Private m_DrawerPrint As NetPreview.lbnReport.lbcDrawerPrint

        Public ReadOnly Property DrawerPreview() As NetPreview.lbnReport.lbcDrawerPreview
            Get
                If m_DrawerPreview Is Nothing Then
                    m_DrawerPreview = New NetPreview.lbnReport.lbcDrawerPreview(Me)
                End If
                Return m_DrawerPreview
            End Get
        End Property
        ''' <summary>
        ''' The print drawer is created once, with its paper set to DPI units at 100 by 100; later
        ''' paper changes persist because the same instance is always returned.
        ''' </summary>
        Public ReadOnly Property DrawerPrint() As NetPreview.lbnReport.lbcDrawerPrint
            Get
                If m_DrawerPrint Is Nothing Then
                    m_DrawerPrint = New NetPreview.lbnReport.lbcDrawerPrint(Me)
                    With m_DrawerPrint.Paper
                        .PageUnit = lbePageUnit.smDpi
                        .DpiX = 100
                        .DpiY = 100
                    End With
                End If
                Return m_DrawerPrint
            End Get
        End Property
        Public ReadOnly Property NameCollection() As NetPreview.lbnReport.Shapes.GlobalNameDict
            Get
                If m_GlobalNameDict Is Nothing Then
                    m_GlobalNameDict = New NetPreview.lbnReport.Shapes.GlobalNameDict
                End If
                Return m_GlobalNameDict
            End Get
        End Property

        Public ReadOnly Property PreviewCtl() As lbPreviewCtl
            Get
                Return m_PreviewCtl
            End Get
        End Property

        Public ReadOnly Property ReportDrawer() As lbcReportDrawer
            Get
                If m_ReportDrawer Is Nothing Then
                    m_ReportDrawer = New lbcReportDrawer(Me)
                End If
                Return m_ReportDrawer
            End Get
        End Property

        ''' <summary>
        ''' Unlike ReportDrawer, this returns the stored drawer without creating one, so it is
        ''' Nothing until ReportDrawer has been read or AttachReportDrawer called.
        ''' </summary>
        Public ReadOnly Property Drawer() As lbcReportDrawer
            Get
                Return m_ReportDrawer
            End Get
        End Property
        ''' <summary>
        ''' Reading Parameters creates the report data, with its default paper, if it does not exist
        ''' yet.
        ''' </summary>
        Public ReadOnly Property Parameters() As lbcParameters
            Get
                Return Me.ReportData.Parameters
            End Get
        End Property

        ''' <summary>
        ''' Replaces any drawer already held, including one created by ReportDrawer.
        ''' </summary>
        Friend Sub AttachReportDrawer(ByVal oReportDrawer As lbcReportDrawer)
            m_ReportDrawer = oReportDrawer
        End Sub

        ''' <summary>
        ''' Returns a new copy of the default style for the current area; for example, smDetail
        ''' copies StyleDetail, and any other area copies the base style. Callers can change the
        ''' result without touching the defaults.
        ''' </summary>
        Public Function CreateStyle() As Style
            Dim oStyle As New Style(Me, 0)

            Select Case ReportData.CurReportArea
                Case lbeReportArea.smHeader
                    Style.Copy(Me.StyleHeader, oStyle)
                Case lbeReportArea.smDetail
                    Style.Copy(Me.StyleDetail, oStyle)
                Case lbeReportArea.smFooter
                    Style.Copy(Me.StyleFooter, oStyle)
                Case Else
                    Style.Copy(Me.Style, oStyle)
            End Select
            Return oStyle
        End Function

        Public ReadOnly Property Style() As Style
            Get
                Return m_style
            End Get
        End Property
        ''' <summary>
        ''' The area styles copy the base style only on first access, so later changes to the base
        ''' style do not reach an area style that already exists.
        ''' </summary>
        Public ReadOnly Property StyleHeader() As Style
            Get
                If m_StyleHeader Is Nothing Then
                    m_StyleHeader = New Style(Me, 0)
                    Style.Copy(m_style, m_StyleHeader)
                End If
                Return m_StyleHeader
            End Get
        End Property
        Public ReadOnly Property StyleDetail() As Style
            Get
                If m_StyleDetail Is Nothing Then
                    m_StyleDetail = New Style(Me, 0)
                    Style.Copy(m_style, m_StyleDetail)
                End If
                Return m_StyleDetail
            End Get
        End Property
        Public ReadOnly Property StyleFooter() As Style
            Get
                If m_StyleFooter Is Nothing Then
                    m_StyleFooter = New Style(Me, 0)
                    Style.Copy(m_style, m_StyleFooter)
                End If
                Return m_StyleFooter
            End Get
        End Property
        ''' <summary>
        ''' The shape style starts from the base style but forces black text and black continuous
        ''' hairline borders on all four sides.
        ''' </summary>
        Public ReadOnly Property StyleShape() As Style
            Get
                If m_StyleShape Is Nothing Then
                    m_StyleShape = New Style(Me, 0)
                    Style.Copy(m_style, m_StyleShape)

                    With m_StyleShape
                        .ForeColor = Color.Black
                        .LeftBorder.SetValues(Color.Black, Border.LineStyle.Continuous, Border.LineWeight.Hairline)
                        .RightBorder.SetValues(Color.Black, Border.LineStyle.Continuous, Border.LineWeight.Hairline)
                        .TopBorder.SetValues(Color.Black, Border.LineStyle.Continuous, Border.LineWeight.Hairline)
                        .BottomBorder.SetValues(Color.Black, Border.LineStyle.Continuous, Border.LineWeight.Hairline)
                    End With
                End If
                Return m_StyleShape
            End Get
        End Property

        ''' <summary>
        ''' ID 0 and any ID above 4 give the base style. IDs 1 to 4 read the fields directly without
        ''' creating them, so they return Nothing if that style was never requested through its
        ''' property.
        ''' </summary>
        Friend Function GetDefaultStyle(ByVal styleID As Byte) As Style
            Select Case styleID
                Case 0
                    Return m_style
                Case 1
                    Return m_StyleHeader
                Case 2
                    Return m_StyleDetail
                Case 3
                    Return m_StyleFooter
                Case 4
                    Return m_StyleShape
                Case Else
                    Return m_style
            End Select
        End Function

        Public ReadOnly Property Columns() As lbcColumns
            Get
                If m_Columns Is Nothing Then m_Columns = New lbcColumns(Me)
                Return m_Columns
            End Get
        End Property
        Public Function CreateColumns(ByVal nColumnCount As Integer) As lbcColumns
            Dim oColumns As New lbcColumns(Me)
            oColumns.SetCols(nColumnCount)
            Return oColumns
        End Function
        ''' <summary>
        ''' If the list contains any pipe it is split on pipes, otherwise on commas. Names are
        ''' trimmed and empty entries skipped, so "A, B,,C" adds A, B and C, each passed as both of
        ''' its first two Add arguments. The format and border strings are then applied by
        ''' GenerateColumns.
        ''' </summary>
        Public Function CreateColumns(ByVal sColumnNameList As String, ByVal sColsFormat As String, ByVal sColsBorder As String) As lbcColumns
            Dim colNames() As String
            Dim index As Integer
            Dim oColumns As New lbcColumns(Me)
            Dim doSplitPipes As Boolean = InStr(sColumnNameList, "|") > 0

            '**** trattasi di nomi di colonne per il Graph:
            '**** edita la Lista dei nomi delle colonne che devono essere presenti
            If doSplitPipes Then
                colNames = sColumnNameList.Split("|"c)
            Else
                colNames = sColumnNameList.Split(","c)
            End If
            For index = 0 To colNames.GetUpperBound(0)
                colNames(index) = Trim(colNames(index))
                If Len(colNames(index)) > 0 Then
                    oColumns.Add(colNames(index), colNames(index), "", "")
                End If
            Next

            '**** predispone l'array Column con i dati della Query
            lbcColumns.GenerateColumns(oColumns, sColsFormat, sColsBorder)

            Return oColumns
        End Function
        Public Function CreateColumns(ByVal sColsFormat As String, ByVal sColsBorder As String) As lbcColumns
            Dim oColumns As New lbcColumns(Me)
            '**** predispone l'array Column con i dati della Query
            lbcColumns.GenerateColumns(oColumns, sColsFormat, sColsBorder)
            Return oColumns
        End Function
        Public ReadOnly Property HeaderColumns() As lbcColumns
            Get
                If m_HeaderColumns Is Nothing Then
                    m_HeaderColumns = New lbcColumns(Me)
                End If
                Return m_HeaderColumns
            End Get
        End Property

        ''' <summary>
        ''' First access creates the report data on A4 paper in millimetres with 10 mm margins on
        ''' every side; Paper and Parameters both read this property, so they create it too.
        ''' </summary>
        Public ReadOnly Property ReportData() As lbcReportData
            Get
                If m_ReportData Is Nothing Then
                    m_ReportData = New lbcReportData(Me)
                    With m_ReportData.Paper
                        .SetPaper(lbePaperType.A4, lbePageUnit.smMillimeter, New SizeF(0, 0), 1)

                        'imposta arbitrariamente un margine di 10 millimetri
                        .SetMargins(10, 10, 10, 10)
                    End With
                End If
                Return m_ReportData
            End Get
        End Property
        Public ReadOnly Property Paper() As lbcDocumentPaper
            Get
                Return ReportData.Paper
            End Get
        End Property

        ''' <summary>
        ''' The base style must exist before any area style is read, since each one copies it; it
        ''' gets a default font and left horizontal alignment.
        ''' </summary>
        Public Sub New(ByVal oPreviewCtl As lbPreviewCtl)
            m_PreviewCtl = oPreviewCtl
            m_style = New Style(Me, 0)
            m_style.CreateDefaultFont()
            m_style.Alignment.Horizontal = Alignment.HorizontalAlignment.Left
        End Sub
        ''' <summary>
        ''' A size of zero or less, or an empty name, leaves that part of the font unchanged; a size
        ''' above 32767 makes CShort throw an OverflowException.
        ''' </summary>
        Public Sub SetDefaultFont(ByVal nFontSize As Integer, Optional ByVal sFontName As String = "")
            If nFontSize > 0 Then
                m_style.Font.FontSize = CShort(nFontSize)
            End If
            If Len(sFontName) > 0 Then
                m_style.Font.FontName = sFontName
            End If
        End Sub

        ''' <summary>
        ''' Empties only the column sets that already exist and never creates them.
        ''' </summary>
        Public Sub ClearColumns()
            If m_Columns IsNot Nothing Then
                m_Columns.Clear()
            End If
            If m_HeaderColumns IsNot Nothing Then
                m_HeaderColumns.Clear()
            End If
        End Sub
    End Class

End Namespace
