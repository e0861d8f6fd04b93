' Builds a report section that holds shapes in its own client coordinates and lays them out like a
' virtual grid. A cursor (CurrentX, CurrentY) marks where the next Add* call puts a shape. Each
' Add* method builds a rectangle at the cursor and passes it to the matching Draw* method, which
' creates the shape and appends it to ShapeList. The Add* method then moves the cursor down a row
' and, when auto sizing is on, grows the section height. Grid rows get one cell per visible
' column, and TGrid is the variant that exposes auto sizing.
Imports System.ComponentModel

Namespace lbnReport.Shapes

    ''' <summary>数据表、数据列表、子报表的容器，既报表记录区域 ( Section )</summary>
    Public Class TContainer
        Inherits NetPreview.lbnReport.Shapes.TShapeBase
        Implements ICoordConvert
        ''' <summary>
        ''' When True, advancing a row grows Height to fit the cursor; only TGrid offers a setter,
        ''' and Read restores the flag from the stream.
        ''' </summary>
        Protected m_AutoCalcSize As Boolean = False
        ''' <summary>
        ''' Row height used whenever a row is advanced with a height under 1.
        ''' </summary>
        Protected m_DefaultRowHeight As Single = 20
        ''' <summary>
        ''' Shapes owned by this section, positioned in client coordinates; created in the
        ''' constructor and serialized by Read and Write.
        ''' </summary>
        Protected m_ShapeList As TShapeList
        '------------------------------------------------------------
        Sub Clear()
            ' Empties both columns and owned shapes; Read calls this first so loading never adds
            ' to earlier content.
            Columns.Clear()
            m_ShapeList.Clear()
        End Sub
        Public Property DefaultRowHeight() As Single
            Get
                Return m_DefaultRowHeight
            End Get
            Set(ByVal value As Single)
                m_DefaultRowHeight = value
            End Set
        End Property
        Protected m_Columns As lbcColumns
        Public ReadOnly Property Columns() As lbcColumns
            Get
                ' Created on first access; columns are not part of the stream, so after Read this
                ' set is empty until the caller fills it.
                If m_Columns Is Nothing Then m_Columns = New lbcColumns(ReportManager)
                Return m_Columns
            End Get
        End Property
        ''------------------------------------------------------------
        Protected Overrides Sub OnPaint(ByVal dr As NetPreview.lbnReport.Graph.ShapeDrawArgs)
            ' Paints the content by drawing every owned shape; Draw wraps this call in the section
            ' clip.
            ShapeList.Draw(dr)
        End Sub
        Public Overrides Sub Draw(ByVal dr As NetPreview.lbnReport.Graph.ShapeDrawArgs)
            Dim oRgn As System.Drawing.Region = Nothing
            Try
                ' The clip is the section's root rectangle, widened by one minimum paper unit on
                ' each side, because Inflate adds the offset to both left and right. Shapes that
                ' reach just past either side edge therefore still show.
                Dim rc As System.Drawing.RectangleF = OnGetRootRect()
                Dim offset As Single = ReportManager.Paper.GetMinUnitLength()
                rc.Inflate(offset, 0)
                ' SetClip returns the prior clip, which the Finally block restores even when base
                ' drawing throws.
                oRgn = dr.ExtendedDrawing.SetClip(dr, rc)
                MyBase.Draw(dr)
            Catch ex As System.Exception
                Throw
            Finally
                dr.ExtendedDrawing.RestoreClip(dr, oRgn)
            End Try
        End Sub
        Sub New(ByVal oReportManager As lbcReportManager, ByRef rc As System.Drawing.RectangleF)
            MyBase.New(oReportManager, 253, 0)
            ' The caller's client rectangle sets this section's outline.
            Outline.F_SetClientRect(rc)
            m_ShapeList = New TShapeList(Me)
            ' Replaces the field's starting value of 20 with the report drawer's default row
            ' height.
            m_DefaultRowHeight = oReportManager.ReportDrawer.DefaultRowHeight
            Style.Interior.Color = Color.LightYellow
        End Sub
        ''' <summary>获取 绘图工具</summary>
        Public ReadOnly Property ShapeList() As TShapeList
            Get
                Return m_ShapeList
            End Get
        End Property
        '------------------------------------------------------------
        Public Overrides Sub Read(ByVal rd As System.IO.BinaryReader)
            ' Clearing first keeps a reused instance from mixing old shapes and columns with
            ' loaded ones. After the base data, the order must match Write exactly: auto size
            ' flag, default row height, then the shape list.
            Clear()
            MyBase.Read(rd)
            m_AutoCalcSize = rd.ReadBoolean()
            m_DefaultRowHeight = rd.ReadSingle()
            ShapeList.Read(rd)
        End Sub
        Public Overrides Sub Write(ByVal wt As System.IO.BinaryWriter)
            ' Writes base data, the auto size flag, the default row height and the shape list;
            ' columns and the cursor position are not written.
            MyBase.Write(wt)
            wt.Write(m_AutoCalcSize)
            wt.Write(m_DefaultRowHeight)
            ShapeList.Write(wt)
        End Sub
        '------------------------------------------------------------
        ' 基于Cell-Grid布局处理方式
        ' 把Container看着一张虚似表格，把当成一个表格，记录当前单元格的坐标，增加短线将自动移至下一行，并调整容器的边界高度.
        ' 可以在容器中添加各种图形，容器会自动调整在它里面的CurrentRowY
        Protected m_CurrentY As Single = 0
        ''' <summary>
        ''' Cursor in client coordinates for the next shape's top-left corner; Add* methods only
        ''' advance Y, so X stays wherever the caller last set it.
        ''' </summary>
        Protected m_CurrentX As Single = 0
        Public Property CurrentY() As Single
            Get
                Return m_CurrentY
            End Get
            Set(ByVal value As Single)
                m_CurrentY = value
            End Set
        End Property
        Public Property CurrentX() As Single
            Get
                Return m_CurrentX
            End Get
            Set(ByVal value As Single)
                m_CurrentX = value
            End Set
        End Property
        ''' <summary>
        ''' Combined cursor; every Add* method reads it as the location of the new shape's
        ''' rectangle.
        ''' </summary>
        Public Property CurrentLocation() As System.Drawing.PointF
            Get
                Return New System.Drawing.PointF(m_CurrentX, m_CurrentY)
            End Get
            Set(ByVal value As System.Drawing.PointF)
                m_CurrentX = value.X
                m_CurrentY = value.Y
            End Set
        End Property
        ''' <summary>
        ''' Moves the cursor down one row. A height below 1, including the default 0, counts as
        ''' missing, and DefaultRowHeight is used instead. Example: with DefaultRowHeight 20,
        ''' CurrentY 40 and height 0.5, CurrentY becomes 60. With auto size on and Height 50, Height
        ''' then becomes 60 plus one minimum paper unit.
        ''' </summary>
        Protected Overridable Sub myMoveToNextRow(Optional ByVal fCurrentRowHeight As Single = 0)
            Dim fHeight = fCurrentRowHeight
            Dim bResult = fCurrentRowHeight < 1
            If bResult Then fHeight = DefaultRowHeight
            CurrentY += fHeight
            ' Height only grows, never shrinks, and only when auto sizing is on.
            Dim n01 As Integer = If(m_AutoCalcSize AndAlso Height < CurrentY, 1, 0)
            bResult = n01 <> 0
            If bResult Then Height = CurrentY + ReportManager.Paper.GetMinUnitLength()
        End Sub
        ''' <summary>绘制列表行 oStringList.Count 应该小于等于 oGridStringColumn.Count 否则会出错</summary>
        ''' <param name="oStringList">列表行文本</param>
        Public Function DrawGridRow(ByVal oStringList As TStringList, ByVal oFormatColumns As lbcColumns) As TGridRow
            ' Builds a row at CurrentY without moving the cursor; nStringIndex starts as the last
            ' string index and decides how many cells are made.
            Dim nStringIndex = oStringList.UBound ' 可能少了几个字符串，不一定是 oGridStringColumn.Count
            Dim nReportColIndex As Integer ' 在 oGridStringColumn 中的 Column 索引
            Dim nVisibleColCount As Integer = oFormatColumns.VisibleCount()
            ' Clamps the count to the visible columns so each cell has one. Example: 5 strings
            ' (last index 4) and 3 visible columns give a last index of 2, so only the first 3
            ' strings become cells.
            Dim bResult = (nStringIndex > nVisibleColCount - 1)
            If bResult Then nStringIndex = nVisibleColCount - 1
            Dim fTopY As Single = CurrentY
            Dim fRowHeight As Single = DefaultRowHeight
            nReportColIndex = 0
            ' The row comes from the report manager constructor, so it is not a part, and its
            ' position is its own Left and Top.
            Dim oGridRow As TGridRow = New TGridRow(ReportManager)
            Dim oGridCell As TGridCell
            For n = 0 To nStringIndex
                ' Maps the nth visible column to its index among all columns, skipping hidden
                ' ones.
                nReportColIndex = oFormatColumns.GetVisibleColIndex(n)
                ' Cells take the row as parent, which lets them read the row's word wrap
                ' characters when painting.
                oGridCell = New TGridCell(oGridRow)
                oGridRow.Items.Add(oGridCell)
                oGridCell.Text = oStringList(n)
                oGridCell.Outline.Top = fTopY
                oGridCell.Outline.Height = fRowHeight
                '--------------------------------------------------------------------------------
                BindGridCell(oGridCell, oFormatColumns.Item(nReportColIndex), oFormatColumns)
                ' The row's top, left and height come from the first cell, read after binding has
                ' placed it.
                bResult = (n = 0)
                If bResult Then
                    oGridRow.Outline.Top = oGridCell.Top : oGridRow.Outline.Left = oGridCell.Left : oGridRow.Outline.Height = fRowHeight
                End If
                bResult = (n = nStringIndex)
                ' Width runs from the row's left edge to the last cell's right edge. Example:
                ' first cell left 10, last cell left 110 and width 50 give a width of 150.
                If bResult Then oGridRow.Outline.Width = oGridCell.Outline.Right - oGridRow.Left
            Next
            ' The row joins the owned shapes; only AddGridRow moves the cursor afterwards.
            ShapeList.Add(oGridRow)
            Return oGridRow
        End Function
        ''' <summary>添加行，跟去多个字符串，生成要给列表行 oStringList.Count 可能少于等于列数，不能大于，否则会出错</summary>
        Public Function AddGridRow(ByVal oStringList As TStringList, ByVal oFormatColumns As lbcColumns) As TGridRow
            Dim oGridRow = DrawGridRow(oStringList, oFormatColumns)
            ' Advances by the row's height, which DrawGridRow set to DefaultRowHeight when the
            ' first cell was made.
            myMoveToNextRow(oGridRow.Height)
            Return oGridRow
        End Function
        ''' <summary>添加行，跟去多个字符串，生成要给列表行 oStringList.UBound 可能少于等于列数，不能大于，否则会出错</summary>
        Public Function AddGridRow(ByVal oStringList As TStringList) As TGridRow
            ' Formats the row with this section's own Columns.
            Dim oGridRow = DrawGridRow(oStringList, Columns)
            myMoveToNextRow(oGridRow.Height)
            Return oGridRow
        End Function
        Friend Sub BindGridCell(ByVal oGridCell As TGridCell, ByVal oColumn As lbcColumn, ByVal oColumns As lbcColumns)
            If oColumn Is Nothing Then Exit Sub
            ' X is where the column starts within the column set, so a column's cells line up
            ' across rows.
            Dim x = lbcColumn.GetColumnStartX(oColumns, oColumn.Index)
            Dim w = oColumn.Width
            oGridCell.Left = x : oGridCell.Width = oColumn.Width
            oGridCell.Indent1 = oColumn.HIndent : oGridCell.Indent2 = oColumn.VIndent
            NetPreview.lbnReport.Style.Copy(oColumn.Style, oGridCell.m_Style)
        End Sub
        '-----------------------------------------------------------------------------------
        Friend Function CoordX() As Single
            ' The client origin is the section's outline top-left corner.
            Return m_Outline.Left
        End Function
        Friend Function CoordY() As Single
            Return m_Outline.Top
        End Function
        Friend Function PointToRoot(ByVal ClientPoint As System.Drawing.PointF) As System.Drawing.PointF
            ' Converts a client point by adding the section origin. Example: a section at (100,
            ' 50) turns point (10, 5) into (110, 55).
            Return New System.Drawing.PointF(XToRoot(ClientPoint.X), YToRoot(ClientPoint.Y))
        End Function
        ''' <summary>
        ''' Interface members are private wrappers around the Friend versions, so both routes share
        ''' one conversion.
        ''' </summary>
        Private Function PointToRoot1(ByVal ClientPoint As System.Drawing.PointF) As System.Drawing.PointF Implements ICoordConvert.PointToRoot
            Return PointToRoot(ClientPoint)
        End Function
        Friend Function RectToRoot(ByVal tClientRect As System.Drawing.RectangleF) As System.Drawing.RectangleF
            ' Only the location is shifted; width and height stay the same.
            Dim ptTemp As System.Drawing.PointF = PointToRoot(tClientRect.Location)
            Dim szTemp As System.Drawing.SizeF = New System.Drawing.SizeF(tClientRect.Width, tClientRect.Height)
            Return New System.Drawing.RectangleF(ptTemp, szTemp)
        End Function
        Private Function RectToRoot1(ByVal tClientRect As System.Drawing.RectangleF) As System.Drawing.RectangleF Implements ICoordConvert.RectToRoot
            Return RectToRoot(tClientRect)
        End Function
        Friend Function XToRoot(ByVal ClientX As Single) As Single
            Return CoordX() + ClientX
        End Function
        Private Function XToRoot1(ByVal ClientX As Single) As Single Implements ICoordConvert.XToRoot
            Return XToRoot(ClientX)
        End Function
        Friend Function YToRoot(ByVal ClientY As Single) As Single
            Return CoordY() + ClientY
        End Function
        Private Function YToRoot1(ByVal ClientY As Single) As Single Implements ICoordConvert.YToRoot
            Return YToRoot(ClientY)
        End Function


        ''' <summary>
        ''' Draw* methods take an explicit client rectangle, add the shape to ShapeList and leave
        ''' the cursor alone; Add* methods build the rectangle at the cursor and then advance.
        ''' </summary>
        Public Function DrawLine(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single, ByVal tColor As System.Drawing.Color) As TLine
            Dim oLine = New TLine(Me)
            ' The endpoints are kept as the corners of the line's client rectangle.
            Dim rc = System.Drawing.RectangleF.FromLTRB(X1, Y1, X2, Y2)
            oLine.Outline.F_SetClientRect(rc)
            ' The line's color and weight are carried by the left border of its style.
            oLine.Style.LeftBorder.SetValues(tColor, Border.LineStyle.Continuous, Border.LineWeight.Thin)
            ShapeList.Add(oLine)
            Return oLine
        End Function
        Public Function DrawRectangle(ByVal rc As System.Drawing.RectangleF, ByVal sText As String) As TRectangle
            Dim oRectangle = New TRectangle(ReportManager)
            oRectangle.Outline.F_SetClientRect(rc)
            ShapeList.Add(oRectangle)
            oRectangle.Text = sText
            Return oRectangle
        End Function
        Public Function DrawRoundRectangle(ByVal rc As System.Drawing.RectangleF, ByVal Radius As Single, ByVal sText As String) As TRoundRectangle
            Dim oRectangle = New TRoundRectangle(ReportManager)
            oRectangle.Outline.F_SetClientRect(rc)
            ShapeList.Add(oRectangle)
            oRectangle.Text = sText : oRectangle.Radius = Radius
            Return oRectangle
        End Function
        Public Function DrawEllipse(ByVal rc As System.Drawing.RectangleF, ByVal sText As String) As TEllipse
            Dim oEllipse = New TEllipse(ReportManager)
            oEllipse.Outline.F_SetClientRect(rc)
            ShapeList.Add(oEllipse)
            oEllipse.Text = sText
            Return oEllipse
        End Function
        Public Function DrawTextPath(ByVal sText As String, ByVal rc As System.Drawing.RectangleF) As TTextPath
            Dim oTextPath = New TTextPath(ReportManager)
            oTextPath.Outline.F_SetClientRect(rc)
            ShapeList.Add(oTextPath)
            oTextPath.Text = sText
            Return oTextPath
        End Function
        Public Function DrawImage(ByVal oImage As System.Drawing.Image, ByVal rc As System.Drawing.RectangleF, ByVal sTitle As String) As TImage
            Dim oImageShape = New TImage(ReportManager)
            oImageShape.Outline.F_SetClientRect(rc)
            ShapeList.Add(oImageShape)
            oImageShape.Title = sTitle : oImageShape.Image = oImage
            Return oImageShape
        End Function

        Public Sub NewLine()
            ' Moves down one default row and grows Height under the same auto size rule as
            ' myMoveToNextRow, taking no shape height into account.
            m_CurrentY += DefaultRowHeight
            If m_AutoCalcSize AndAlso Height < CurrentY Then
                Height = CurrentY + ReportManager.Paper.GetMinUnitLength()
            End If
        End Sub
        Public Function AddRectangle(ByVal tSize As SizeF, ByVal sText As String) As TRectangle
            ' Puts the shape at the cursor with the given size, then advances by its height; a
            ' height under 1 advances by DefaultRowHeight instead.
            Dim rc As New System.Drawing.RectangleF(CurrentLocation, tSize)
            Dim oRectangle = DrawRectangle(rc, sText)
            myMoveToNextRow(tSize.Height)
            Return oRectangle
        End Function
        Public Function AddRoundRectangle(ByVal tSize As SizeF, ByVal Radius As Single, ByVal sText As String) As TRoundRectangle
            Dim rc As New System.Drawing.RectangleF(CurrentLocation, tSize)
            Dim oRectangle = DrawRoundRectangle(rc, Radius, sText)
            myMoveToNextRow(tSize.Height)
            Return oRectangle
        End Function
        Public Function AddEllipse(ByVal tSize As SizeF, ByVal sText As String) As TEllipse
            Dim rc As New System.Drawing.RectangleF(CurrentLocation, tSize)
            Dim oEllipse = DrawEllipse(rc, sText)
            myMoveToNextRow(tSize.Height)
            Return oEllipse
        End Function
        Public Function DrawFormField(ByVal sName As String, ByVal sText As String, ByVal rc As System.Drawing.RectangleF) As TFormField
            Dim oFormField = New TFormField(ReportManager, sName)
            oFormField.Outline.F_SetClientRect(rc)
            ' Names are unique per report manager. A duplicate raises error 1006 before the field
            ' joins ShapeList, although the shape object is already built. A new name is
            ' registered with its starting text.
            If ReportManager.NameCollection.ContainsKey(sName) Then
                Err.Raise(1006, "AddFormField", sName & " already exist.")
            Else
                ReportManager.NameCollection.Add(sName, sText)
            End If
            ShapeList.Add(oFormField)
            oFormField.Text = sText
            Return oFormField
        End Function
        Public Function AddFormField(ByVal sName As String, ByVal sText As String, ByVal tSize As SizeF) As TFormField
            ' Like the other Add* methods, it puts the field at the cursor, then moves the cursor
            ' down by the field's height.
            Dim rc As New System.Drawing.RectangleF(CurrentLocation, tSize)
            Dim oFormField = DrawFormField(sName, sText, rc)
            myMoveToNextRow(tSize.Height)
            Return oFormField
        End Function
        Public Function AddTextPath(ByVal sText As String, ByVal tSize As SizeF) As TTextPath
            Dim rc As New System.Drawing.RectangleF(CurrentLocation, tSize)
            Dim oTextPath = DrawTextPath(sText, rc)
            myMoveToNextRow(tSize.Height)
            Return oTextPath
        End Function
        Public Function AddImage(ByVal oImage As System.Drawing.Image, ByVal tSize As SizeF, ByVal sTitle As String) As TImage
            Dim rc As New System.Drawing.RectangleF(CurrentLocation, tSize)
            Dim oImageShape = DrawImage(oImage, rc, sTitle)
            myMoveToNextRow(tSize.Height)
            Return oImageShape
        End Function

    End Class
    '**************************************************************************
    ''' <summary>格线</summary>
    Public Class TGrid
        Inherits TContainer
        ''' <summary>
        ''' Grid section: a white background in place of the container's light yellow, and an event
        ''' type marking it as a container of grid kind.
        ''' </summary>
        Sub New(ByVal oReportManager As lbcReportManager, ByVal rc As System.Drawing.RectangleF)
            MyBase.New(oReportManager, rc)
            Style.Interior.Color = Color.White
            m_EventType.type1 = TReportItemType.rtTContainer
            m_EventType.type2 = TContainerType.ctGrid
        End Sub
        ''' <summary>是否自动计算高度</summary>
        Public Property AutoCalcSize() As Boolean
            Get
                ' Exposes the auto size flag that myMoveToNextRow and NewLine check.
                Return m_AutoCalcSize
            End Get
            Set(ByVal value As Boolean)
                m_AutoCalcSize = value
            End Set
        End Property
    End Class

End Namespace
