' Models one region of a report page and places table rows into it. lbcAreaBase fixes the area's
' horizontal extent to the paper body: Left is 0 and Width is the body width. Subclasses supply
' Top, Bottom and Height. DrawGridRow turns a list of strings into a TGridRow of TGridCells at the
' report data's CurrentY, lets the drawer position each cell against a column, and adds the row to
' the current page's shape list. AddGridRow and AddTable wrap that step and then advance the
' drawer past the new row. lbcBody derives its vertical extent from the header, the footer and the
' paper body height.
Imports System.Drawing.Printing
Imports NetPreview.lbnReport.Shapes

Namespace lbnReport
Public MustInherit Class lbcAreaBase

    Protected m_Height As Single = 0F
    Protected m_ReportData As lbcReportData

    ''' <summary>
    ''' All other members read through the shared report data, so it must be set here before any
    ''' property of the area is used.
    ''' </summary>
    Public Sub New(ByVal oReportData As lbcReportData)
        m_ReportData = oReportData
    End Sub
    ''' <summary>
    ''' Moves the shared writing cursor to the area's top-left corner, so the next row drawn starts
    ''' at the first line of this area.
    ''' </summary>
    Public Sub Reset()
        ReportData.CurrentY = Top
        ReportData.CurrentX = 0
    End Sub
    '-------------------------------------------
    Public ReadOnly Property ReportManager() As lbcReportManager
        Get
            Return m_ReportData.ReportManager
        End Get
    End Property
    Public ReadOnly Property Drawer() As lbcReportDrawer
        Get
            Return m_ReportData.ReportManager.Drawer
        End Get
    End Property
    '----------------------------------------------------- DataFunctions
    Public ReadOnly Property ReportData() As lbcReportData
        Get
            Return m_ReportData
        End Get
    End Property
    '-------------------------------------------  Things for Virtual Functions
    Public MustOverride Property Top() As Single
    Public MustOverride Property Bottom() As Single

    Public ReadOnly Property Left() As Single
        Get
            Return 0
        End Get
    End Property
    Public ReadOnly Property Width() As Single
        Get
            Return m_ReportData.Paper.BodyWidth
        End Get
    End Property
    Public ReadOnly Property Right() As Single
        Get
            ' Left is fixed at 0, so Right always equals the paper body width.
            Return Left + m_ReportData.Paper.BodyWidth
        End Get
    End Property
    Public MustOverride Property Height() As Single 'use Printer_Paper.CmToPixY to convert Panel to Pixel
    ''' <summary>
    ''' Combines the fixed horizontal extent with the subclass's Top and Height, so the rectangle
    ''' changes whenever the header or footer heights change.
    ''' </summary>
    Public Function ClipRect() As RectangleF
        ClipRect = New RectangleF(Left, Top, Width, Height)
    End Function
    '-----------------------------------------------
    Public Function GetRowHeight() As Single
        GetRowHeight = Drawer.GetRowHeight
    End Function
    '---------------------Ceil1 Head Foot Body----------------------
    Public ReadOnly Property Paper() As lbcDocumentPaper
        Get
            Paper = Drawer.Paper
        End Get
    End Property
    ''' <summary>
    ''' Builds one row at the current Y without moving the cursor; callers such as AddGridRow
    ''' advance it afterwards.
    ''' </summary>
    Public Function DrawGridRow(ByVal oStringList As TStringList, ByVal oColumnsRange As lbcRange) As TGridRow
        Dim iTextMaxCol As Integer
        Dim iColumns As Integer
        Dim Y As Single
        Dim fRowHeight As Single

        With m_ReportData
            Dim Drawer As lbcReportDrawer
            Dim oGridCell As TGridCell
            Dim oGridRow As TGridRow
            Dim tPaper As lbcDocumentPaper

            iTextMaxCol = oStringList.UBound 'Count - 1
            iColumns = oColumnsRange.Count()
            ' Extra strings beyond the column count are dropped. For example, five strings (UBound
            ' 4) and three columns give iTextMaxCol 2, so only cells 0 to 2 are built.
            If iTextMaxCol > iColumns - 1 Then iTextMaxCol = iColumns - 1

            Y = .CurrentY
            '1 Get Row Height Need
            fRowHeight = GetRowHeight()
            tPaper = Paper
            Drawer = Me.Drawer
            oGridRow = New TGridRow(ReportManager)

            Dim iCol As Integer
            For iCol = 0 To iTextMaxCol
                oGridCell = New TGridCell(oGridRow)
                oGridRow.Items.Add(oGridCell)
                oGridCell.Text = oStringList.Item(iCol)
                ' CurrentY is in area terms and is converted by the paper into the page's drawing
                ' coordinates; every cell in the row gets the same top and height.
                oGridCell.Outline.Top = tPaper.ToSysY(Y)
                oGridCell.Outline.Height = fRowHeight
                ' The drawer sets the cell's horizontal placement from the matching column; the
                ' cell's Top and Height must already be set when it is called.
                Drawer.BindGridCell(oGridCell, oColumnsRange.Item(iCol))
            Next

            ' The row is added to the page only after all of its cells are bound, so the page sees
            ' the finished row.
            Drawer.CurPage.ShapeList.Add(oGridRow)
            Return oGridRow
        End With
    End Function
    ''' <summary>
    ''' Same as the range overload, except the string index counts only visible columns, and the
    ''' row's own outline is also filled in from its cells.
    ''' </summary>
    Public Function DrawGridRow(ByVal oStringList As TStringList, ByVal oFormatColumns As lbcColumns) As TGridRow
        Dim iTextMaxCol As Integer
        Dim iColumns As Integer
        Dim Y As Single
        Dim fRowHeight As Single

        With m_ReportData
            Dim Drawer As lbcReportDrawer
            Dim oGridCell As TGridCell
            Dim oGridRow As TGridRow
            Dim tPaper As lbcDocumentPaper

            iTextMaxCol = oStringList.UBound 'Count - 1
            iColumns = oFormatColumns.VisibleCount()
            If iTextMaxCol > iColumns - 1 Then iTextMaxCol = iColumns - 1

            Y = .CurrentY
            '1 Get Row Height Need
            fRowHeight = GetRowHeight()
            Dim newCol As Integer = 0
            tPaper = Paper
            Drawer = Me.Drawer
            oGridRow = New TGridRow(ReportManager)

            Dim iCol As Integer
            For iCol = 0 To iTextMaxCol
                ' Maps the i-th visible column to its real index. For example, if column 1 is
                ' hidden, visible index 1 maps to column 2.
                newCol = oFormatColumns.GetVisibleColIndex(iCol)
                oGridCell = New TGridCell(oGridRow)
                oGridRow.Items.Add(oGridCell)
                oGridCell.Text = oStringList.Item(iCol)
                oGridCell.Outline.Top = tPaper.ToSysY(Y)
                oGridCell.Outline.Height = fRowHeight

                Drawer.BindGridCell(oGridCell, oFormatColumns.Item(newCol), oFormatColumns)
                ' The row outline takes its top, left and height from the first cell after that
                ' cell has been bound, because binding is what sets the cell's horizontal
                ' position.
                If iCol = 0 Then
                    oGridRow.Outline.Top = oGridCell.Top
                    oGridRow.Outline.Left = oGridCell.Left
                    oGridRow.Outline.Height = fRowHeight
                End If
                If iCol = iTextMaxCol Then
                    ' The row's width runs from the first cell's left edge to the last cell's
                    ' right edge. If iTextMaxCol is below 0, the loop never runs and the outline
                    ' is left unset.
                    oGridRow.Outline.Width = oGridCell.Outline.Right - oGridRow.Left
                End If
            Next

            Drawer.CurPage.ShapeList.Add(oGridRow)
            Return oGridRow
        End With
    End Function
    Public Function AddGridRow(ByVal oStringList As TStringList, ByVal oFormatColumns As lbcColumns) As TGridRow
        Dim oReportData As lbcReportData = ReportData
        Dim tDrawer As lbcReportDrawer = Me.Drawer
        Dim oGridRow As TGridRow = DrawGridRow(oStringList, oFormatColumns)
        ' Moves the drawer down by the height the row actually took, so the next row starts
        ' directly below it.
        tDrawer.myMoveToNextRow(oGridRow.Height)
        oReportData.HasUserFunction = 0
        Return oGridRow
    End Function

    ''' <summary>
    ''' Builds a throwaway column set from the two format strings and then draws and advances
    ''' exactly like AddGridRow.
    ''' </summary>
    Public Function AddTable(ByVal oStringList As TStringList, ByVal sColsFormat As String, ByVal sColsBorder As String) As TGridRow
        Dim oFormatColumns As New lbcColumns(ReportManager)
        ' "ALNNNNL" '固定分类
        '"NNNrrrrr" '用于设置表格边线属性
        oFormatColumns.SetColsFormatBorder(sColsFormat, sColsBorder)
        Return AddGridRow(oStringList, oFormatColumns)
    End Function
    Public Function AddTable(ByVal sLine As String, ByVal sColsFormat As String, ByVal sColsBorder As String) As TGridRow
        ' The line is split into cells by TStringList before the list overload runs.
        Dim oStringList As New TStringList(sLine)
        Return AddTable(oStringList, sColsFormat, sColsBorder)
    End Function
