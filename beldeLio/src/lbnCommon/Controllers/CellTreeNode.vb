' Draws a tree-node cell and toggles nodes on click or double-click. Each row is split into square
' slots of row height minus 2 pixels: the node level selects how many slots are indented, the
' expand/collapse box sits in the first slot after the indent and the node image in the next. Draw
' raises the grid's cell-formatting hook, writes the text into the grid's editor rectangle, then
' draws the box and, if enabled, the image. Images come from the grid's TreeNodeImage image list
' when one is registered, otherwise from shared default bitmaps chosen by whether the node has
' children and is expanded. Mouse down toggles a node when it lands in the box slot, and otherwise
' follows the grid's edit mode.
Option Explicit On

Imports beldeLio.lbnCommon.Editors
Imports System.Drawing

Namespace lbnCommon.Controllers

    Friend Class CellTreeNode
        Inherits CellControllerBase

        Private Const C_Sep As Integer = 1
        ''' <summary>
        ''' Side length in pixels of the expand/collapse box drawn inside its slot.
        ''' </summary>
        Private Const C_CollapseWH As Integer = 10
        ''' <summary>
        ''' Column whose clip rectangles pLineToParent reads for the previous sibling and parent
        ''' rows.
        ''' </summary>
        Private Const C_TreeNodeColumn As Integer = 0

        ''' <summary>
        ''' Shared bitmaps converted once from resource icons and used only when the grid has no
        ''' TreeNodeImage list: Package for collapsed parents, PackageExpanded for expanded parents,
        ''' NodeLeaf for leaves.
        ''' </summary>
        Public Shared ReadOnly DefaultPackageImage As Image = My.Resources.ResIcons.Package.ToBitmap()
        Public Shared ReadOnly DefaultExpandedImage As Image = My.Resources.ResIcons.PackageExpanded.ToBitmap()

        Public Shared ReadOnly DefaultNodeLeafImage As Image = My.Resources.ResIcons.NodeLeaf.ToBitmap()

        ''' <summary>
        ''' Thin black dashed border used to draw the connector lines.
        ''' </summary>
        Public Shared ReadOnly TreeLineBorder As New beldeLio.elriRel.Border(System.Drawing.Color.Black, elriRel.Border.LineStyle.Dash, elriRel.Border.LineWeight.thin)

        Public Sub New(ByVal p_Grid As NetGrid)
            MyBase.new(p_Grid)
        End Sub

        Public Overrides Sub Draw(ByVal e As beldeLio.elriRel.DrawArgs, ByVal oDrawingStyle As beldeLio.elriRel.Style)

            Dim oCell As ExportedCell
            Dim oFormattingArg As NetGridCellFormattingArgs
            Dim sText As String
            Dim rcIco As Rectangle
            Dim rcCollapse As Rectangle
            Dim iImage As Image
            Dim oRow As ExportedRow
            Dim rcEditor As Rectangle
            Dim bForceEditor As Boolean

            oCell = e.DrawingCell
            oFormattingArg = New NetGridCellFormattingArgs(oCell, oCell.Value)
            m_Grid.OnCellFormatting(Me, oFormattingArg)

            oRow = oCell.Row

            ' Text is drawn into the rectangle F_CellEditorRect returns for this clip rect,
            ' column, style and row, not into the whole cell.
            rcEditor = m_Grid.F_CellEditorRect(e.ClipRect, Column, oDrawingStyle, oRow)

            If oFormattingArg.FormattingApplied = True Then
                e.ExGraphics.DrawCellText(CStr(oFormattingArg.Value), oDrawingStyle, rcEditor, "")
            Else
                e.ExGraphics.DrawCellText(Nzz(oCell.FormatedText()), oDrawingStyle, rcEditor, "")
            End If

            ' The box is drawn after the text and the image after the box, so each paints over
            ' whatever lies under it.
            rcCollapse = pGetCollapseRect(e.ClipRect, oRow)
            pDrawCollapse(e, rcCollapse, oRow)


            If m_Grid.ShowTreeNodeImage = True Then
                iImage = GetNodeImage(oRow)
                If iImage IsNot Nothing Then
                    rcIco = pGetImageRect(e.ClipRect, oRow)
                    e.ExGraphics.DrawImage(iImage, rcIco, True)
                End If
            End If
        End Sub   'Draw

        ''' <summary>
        ''' With an image list present, the node's NodeImageKey_Idx is the lookup key and a Nothing
        ''' key gives no image; without one, a leaf gets DefaultNodeLeafImage and a parent gets the
        ''' expanded or package bitmap.
        ''' </summary>
        Private Function GetNodeImage(ByVal oRow As beldeLio.lbnCommon.ExportedRow) As Image
            Dim oImaegList As ImageList
            Dim keyVal As Object
            Dim iImage As Image

            If m_Grid.ImageListManager.TryGetItem(enumImageListId.TreeNodeImage, oImaegList) = True Then
                keyVal = oRow.RowTreeNode.NodeImageKey_Idx
                If keyVal Is Nothing Then Return Nothing
                Rem Keyval transfered from Data uses An Integer as Image index...

                Return CType(oImaegList.Images.Item(keyVal), Image)
            Else
                iImage = DefaultNodeLeafImage
                If oRow.RowTreeNode.HasChild = True Then
                    ' IIf evaluates both branches, which costs nothing here because both are
                    ' shared fields.
                    iImage = CType(IIf(oRow.RowTreeNode.NodeIsExpaned = True, DefaultExpandedImage, DefaultPackageImage), Image)
                End If
                Return iImage
            End If


        End Function

        ''' <summary>
        ''' Only nodes with children get a box; leaf rows leave the box slot empty.
        ''' </summary>
        Private Sub pDrawCollapse(ByVal e As beldeLio.elriRel.DrawArgs, ByVal rcCollapse As System.Drawing.Rectangle, ByVal oRow As ExportedRow)

            Dim Len As Integer
            Dim oPen As System.Drawing.Pen
            Dim pt, ptH As Point
            Dim rc As System.Drawing.Rectangle

            Rem draw collapse
            If oRow.RowTreeNode.HasChild = True Then

                ' Example with row height 20 at level 1 and the clip rect at x 0: rcCollapse is
                ' (19,1,18,18), so the 10x10 box is (23,4), centred and nudged up 1, with its
                ' centre at (28,9).
                Len = C_CollapseWH

                oPen = Pens.Black

                Rem when collapse
                rc = New System.Drawing.Rectangle(CInt(rcCollapse.Left + (rcCollapse.Width - Len) / 2), CInt(rcCollapse.Top + (rcCollapse.Height - Len) / 2 - 1), Len, Len)

                beldeLio.elriRel.ExtendedGraphics.DrawRectangle(e.Graphics, Color.Black, rc)

                Len = Len - 4

                pt = New Point(CInt(rc.X + rc.Width / 2), CInt(rc.Y + rc.Height / 2))
                ' Continuing the example, the minus stroke runs from x 25 to 31 at y 9, 2 pixels
                ' inside each side of the box.
                e.Graphics.DrawLine(oPen, rc.X + 2, pt.Y, rc.Right - 2, pt.Y)

                ' The vertical stroke that turns the minus into a plus is drawn only while the
                ' node is collapsed.
                If oRow.RowTreeNode.NodeIsExpaned = False Then
                    e.Graphics.DrawLine(oPen, pt.X, rc.Y + 2, pt.X, rc.Bottom - 2)
                End If

                ' Dashed connector from inside the box's right edge to the end of the box slot, x
                ' 31 to 37 in the example, pointing toward the image slot.
                e.ExGraphics.DrawBorder(TreeLineBorder, rc.Right - 2, pt.Y, rcCollapse.Right, pt.Y)

            Else

            End If
        End Sub


        ''' <summary>
        ''' Draws a dashed vertical line up from this row to the previous sibling, or to the parent
        ''' when there is no previous sibling; it returns early when ShowTreeLines is off or the
        ''' node has no parent.
        ''' </summary>
        Private Sub pLineToParent(ByVal e As beldeLio.elriRel.DrawArgs, ByVal rcNodeImg As System.Drawing.Rectangle)

            Dim pt, ptH As Point
            Dim yLowness, cColumn As Integer
            Dim oCell As ExportedCell
            Dim oNodePar, oNodePrev, oNodeNext As IRowTreeNode
            Dim rc As Rectangle
            Dim Len As Integer

            If m_Grid.ShowTreeLines = False Then Return

            oCell = e.DrawingCell

            oNodeNext = oCell.Row.RowTreeNode

            If oNodeNext.Parent Is Nothing Then Return

            cColumn = C_TreeNodeColumn

            oNodePar = oNodeNext.Parent
            oNodePrev = oNodeNext.PrevSiblingNode

            If oNodePrev IsNot Nothing Then

                rc = m_Grid.F_CellClipRect(oNodePrev.RowIndex, cColumn)

                If oNodePrev.HasChild = True Then
                    ' For a row with a box, the line starts at the bottom of the 10-pixel box;
                    ' with height 20 that is Bottom minus 5, while for a leaf sibling it starts at
                    ' the row's vertical middle.
                    yLowness = CInt(rc.Bottom - (rc.Height - C_CollapseWH) / 2)
                Else
                    yLowness = CInt(rc.Bottom - rc.Height / 2)
                End If
            Else
                rc = m_Grid.F_CellClipRect(oNodePar.RowIndex, cColumn)
                yLowness = CInt(rc.Bottom - (rc.Height - C_CollapseWH) / 2)

            End If

            ' The line's x lies half an image width left of rcNodeImg, plus 1, and its lower end
            ' is the image's vertical middle.
            pt = New Point(CInt(rcNodeImg.Left - rcNodeImg.Width / 2 + 1), CInt(rcNodeImg.Top + rcNodeImg.Height / 2))

            ptH = pt

            If oNodeNext.HasChild = True Then
                ' A node with children stops the line at the top of its own box instead of the
                ' image middle, so the line does not cross the box.
                ptH.Y = CInt(m_CellClipRect.Y + (m_CellClipRect.Height - C_CollapseWH) / 2)
            End If

            e.ExGraphics.DrawBorder(TreeLineBorder, pt.X, yLowness, pt.X, ptH.Y)


        End Sub


        ''' <summary>
        ''' Slot size is row height minus 2 and the slot starts Len times NodeLevel plus 1 from the
        ''' left: height 20 at level 0 gives (Left+1, Top+1, 18, 18) and at level 2 gives Left+37.
        ''' </summary>
        Private Function pGetCollapseRect(ByVal CellClipRect As Rectangle, ByVal oRow As ExportedRow) As Rectangle

            Dim Len, X As Integer
            Dim rc As Rectangle

            Len = oRow.Height - 2
            X = CellClipRect.Left + Len * oRow.RowTreeNode.NodeLevel + 1   ' ( 1 for border left )

            rc = New Rectangle(X, CellClipRect.Y + 1, Len, Len)

            pGetCollapseRect = rc

        End Function

        Private Function pGetImageRect(ByVal CellClipRect As Rectangle, ByVal oRow As ExportedRow) As Rectangle

            Dim Len, X As Integer
            Dim rc As Rectangle

            Len = oRow.Height - 2
            ' One slot further right than pGetCollapseRect: height 20 at level 1 gives x = 18 + 18
            ' + 1 = 37 from the left edge.
            X = CellClipRect.Left + Len * oRow.RowTreeNode.NodeLevel + Len + 1   ' ( 1 for border left )

            rc = New Rectangle(X, CellClipRect.Y + 1, Len, Len)

            pGetImageRect = rc

        End Function

        Public Shadows Sub CalcCellRects(ByVal oCell As ExportedCell)
            MyBase.CalcCellRects(oCell)
        End Sub

        Public Overrides Sub CellMouseDown(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)

            Dim rc As Rectangle
            Dim bCollapsed As Boolean
            Dim oRow As ExportedRow

            If TryChangeCellAndContinue(oCell) = True Then

                ' Hit testing uses the whole square slot from pGetCollapseRect, not just the
                ' 10-pixel box, so any click in the slot toggles a node that has children.
                rc = pGetCollapseRect(m_CellClipRect, oCell.Row)

                If rc.Contains(e.Location) = True Then

                    oRow = oCell.Row
                    If oRow.HasTreeNode() = True Then

                        If oRow.RowTreeNode.HasChild = True Then
                            ' bCollapsed holds NodeIsExpaned, so True means the node is currently
                            ' expanded and gets collapsed, while False expands it.
                            bCollapsed = oRow.RowTreeNode.NodeIsExpaned
                            If bCollapsed = True Then
                                oRow.RowTreeNode.Collapse(True)
                            Else
                                oRow.RowTreeNode.Expand()
                            End If
                        End If
                    End If
                Else
                    ' Clicks outside the box slot get the same edit-mode handling as a plain cell.
                    Select Case m_Grid.EditMode

                        Case Enums.NetGridEditMode.AutoEdit, Enums.NetGridEditMode.AutoEditAndSelectingText
                            If m_EditorRect.Contains(e.Location) = True Then PlaceEditor(oCell, m_CellClipRect, e.Location, lbeCallerFlag.Edit_Click)

                        Case Else
                            m_Grid.EditorManager.HideEditor(oCell)

                    End Select

                End If
            End If

        End Sub

        Public Overrides Sub CellMouseEnter(ByVal oCell As ExportedCell, ByVal e As System.EventArgs)

        End Sub

        Public Overrides Sub CellMouseHover(ByVal oCell As ExportedCell, ByVal e As System.EventArgs)

        End Sub

        Public Shadows Sub CellMouseMove(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)
            MyBase.CellMouseMove(oCell, e)
        End Sub

        Public Overrides Sub CellMouseUp(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)

            Dim oPopupMenus As ContextMenuStrip

            If e.Button = System.Windows.Forms.MouseButtons.Right Then

                oPopupMenus = m_Grid.ContextMenuStrip

                If oPopupMenus Is Nothing Then
                    oPopupMenus = m_Grid.MenuManager.GetAreaPopupMenusStrip(m_Grid.AreaManager.GridBodyArea)
                End If

                If oPopupMenus IsNot Nothing AndAlso oPopupMenus.Items.Count > 0 Then
                    oPopupMenus.Show(m_Grid, e.Location)
                End If

            End If

        End Sub

        Public Overrides Sub CellMouseDoubleClick(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)

            Dim bCollapsing As Boolean
            Dim oRow As ExportedRow

            ' Base double-click handling runs first; the toggle then happens wherever in the cell
            ' the double-click landed, without calling TryChangeCellAndContinue.
            Call MyBase.CellMouseDoubleClick(oCell, e)

            oRow = oCell.Row

            If oRow.HasTreeNode() = True Then

                If oRow.RowTreeNode.HasChild = True Then
                    bCollapsing = oRow.RowTreeNode.NodeIsExpaned
                    If bCollapsing = True Then
                        oRow.RowTreeNode.Collapse(True)
                    Else
                        oRow.RowTreeNode.Expand()
                    End If
                End If

            End If

        End Sub

    End Class

End Namespace
