' Draws a plain grid cell and handles its mouse events. Draw first raises the grid's
' cell-formatting hook so a handler can replace the text, otherwise drawing the cell's own
' formatted text, and then adds an error icon when the grid allows error popups and this cell has
' an error. Mouse down first calls TryChangeCellAndContinue and then, depending on the grid's edit
' mode, places or hides the editor using rectangles inherited from CellControllerBase. Right mouse
' up shows the grid's context menu, or the grid body area's popup menu when the grid has none.
Option Strict On
Option Explicit On

Imports beldeLio.lbnCommon.Editors
Imports System.Drawing

Namespace lbnCommon.Controllers

    Friend Class CellNormal
        Inherits CellControllerBase

        Public Sub New(ByVal p_Grid As NetGrid)
            MyBase.New(p_Grid)
        End Sub

        Public Overrides Sub Draw(ByVal e As beldeLio.elriRel.DrawArgs, ByVal oDrawingStyle As beldeLio.elriRel.Style)

            Dim oCell As ExportedCell
            Dim oFormattingArg As NetGridCellFormattingArgs
            Dim oError As CellError
            Dim Ico As Icon
            Dim rcIco As Rectangle

            oCell = e.DrawingCell

            oFormattingArg = New NetGridCellFormattingArgs(oCell, oCell.Value)
            ' The handler receives the cell and its raw value; if it sets FormattingApplied, its
            ' Value converted with CStr is drawn instead of the cell's formatted text.
            m_Grid.OnCellFormatting(Me, oFormattingArg)

            If oFormattingArg.FormattingApplied = True Then
                e.ExGraphics.DrawCellText(CStr(oFormattingArg.Value), oDrawingStyle, e.ClipRect, "")
            Else
                e.ExGraphics.DrawCellText(Nzz(oCell.FormatedText()), oDrawingStyle, e.ClipRect, "")
            End If

            ' Both conditions must hold: popups are allowed, and CellErrors holds an entry for
            ' exactly this row and column.
            If m_Grid.AllowToPopupErrors = True Then

                oError = m_Grid.CellErrors.Item(oCell.RowIndex, oCell.ColumnIndex)

                If oError IsNot Nothing Then
                    rcIco = GetErrorIconRect(Column, e.ClipRect, oDrawingStyle)
                    Ico = CellErrors.CellErrorIcon  ' It was created when control load
                    If Ico IsNot Nothing Then
                        ' Shrinks the icon rectangle by 2 pixels on every side, so a 16x16 area at
                        ' (0,0) becomes 12x12 at (2,2).
                        rcIco.Inflate(-2, -2)
                        e.ExGraphics.DrawIcon(Ico, rcIco, True)
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Shadows rather than Overrides, so calls made through a CellControllerBase reference run
        ''' the base version; this one only forwards to it.
        ''' </summary>
        Public Shadows Sub CalcCellRects(ByVal oCell As ExportedCell)
            MyBase.CalcCellRects(oCell)
        End Sub

        Public Overrides Sub CellMouseDown(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)

            ' Nothing happens on mouse down unless TryChangeCellAndContinue returns True.
            If TryChangeCellAndContinue(oCell) = True Then

                Select Case m_Grid.EditMode

                    Case Enums.NetGridEditMode.AutoEditAndSelectingText, Enums.NetGridEditMode.AutoEdit
                        ' In either auto-edit mode the editor opens only when the click falls
                        ' inside m_EditorRect; clicks elsewhere in the cell leave the editor as it
                        ' is.
                        If m_EditorRect.Contains(e.Location) = True Then PlaceEditor(oCell, m_CellClipRect, e.Location, lbeCallerFlag.Edit_Click)

                    Case Else
                        ' In every other edit mode a click hides this cell's editor instead of
                        ' opening it.
                        m_Grid.EditorManager.HideEditor(oCell)

                End Select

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

                ' The grid's own ContextMenuStrip takes precedence; the body area's popup menu is
                ' fetched only when that is Nothing.
                If oPopupMenus Is Nothing Then
                    oPopupMenus = m_Grid.MenuManager.GetAreaPopupMenusStrip(m_Grid.AreaManager.GridBodyArea)
                End If

                ' A menu with no items is not shown.
                If oPopupMenus IsNot Nothing AndAlso oPopupMenus.Items.Count > 0 Then
                    oPopupMenus.Show(m_Grid, e.Location)
                End If

            End If

        End Sub

    End Class
End Namespace