End Class
''' <summary>
''' The body region sits between the header and the footer; its Top, Height and Bottom are all
''' computed, so they follow any change in the header, footer or paper.
''' </summary>
Public Class lbcBody
    Inherits lbcAreaBase
    Public Sub New(ByVal oReportData As lbcReportData)
        MyBase.New(oReportData)
    End Sub
    '--------------------------------------- Inherit from AreaBase
    Public Overrides Property Bottom() As Single
        Get
            With m_ReportData
                ' Example: if the header's bottom is 100 and Height is 850, Bottom is 950. The
                ' setter ignores the value it is given.
                Bottom = Top + Height
            End With
        End Get
        Set(ByVal Value As Single)
        End Set
    End Property
    '----------------------------------------
    Public Overrides Property Height() As Single
        Get
            With m_ReportData
                ' Example: a body height of 1000 with a 100-high header and a 50-high footer
                ' leaves 850 for the body.
                Height = .Paper.BodyHeight - .Header.Height - .Footer.Height
            End With
        End Get
        Set(ByVal Value As Single)
            ' Assigning a value only shows an error box; the stored size is unchanged.
            MsgBox("Cannot set Body.Height property!", MsgBoxStyle.Critical)
        End Set
    End Property
    Public Overrides Property Top() As Single
        Get
            ' The body starts exactly where the header ends, so it has no gap and no overlap with
            ' the header.
            Return m_ReportData.Header.Bottom
        End Get
        Set(ByVal Value As Single)
            MsgBox("Cannot set Body.Top property!", MsgBoxStyle.Critical)
        End Set
    End Property
End Class

End Namespace
