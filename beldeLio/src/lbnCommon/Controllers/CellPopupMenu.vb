' Draws a cell as a push button with caption text on the left and a menu icon in a 17-pixel strip
' at the right, and opens a popup menu when that button is clicked. The pressed look depends on
' shared state in the grid's SelectionManager: CellMouseDown records the click with F_ClickButton
' and then calls RefreshMe, and Draw paints the button pushed only when the recorded click matches
' its own row and column. Left mouse up inside the cell shows the left header area's popup menu at
' the cell's bottom-right corner. For ButtonAndText columns a click may also place the text
' editor.
Option Strict On
Option Explicit On

Imports beldeLio.lbnCommon.Editors
Imports System.Drawing

Namespace lbnCommon.Controllers

    Friend Class CellPopupMenu

        Inherits CellControllerBase

        ''' <summary>
        ''' Created lazily in Draw from the first drawing style it sees and reused on every later
        ''' draw; ForeColor and centred alignment are reassigned on each Draw.
        ''' </summary>
        Private m_ButtonStyle As beldeLio.elriRel.Style
        Private m_DefaultIcon As Icon

        Public Sub New(ByVal p_Grid As NetGrid)
            MyBase.New(p_Grid)
            ' Loaded from resources once per controller instance; when it is Nothing, Draw skips
            ' the icon.
            m_DefaultIcon = My.Resources.ResIcons.CellPopupMenu
        End Sub

        Public Overrides Sub Draw(ByVal e As beldeLio.elriRel.DrawArgs, ByVal oDrawingStyle As beldeLio.elriRel.Style)

            Dim rc, rcMenu As Rectangle
            Dim DefaultIconWidth As Integer
            Dim oCell As ExportedCell
            Dim Pushed As Boolean
            Dim State As ButtonState
            Dim sButtonText As String

            ' Width in pixels of the icon strip at the right edge of the button.
            Const C_ButtonWidth As Integer = 17

            Try

                rc = e.ClipRect
                ' Leaves a 1-pixel margin: a clip rect of (0,0,100,20) becomes (1,1,98,18), which
                ' puts rcMenu at (82,1,17,18) because its Right is 99.
                rc.Inflate(-1, -1)

                DefaultIconWidth = C_ButtonWidth
                rcMenu = New Rectangle(rc.Right - DefaultIconWidth, rc.Top, DefaultIconWidth, rc.Height)

                oCell = e.DrawingCell

                With Me
                If m_ButtonStyle Is Nothing Then
                    m_ButtonStyle = New beldeLio.elriRel.Style(oDrawingStyle)
                End If
                With m_ButtonStyle
                    .ForeColor = oDrawingStyle.ForeColor
                    .Alignment.Horizontal = Enums.HorizontalAlignment.Center
                    .Alignment.Vertical = Enums.VerticalAlignment.Center
                End With

                State = ButtonState.Normal
                Pushed = False
                ' The button looks pushed only if a click was recorded and its row and column both
                ' match the cell being drawn; clicks on other button cells leave this one normal.
                With m_Grid.SelectionManager
                    If .ClickedButton = True Then
                        If .ClickRowIndex = e.RowIndex AndAlso .ClickColumnIndex = e.ColumnIndex Then
                            ' ButtonState.Normal is zero, so the Or simply yields Pushed.
                            State = State Or ButtonState.Pushed
                            Pushed = True
                        End If
                    End If
                End With

                System.Windows.Forms.ControlPaint.DrawButton(e.Graphics, rc, State)

                ' The caption area leaves out the icon strip, so with the example above the text
                ' is centred within 81 pixels and never under the icon.
                rc.Width = rc.Width - DefaultIconWidth
                sButtonText = Column.ButtonText

                e.ExGraphics.DrawCellText(sButtonText, m_ButtonStyle, rc, "")


                If m_DefaultIcon IsNot Nothing Then
                    If Pushed = True Then
                        ' Moves the icon down 2 pixels while the button is pushed, so it shifts
                        ' along with the pressed button face.
                        rcMenu.Y = rcMenu.Y + 2
                    End If
                    e.ExGraphics.DrawIcon(m_DefaultIcon, rcMenu, True)
                End If

            End With

            Catch ex As Exception
                ' Any exception while drawing is caught here and not rethrown, so drawing stops
                ' wherever it failed.
                Dim Err_Code As Integer = 1001
            End Try

        End Sub

        Public Shadows Sub CalcCellRects(ByVal oCell As ExportedCell)
            MyBase.CalcCellRects(oCell)
        End Sub

        Public Overrides Sub CellMouseDown(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)

            If TryChangeCellAndContinue(oCell) = True Then
                ' The click is recorded before RefreshMe, so the repaint draws the button in its
                ' pushed state.
                If m_CellClipRect.Contains(e.Location) = True Then
                    m_Grid.SelectionManager.F_ClickButton(oCell.RowIndex, oCell.ColumnIndex)
                    Me.RefreshMe()
                End If

                ' Only ButtonAndText columns take text input; for other column types a click just
                ' presses the button.
                If Column.ColumnType = Enums.NetGridColumnType.ButtonAndText Then
                    If m_EditorRect.Contains(e.Location) = True Then PlaceEditor(oCell, m_CellClipRect, e.Location, lbeCallerFlag.Edit_Click)
                End If
            End If
            Return

        End Sub

        Public Overrides Sub CellMouseEnter(ByVal oCell As ExportedCell, ByVal e As System.EventArgs)

        End Sub

        Public Overrides Sub CellMouseHover(ByVal oCell As ExportedCell, ByVal e As System.EventArgs)

        End Sub

        Public Shadows Sub CellMouseMove(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)
            MyBase.CellMouseMove(oCell, e)
        End Sub


        Public Overrides Sub CellMouseUp(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)
            Dim opt As Point
            Dim oCtx As ContextMenuStrip

            Rem Mouse try to press to menu
            If e.Button = MouseButtons.Left AndAlso m_CellClipRect.Contains(e.Location) = True Then
                ' The menu is anchored at the bottom-right corner of the cell's clip rectangle,
                ' passed to Show as a point on the grid.
                opt = New Point(m_CellClipRect.Right, m_CellClipRect.Bottom)

                ' Uses the left header area's popup menu rather than the grid's ContextMenuStrip,
                ' and nothing is shown when that area has no menu.
                oCtx = m_Grid.MenuManager.GetAreaPopupMenusStrip(m_Grid.AreaManager.LeftHeaderArea)

                If oCtx IsNot Nothing Then
                    oCtx.Show(m_Grid, opt)
                End If

            End If
        End Sub

        Public Overrides Sub CellKeyPress(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        End Sub

        Public Overrides Sub CellMouseDoubleClick(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)

        End Sub
    End Class

End Namespace
