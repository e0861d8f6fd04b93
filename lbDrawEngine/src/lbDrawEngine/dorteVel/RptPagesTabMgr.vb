' Draws and hit-tests a horizontal strip of page tabs for a NetPagesCtl, one tab per entry of an
' RptPageList, starting at LeftTabIndex. Paint stores the strip rectangle, fills the background,
' lays tabs left to right and records each tab's width by page ID, then redraws the selected tab
' on top. The mouse handlers walk the tabs from the same origin using those recorded widths, so a
' Paint must come before clicks for the hit zones to match. Selection, opening and closing go
' through the parent control, and a selection change refreshes it unless BeginUpdate is in effect.
Option Strict On
Option Explicit On 

Imports System
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Runtime
Imports System.Windows.Forms
Imports System.Reflection.Emit

Imports lbDrawEngine.dorteVel.Shapes

Namespace lbDrawEngine.dorteVel
    Partial Public Class RptPagesTabMgr
        Private m_NetPagesCtl As NetPagesCtl

        Private Const C_MinButtonWidth As Integer = 50
        Private Const C_Offset As Integer = 5
        Private Const C_TopSep As Integer = 4
        ''' <summary>
        ''' Not a constant: Paint lowers it to the strip height when the strip is shorter, and the
        ''' lowered value persists for later paints and hit tests.
        ''' </summary>
        Private C_CloseBtnWidth As Integer = 20


        ''' <summary>
        ''' Set by Paint; the background fill and both mouse handlers read it, so they depend on at
        ''' least one earlier Paint.
        ''' </summary>
        Private m_ClipRect As Rectangle
        Private m_LeftTabIndex As Integer = 0
        Public BackColor As Color = Color.LightGray
        ''' <summary>
        ''' A flag, not a counter: nested BeginUpdate calls do not stack, and one EndUpdate clears
        ''' it.
        ''' </summary>
        Private m_Updating As Byte = 0
        Private m_PageList As RptPageList

        Sub BeginUpdate()
            Me.m_Updating = 1
        End Sub

        Sub EndUpdate()
            Me.m_Updating = 0
        End Sub

        Function IsUpdating() As Boolean
            Return Me.m_Updating > 0
        End Function

        ''' <summary>
        ''' Only an index to the left of the first visible tab, and not negative, moves the view; an
        ''' index already at or right of LeftTabIndex and below Items.Count returns at once, and an
        ''' index at or past Count passes the first test but matches no branch.
        ''' </summary>
        Sub EnsureVisible(ByVal nTabIndex As Integer)
            If Not (nTabIndex < Me.m_LeftTabIndex OrElse nTabIndex >= Me.Items.Count) Then Exit Sub
            If nTabIndex < Me.m_LeftTabIndex Then
                If Not (nTabIndex < 0) Then
                    Me.m_LeftTabIndex = nTabIndex
                    Me.RefreshMe()
                End If
            End If
        End Sub

        ReadOnly Property Items() As RptPageList
            Get
                Return Me.m_PageList
            End Get
        End Property
        ReadOnly Property PageList() As RptPageList
            Get
                Return Me.m_PageList
            End Get
        End Property

        Public Sub New(ByVal oParentCtl As NetPagesCtl, ByVal oPageList As RptPageList)
            Me.m_NetPagesCtl = oParentCtl
            Me.m_PageList = oPageList
            Me.BackColor = Me.m_NetPagesCtl.BackColor
        End Sub

        Protected Function MeasureString(ByVal g As Graphics, ByVal sText As String) As SizeF
            Return g.MeasureString(sText, Me.m_NetPagesCtl.Font)
        End Function

        ReadOnly Property ParentCtl() As UserControl
            Get
                Return Me.m_NetPagesCtl
            End Get
        End Property

        ''' <summary>
        ''' Page ID to the width used at the last Paint, read back by GetButtonWidth for
        ''' hit-testing.
        ''' </summary>
        Private m_TabWidthList As New SortedDictionary(Of Integer, Integer)

        Sub RefreshMe()
            Me.m_NetPagesCtl.Refresh()
        End Sub

        Property LeftTabIndex() As Integer
            Get
                Return Me.m_LeftTabIndex
            End Get

            Set(ByVal Value As Integer)
                ' Clamps to the valid range before comparing, e.g. with UBound 4 a value of 9
                ' becomes 4 and -3 becomes 0; if UBound is below zero the second check still
                ' leaves 0.
                If Value > Me.Items.UBound Then Value = Me.Items.UBound
                If Value < 0 Then Value = 0
                If Me.m_LeftTabIndex <> Value Then
                    Me.m_LeftTabIndex = Value
                    Me.RefreshMe()
                End If

            End Set
        End Property

        ''' <summary>
        ''' Either tool may be Nothing; the outline is also skipped for a transparent pen, so a
        ''' fill-only polygon can be requested that way.
        ''' </summary>
        Sub PaintPolygon(ByVal g As Graphics, ByVal pen As Pen, ByVal brush As Brush, ByVal points() As Point)
            If Not (brush Is Nothing) Then
                g.FillPolygon(brush, points)
            End If
            If (Not (pen Is Nothing)) AndAlso pen.Color <> Color.Transparent Then
                g.DrawPolygon(pen, points)
            End If
        End Sub

        Protected Overridable Sub OnPaintBackgroud(ByVal g As Graphics)
            Dim br As New SolidBrush(Me.BackColor)
            Dim clipRect2 As Rectangle = Me.m_ClipRect
            ' One extra row so the fill also covers the bottom edge of the strip rectangle.
            clipRect2.Height += 1
            g.FillRectangle(br, clipRect2)
            br.Dispose()
            br = Nothing
        End Sub

        Sub DrawCloseIcon(ByVal g As Graphics, ByVal sCloseText As String, ByVal oPen As Pen, ByVal oFont As Font, ByVal rect As Rectangle, ByVal oFillBrush As Brush)
            Dim textPos As Point
            Dim sizeF As SizeF = g.MeasureString(sCloseText, oFont)

            ' Centres the text in rect with a one-pixel nudge, e.g. rect at (100,4) sized 20x20
            ' and text 8x12 gives (107,9); the ellipse sits 2 pixels inside each edge.
            textPos.X = CInt((rect.X + ((rect.Width - sizeF.Width) / 2) + 1))
            textPos.Y = CInt((rect.Y + ((rect.Height - sizeF.Height) / 2) + 1))

            Dim rEllipse As Rectangle = rect
            rEllipse.Inflate(-2, -2)

            If Not (oFillBrush Is Nothing) Then
                g.FillEllipse(oFillBrush, rEllipse)
                g.DrawEllipse(oPen, rEllipse)
                Dim br As New SolidBrush(oPen.Color)
                g.DrawString(sCloseText, oFont, br, textPos)
                br.Dispose()
                br = Nothing
            Else
                g.DrawString(sCloseText, oFont, Brushes.LightGray, textPos)
            End If
        End Sub

        Sub Paint(ByVal g As Graphics, ByRef tClipRect As Rectangle)
            Me.m_ClipRect = tClipRect
            Dim clipRect As Rectangle = tClipRect
            ' The bottom C_TopSep pixels are left out of the tabs; a 24-pixel strip gives tabs 18
            ' pixels high starting one pixel below the top.
            clipRect.Height = tClipRect.Height - C_TopSep

            Dim y As Integer = clipRect.Top + 1
            Dim tabHeight As Integer = clipRect.Height - 2
            Dim oFont As Font = Me.ParentCtl.Font
            Dim forecolor As Brush = Brushes.Black
            Dim backBrush As Brush = New SolidBrush(Me.ParentCtl.BackColor)
            Dim activeColor As Brush = Brushes.White
            Dim buttonWidth As Integer = 0

            Dim butonRect As Rectangle
            Dim activeRect As Rectangle = Rectangle.Empty
            Dim pen As Pen = Pens.Black

            Dim x As Integer = clipRect.Left + 1 + C_Offset

            If C_CloseBtnWidth > clipRect.Height Then C_CloseBtnWidth = clipRect.Height


            'backup the original clipping region
            Dim oClipRegion As Region = g.Clip
            Dim oActivePage As RptPage

            ' Any exception while drawing is swallowed, and the Finally block always restores the
            ' caller's clip and smoothing mode and disposes the background brush.
            Try
                Me.OnPaintBackgroud(g)

                'equivalent to g.Clip = rectangle, I put that here in order to make the code nicer
                g.SmoothingMode = SmoothingMode.HighQuality
                g.SetClip(Me.m_ClipRect, CombineMode.Replace)

                oActivePage = Me.SelectedItem
                For I As Integer = Me.LeftTabIndex To Me.Items.UBound
                    Dim oPageX As RptPage = Me.Items.Item(I)
                    Dim sizeF As SizeF = Me.MeasureString(g, oPageX.GetTabText())
                    buttonWidth = Me.CalcButtonWidth(oPageX, g)
                    butonRect = New Rectangle(x, y, buttonWidth, tabHeight)

                    ' Pages are matched by ID; activeRect keeps Rectangle.Empty if the selected
                    ' page is not reached by this loop.
                    If Not (oActivePage Is Nothing) AndAlso oPageX.ID = oActivePage.ID Then
                        activeRect = butonRect
                    End If
                    If Me.m_TabWidthList.ContainsKey(oPageX.ID) Then
                        Me.m_TabWidthList(oPageX.ID) = buttonWidth
                    Else
                        Me.m_TabWidthList.Add(oPageX.ID, buttonWidth)
                    End If

                    Me.DrawTabButton(oPageX, g, butonRect, sizeF, oFont, pen, backBrush, forecolor, False)
                    x += buttonWidth
                    ' Once the running x reaches the right edge, the parent's
                    ' SafeCloseFirstOpenedPage is called and no more tabs are laid out this pass.
                    If x >= clipRect.Right Then
                        Me.m_NetPagesCtl.SafeCloseFirstOpenedPage()
                        Exit For
                    End If
                Next

                'draw the active item
                Dim oPage1 As RptPage = oActivePage
                ' Drawn second, with the white brush and the active flag, so the selected tab
                ' paints over its neighbours.
                If Not (oPage1 Is Nothing) Then
                    butonRect = activeRect
                    Dim sizeF As SizeF = Me.MeasureString(g, oPage1.GetTabText())
                    Me.DrawTabButton(oPage1, g, butonRect, sizeF, oFont, pen, activeColor, forecolor, True)
                End If

            Catch ex As Exception

                'restore the original clipping region
            Finally
                g.SetClip(oClipRegion, CombineMode.Replace)
                g.SmoothingMode = SmoothingMode.Default
                backBrush.Dispose()
                backBrush = Nothing
            End Try
        End Sub

        Property SelectedItem() As RptPage
            Get
                Return Me.m_NetPagesCtl.ActiveRoot.ActivePage
            End Get

            Set(ByVal Value As RptPage)
                Dim oCurrent As RptPage = Me.m_NetPagesCtl.ActiveRoot.ActivePage
                ' Assigning the page already active is a no-op, so no reopen or refresh happens.
                If Not (oCurrent Is Nothing) AndAlso oCurrent Is Value Then Exit Property
                Me.m_NetPagesCtl.OpenPage(Value)
                If Not (Me.IsUpdating) Then
                    Me.RefreshMe()
                End If
            End Set
        End Property

        Private Function CalcButtonWidth(ByVal oItem As RptPage, ByVal g As Graphics) As Integer
            Dim nW As Integer
            ' Text width plus 8 pixels of padding plus the close zone, never below
            ' C_MinButtonWidth; e.g. 30.4 + 8 + 20 gives 58, while 10 + 8 + 20 = 38 is raised to
            ' 50.
            nW = CInt(MeasureString(g, oItem.GetTabText()).Width + 8 + Me.C_CloseBtnWidth)

            If (nW < C_MinButtonWidth) Then nW = C_MinButtonWidth
            Return nW
        End Function

        Private Function GetButtonWidth(ByVal oTabPage As RptPage) As Integer
            If (Me.m_TabWidthList.ContainsKey(oTabPage.ID)) Then
                Return Me.m_TabWidthList.Item(oTabPage.ID)
            End If
            ' A page never reached by Paint falls back to the minimum width, so its hit zone may
            ' not match what is drawn.
            Return C_MinButtonWidth
        End Function

        Sub OnMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim x As Integer = Me.m_ClipRect.Left + C_Offset + 1
            Dim buttonWidth As Integer = 0
            For Idx As Integer = Me.LeftTabIndex To Me.Items.UBound
                Dim oPage As RptPage = Me.Items.Item(Idx)
                buttonWidth = GetButtonWidth(oPage)
                ' With x = 6, width 58 and close width 20, the tab covers 6..63 and its close zone
                ' 44..63.
                If e.X >= x AndAlso e.X < x + buttonWidth Then
                    'e.X is on oItem
                    If (e.X >= x + buttonWidth - Me.C_CloseBtnWidth) Then
                        'at close button
                        If Me.SelectedItem Is oPage Then
                            Me.ClosePage(oPage)
                            Exit Sub
                        End If
                    End If
                    Me.SelectedItem = oPage
                    Exit For
                End If
                x += buttonWidth
            Next
        End Sub

        ''' <summary>
        ''' Same walk as OnMouseDown, but a double click only closes the selected tab through its
        ''' close zone and never changes the selection.
        ''' </summary>
        Sub OnMouseDblClick(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim x As Integer = Me.m_ClipRect.Left + C_Offset + 1
            Dim buttonWidth As Integer = 0

            For Idx As Integer = Me.LeftTabIndex To Me.Items.UBound
                Dim oPage As RptPage = Me.Items.Item(Idx)
                buttonWidth = GetButtonWidth(oPage)
                If e.X >= x AndAlso e.X < x + buttonWidth Then
                    'e.X is on oItem
                    If (e.X >= x + buttonWidth - Me.C_CloseBtnWidth) Then
                        'at close button
                        If Me.SelectedItem Is oPage Then
                            Me.ClosePage(oPage)
                            Exit Sub
                        End If
                    End If
                    Exit For
                End If
                x += buttonWidth
            Next
        End Sub

        Private Sub ClosePage(ByVal oPage As RptPage)
            Me.m_NetPagesCtl.ClosePage(oPage)
        End Sub

    End Class
End Namespace
