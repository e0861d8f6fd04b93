Imports lbDrawEngine.elriRel
Imports lbDrawEngine.dorteVel.Shapes.ReportMenus

Namespace lbDrawEngine.dorteVel.Shapes
    ''' <summary>
    ''' A container shape that holds one lazily created field list, shown under a title header.
    ''' </summary>
    Public Class RptGrid
        Inherits RptContainerBase

        Private m_ListA As RptListForShape
        Private m_RowHeight As Integer = 0
        Private m_HeaderRect As Rectangle

        Public Shared ReadOnly TableIcon As Icon = My.Resources.ResIcons.TableIcon
        Public Shared ReadOnly FieldIcon As Icon = My.Resources.ResIcons.FieldIcon
        Public Shared ReadOnly PrivaryFieldIcon As Icon = My.Resources.ResIcons.PrimaryFieldIcon
        Public Overrides Function GetIconKey() As String
            Return "GridIcon"
        End Function

        ''' <summary>
        ''' Created on first access with no borders except a hairline bottom separator. It is added
        ''' to ShapeList so it is painted and persisted as a child. Unlike the lists in RptClass it
        ''' is given no Name.
        ''' </summary>
        Public ReadOnly Property Rows() As RptListForShape
            Get
                If m_ListA Is Nothing Then
                    m_ListA = New RptListForShape(Me.Root, True)
                    m_ListA.Style.SetBorders(Color.Black, Border.LineStyle.None, Border.LineWeight.None)
                    m_ListA.Style.BottomBorder.SetValues(Color.Black, Border.LineStyle.Continuous, Border.LineWeight.Hairline)
                    Me.ShapeList.Add(m_ListA)
                End If
                Return m_ListA
            End Get

        End Property

        Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
            MyBase.new(oRoot, bAllocID)
            oRoot.BeginUpdate()
            m_Type1 = NetRptShapeTypeA.Container
            Name = "Table"

            CanAddChild = False

            CanMove = True
            CanSelect = True
            CanDelete = True

            ' Uses the same interior colours as RptClass, so the header fill in OnPaintTitle is
            ' LightYellow.
            Style.Interior.SetValues(Color.LightYellow, Interior.PatternStyle.Solid, Color.LightYellow)
            oRoot.EndUpdate(False)
        End Sub
        Protected Overrides Sub OnBeforePaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
            CalcPartsSZ(e, Style)
        End Sub

        Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
            Dim oStyle As Style
            Dim rcHead As Rectangle
            Dim fZoom As Single
            Dim rc As Rectangle

            oStyle = Style

            rc = e.DrawingRect
            rc.Width = rc.Width - 1
            rc.Height = rc.Height - 1
            fZoom = Root.Zoom
            ' The stored header height is scaled by the zoom, and the font zoom is set here before
            ' the title text is drawn.
            rcHead = New Rectangle(rc.X, rc.Y, rc.Width, m_HeaderRect.Height * fZoom)

            oStyle.Font.Zoom = fZoom
            ' The header loses one pixel here and another one in OnPaintTitle before it is filled.
            rcHead.Height = rcHead.Height - 1
            OnPaintTitle(e, rcHead, oStyle, fZoom)

            ShapeList.Paint(sender, e)
        End Sub
        Protected Overridable Sub OnPaintTitle(ByVal e As ReportDrawArgs, ByVal rcHead As Rectangle, ByVal oStyle As Style, ByVal fZoom As Single)
            Dim oDraw As IExtendedDrawing
            oDraw = e.ExtendedDrawing

            rcHead.Height = rcHead.Height - 1
            oDraw.FillRectangle(e, rcHead, Style)

            oDraw.DrawLine(e, New Point(rcHead.X, rcHead.Bottom), New Point(rcHead.Right, rcHead.Bottom), oStyle.BottomBorder)
            rcHead.Height = m_RowHeight * fZoom

            ' Draw Table Name
            oDraw.DrawCellText(e, Me.Name, rcHead, oStyle, "")

            ' Draw Table comment
            If Len(Me.Text) > 0 Then
                ' The comment row is placed just above the bottom of the name row, one zoomed
                ' pixel up.
                rcHead.Y = rcHead.Bottom - 1 * fZoom
                oDraw.DrawCellText(e, Me.Text, rcHead, oStyle, "")
            End If

            oDraw = Nothing
        End Sub
        Private Function CalcRowHeight(ByVal e As ReportDrawArgs) As Integer
            Return Rows.CalcRowHeight(e)
        End Function

        ''' <summary>
        ''' Because the list has no Name, it is bound again by type: the first RptListForShape among
        ''' the restored children is used.
        ''' </summary>
        Public Overrides Sub Read(ByVal rd As System.IO.BinaryReader)
            MyBase.Read(rd)

            Dim oList As RptShapeBase
            Dim i As Integer

            For i = 0 To ShapeList.UBound
                oList = ShapeList(i)
                If TypeOf (oList) Is RptListForShape Then
                    m_ListA = oList
                    Exit For
                End If
            Next
        End Sub

        Public Overrides Sub Write(ByVal wt As System.IO.BinaryWriter)
            MyBase.Write(wt)
        End Sub

        Public Overrides Sub ManagePopupMenus(ByVal tMouseLocation As Point)
            If Me.HasRoot() Then
                If Me.Root.MenuManager.CurrentShape Is Me Then
                    Exit Sub
                End If

                MyBase.ManagePopupMenus(tMouseLocation)
                With Me.Root.MenuManager
                    .EditMenus.Visible = True
                    .SaveMenus.Visible = False
                End With

                With Me.Root.MenuManager.VariableMenus
                    .Clear()
                    Dim oRes As New MyResManager(Root.Language)
                    .Add("TableProperties", oRes.GetText("Table Properties"), "table")
                    .Add("NewField", oRes.GetText("New Field"), "")
                    .Visible = True
                End With
            End If
        End Sub
        Public Overrides Sub OnClickContextMenuItem(ByVal sender As Object, ByVal e As MenuArgs)
            Dim frm As frmTableProperties
            MyBase.OnClickContextMenuItem(sender, e)

            Select Case e.MenuItem.Name
                Case "TableProperties"
                    frm = New frmTableProperties(e.Shape)
                    frm.ShowDialog()
                    frm.Dispose()

                Case "NewField"
                    Me.NewFiled()
                    e.Cancel = True
            End Select
        End Sub
        ''' <summary>
        ''' Adds an item straight to the list, without the update bracket or the edit mode that
        ''' NewFiled uses.
        ''' </summary>
        Public Sub AddRow(ByVal sItemName As String)

            Dim oItem As RptListItemBase
            oItem = Me.Rows.CreateListItem(sItemName)
            Me.Rows.ListItems.Add(oItem)
        End Sub
        ''' <summary>
        ''' The default name is "Default" followed by the current count plus one, so an empty list
        ''' gives "Default1". The item is created and opened for editing inside an update bracket.
        ''' </summary>
        Public Sub NewFiled()
            Dim oItem As RptTableItem

            oItem = New RptTableItem
            oItem.Name = "Default" & CStr(Me.Rows.ListItems.Count + 1)
            Root.BeginUpdate()
            Me.Rows.CreateNewItemAndEdit(oItem)
            Root.EndUpdate(True)
        End Sub
        Public Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
            ' Every key goes to the field list, and reading Rows creates the list if it is not
            ' there yet.
            Return Rows.ProcessCmdKey(msg, keyData)
        End Function
    End Class
End Namespace
