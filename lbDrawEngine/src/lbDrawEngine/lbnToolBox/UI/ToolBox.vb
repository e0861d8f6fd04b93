Imports System.Windows.Forms

Namespace lbDrawEngine.lbnToolBox.UI

    ''' <summary>
    ''' Anything the toolbox lays out: it knows its rectangle on the control.
    ''' </summary>
    <Serializable()> Public Class ToolObject
        Protected _rectangle As Rectangle
        Public ReadOnly Property Rectangle As Rectangle
            Get
                Return _rectangle
            End Get
        End Property
        Friend Sub F_SetRectangle(ByVal rc As Rectangle)
            _rectangle = rc
        End Sub
    End Class

    Public Class PreDragDropEventArgs
        Inherits EventArgs
        Public Cancel As Boolean = False
        Public Effects As DragDropEffects = DragDropEffects.Copy
    End Class

    Public Class RenameFinishedEventArgs
        Inherits EventArgs
        Public NewCaption As String
        Public Cancel As Boolean = False
        Public Sub New(ByVal sNewCaption As String)
            NewCaption = sNewCaption
        End Sub
    End Class

    Public Class XmlSerializationEventArgs
        Inherits EventArgs
        Public [Object] As Object
    End Class

    ''' <summary>
    ''' One tool of a tab: caption, image index and the key object the tool stands for.
    ''' </summary>
    <Serializable()> Public Class ToolBoxItem
        Inherits ToolObject
        Public Caption As String
        Public SmallImageIndex As Integer
        Public LargeImageIndex As Integer
        Public AllowDrag As Boolean
        Public [Object] As Object
        Public Enabled As Boolean = True
        Friend Tab As ToolBoxTab

        Public Sub New(ByVal sCaption As String, ByVal nSmallImageIndex As Integer, ByVal nLargeImageIndex As Integer, ByVal bAllowDrag As Boolean, ByVal oObject As Object)
            Caption = sCaption
            SmallImageIndex = nSmallImageIndex
            LargeImageIndex = nLargeImageIndex
            AllowDrag = bAllowDrag
            [Object] = oObject
        End Sub

        Public ReadOnly Property Selected As Boolean
            Get
                Return Tab IsNot Nothing AndAlso Tab.SelectedItem Is Me
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Caption
        End Function
    End Class

    ''' <summary>
    ''' A tab of the toolbox: a header and its list of items.
    ''' </summary>
    <Serializable()> Public Class ToolBoxTab
        Inherits ToolObject
        Public Caption As String
        Public ReadOnly Items As New List(Of ToolBoxItem)
        Public SelectedItem As ToolBoxItem
        Public TopItemIndex As Integer = 0
        Friend Owner As ToolBox

        Public Sub New(ByVal sCaption As String)
            Caption = sCaption
        End Sub

        Public Function AddItem(ByVal sCaption As String, ByVal nSmallImageIndex As Integer, ByVal nLargeImageIndex As Integer, ByVal bAllowDrag As Boolean, ByVal oObject As Object) As ToolBoxItem
            Dim oItem As New ToolBoxItem(sCaption, nSmallImageIndex, nLargeImageIndex, bAllowDrag, oObject)
            oItem.Tab = Me
            Items.Add(oItem)
            If Owner IsNot Nothing Then Owner.Invalidate()
            Return oItem
        End Function

        Public Overrides Function ToString() As String
            Return Caption
        End Function
    End Class

    ''' <summary>
    ''' A vertical toolbox: tab headers stacked, the selected tab's items listed under its
    ''' header (icon and caption), up/down buttons when the items do not fit.
    ''' </summary>
    Public Class ToolBox
        Inherits UserControl

        Public Event TabSelectionChanged As TabSelectionChangedHandler
        Public Event ItemSelectionChanged As ItemSelectionChangedHandler
        Public Event TabMouseDown As TabMouseEventHandler
        Public Event TabMouseUp As TabMouseEventHandler
        Public Event ItemMouseDown As ItemMouseEventHandler
        Public Event ItemMouseUp As ItemMouseEventHandler
        Public Event ItemKeyDown As ItemKeyEventHandler
        Public Event ItemKeyPress As ItemKeyPressEventHandler
        Public Event PreDragDrop As PreDragDropHandler
        Public Event DragDropFinished As DragDropFinishedHandler
        Public Event RenameFinished As RenameFinishedHandler
        Public Event OnSerializeObject As XmlSerializerHandler
        Public Event OnDeSerializeObject As XmlSerializerHandler
        Public Event LayoutFinished As LayoutFinished

        Private m_Tabs As New List(Of ToolBoxTab)
        Private m_SelectedTabIndex As Integer = -1
        Private m_ScrollUp As New ToolScrollButton With {.ScrollDirection = ScrollDirection.Up, .Enabled = True}
        Private m_ScrollDown As New ToolScrollButton With {.ScrollDirection = ScrollDirection.Down, .Enabled = True}
        Private m_DragStart As Point = Point.Empty

        Public Property AllowSwappingByDragDrop As Boolean = True
        Public Property InitialScrollDelay As Integer = 500
        Public Property ScrollDelay As Integer = 60
        Public Property LayoutDelay As Integer = 10
        Public Property ItemBackgroundColor As Color = Color.Empty
        Public Property ItemBorderColor As Color = Color.Empty
        Public Property ItemHeight As Integer = 20
        Public Property ItemHoverColor As Color = SystemColors.Control
        Public Property ItemHoverTextColor As Color = SystemColors.ControlText
        Public Property ItemNormalColor As Color = SystemColors.Control
        Public Property ItemNormalTextColor As Color = SystemColors.ControlText
        Public Property ItemSelectedColor As Color = Color.White
        Public Property ItemSelectedTextColor As Color = SystemColors.ControlText
        Public Property ItemSpacing As Integer = 2
        Public Property LargeItemSize As Size = New Size(64, 64)
        Public Property SmallItemSize As Size = New Size(32, 32)
        Public Property SelectAllTextWhileRenaming As Boolean = True
        Public Property ShowOnlyOneItemPerRow As Boolean = False
        Public Property TabHeight As Integer = 18
        Public Property TabHoverTextColor As Color = SystemColors.ControlText
        Public Property TabNormalTextColor As Color = SystemColors.ControlText
        Public Property TabSelectedTextColor As Color = SystemColors.ControlText
        Public Property TabSpacing As Integer = 1
        Public Property UseItemColorInRename As Boolean = False
        Public Property SmallImageList As ImageList
        Public Property LargeImageList As ImageList

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.Selectable, True)
        End Sub

        Default Public ReadOnly Property Item(ByVal nIndex As Integer) As ToolBoxTab
            Get
                Return m_Tabs(nIndex)
            End Get
        End Property

        Public ReadOnly Property TabCount As Integer
            Get
                Return m_Tabs.Count
            End Get
        End Property

        Public Function AddTab(ByVal sCaption As String) As ToolBoxTab
            Dim oTab As New ToolBoxTab(sCaption)
            oTab.Owner = Me
            m_Tabs.Add(oTab)
            If m_SelectedTabIndex < 0 Then m_SelectedTabIndex = 0
            Invalidate()
            Return oTab
        End Function

        Public Sub DeleteAllTabs()
            m_Tabs.Clear()
            m_SelectedTabIndex = -1
            Invalidate()
        End Sub

        Public Property SelectedTabIndex As Integer
            Get
                Return m_SelectedTabIndex
            End Get
            Set(ByVal value As Integer)
                If value >= m_Tabs.Count Then value = m_Tabs.Count - 1
                If value = m_SelectedTabIndex Then Return
                m_SelectedTabIndex = value
                Invalidate()
                If value >= 0 Then RaiseEvent TabSelectionChanged(m_Tabs(value), EventArgs.Empty)
            End Set
        End Property

        Public ReadOnly Property SelectedTab As ToolBoxTab
            Get
                If m_SelectedTabIndex < 0 OrElse m_SelectedTabIndex >= m_Tabs.Count Then Return Nothing
                Return m_Tabs(m_SelectedTabIndex)
            End Get
        End Property

        ''' <summary>
        ''' Selects an item of the selected tab and tells ItemSelectionChanged.
        ''' </summary>
        Public Sub SelectItem(ByVal oItem As ToolBoxItem)
            Dim oTab As ToolBoxTab = SelectedTab
            If oTab Is Nothing OrElse oItem Is Nothing OrElse Not oTab.Items.Contains(oItem) OrElse Not oItem.Enabled Then Return
            If oTab.SelectedItem Is oItem Then Return
            oTab.SelectedItem = oItem
            Invalidate()
            RaiseEvent ItemSelectionChanged(oItem, EventArgs.Empty)
        End Sub

#Region "layout"
        ''' <summary>
        ''' Places the tab headers and the visible items of the selected tab.
        ''' </summary>
        Private Sub DoLayout()
            Dim y As Integer = 0
            Dim nW As Integer = ClientSize.Width
            For i As Integer = 0 To m_Tabs.Count - 1
                Dim oTab As ToolBoxTab = m_Tabs(i)
                If i = m_SelectedTabIndex Then
                    oTab.F_SetRectangle(New Rectangle(0, y, nW, TabHeight))
                    y += TabHeight + TabSpacing
                    Dim nBelow As Integer = (m_Tabs.Count - 1 - i) * (TabHeight + TabSpacing)
                    Dim nAreaBottom As Integer = ClientSize.Height - nBelow
                    Dim nRowH As Integer = ItemHeight + ItemSpacing
                    Dim nFit As Integer = Math.Max(1, (nAreaBottom - y) \ nRowH)
                    oTab.TopItemIndex = Math.Max(0, Math.Min(oTab.TopItemIndex, oTab.Items.Count - nFit))
                    Dim bScroll As Boolean = oTab.Items.Count > nFit
                    Dim nItemW As Integer = If(bScroll, nW - 18, nW)
                    For n As Integer = 0 To oTab.Items.Count - 1
                        If n >= oTab.TopItemIndex AndAlso n < oTab.TopItemIndex + nFit Then
                            oTab.Items(n).F_SetRectangle(New Rectangle(0, y + (n - oTab.TopItemIndex) * nRowH, nItemW, ItemHeight))
                        Else
                            oTab.Items(n).F_SetRectangle(Rectangle.Empty)
                        End If
                    Next
                    m_ScrollUp.F_SetRectangle(If(bScroll, New Rectangle(nW - 17, y, 16, 16), Rectangle.Empty))
                    m_ScrollDown.F_SetRectangle(If(bScroll, New Rectangle(nW - 17, nAreaBottom - 17, 16, 16), Rectangle.Empty))
                    m_ScrollUp.Enabled = oTab.TopItemIndex > 0
                    m_ScrollDown.Enabled = oTab.TopItemIndex + nFit < oTab.Items.Count
                    y = nAreaBottom
                Else
                    oTab.F_SetRectangle(New Rectangle(0, y, nW, TabHeight))
                    y += TabHeight + TabSpacing
                End If
            Next
            RaiseEvent LayoutFinished()
        End Sub

        Public Shared Sub DrawBorders(ByVal g As Graphics, ByVal rc As Rectangle, ByVal bPressed As Boolean)
            ControlPaint.DrawBorder3D(g, rc, If(bPressed, Border3DStyle.Sunken, Border3DStyle.Raised))
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            DoLayout()
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            For i As Integer = 0 To m_Tabs.Count - 1
                Dim oTab As ToolBoxTab = m_Tabs(i)
                g.FillRectangle(SystemBrushes.Control, oTab.Rectangle)
                DrawBorders(g, oTab.Rectangle, False)
                Using br As New SolidBrush(If(i = m_SelectedTabIndex, TabSelectedTextColor, TabNormalTextColor))
                    Dim sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                    g.DrawString(oTab.Caption, Font, br, oTab.Rectangle, sf)
                End Using
                If i <> m_SelectedTabIndex Then Continue For
                For Each oItem As ToolBoxItem In oTab.Items
                    If oItem.Rectangle.IsEmpty Then Continue For
                    Dim bSel As Boolean = oTab.SelectedItem Is oItem
                    Using br As New SolidBrush(If(bSel, ItemSelectedColor, ItemNormalColor))
                        g.FillRectangle(br, oItem.Rectangle)
                    End Using
                    If bSel Then g.DrawRectangle(SystemPens.Highlight, oItem.Rectangle.X, oItem.Rectangle.Y, oItem.Rectangle.Width - 1, oItem.Rectangle.Height - 1)
                    Dim x As Integer = oItem.Rectangle.X + 2
                    If SmallImageList IsNot Nothing AndAlso oItem.SmallImageIndex >= 0 AndAlso oItem.SmallImageIndex < SmallImageList.Images.Count Then
                        g.DrawImage(SmallImageList.Images(oItem.SmallImageIndex), x, oItem.Rectangle.Y + (oItem.Rectangle.Height - SmallImageList.ImageSize.Height) \ 2)
                        x += SmallImageList.ImageSize.Width + 4
                    End If
                    Using br As New SolidBrush(If(oItem.Enabled, If(bSel, ItemSelectedTextColor, ItemNormalTextColor), SystemColors.GrayText))
                        Dim sf As New StringFormat With {.LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter}
                        g.DrawString(oItem.Caption, Font, br, New RectangleF(x, oItem.Rectangle.Y, oItem.Rectangle.Right - x, oItem.Rectangle.Height), sf)
                    End Using
                Next
                If Not m_ScrollUp.Rectangle.IsEmpty Then
                    m_ScrollUp.Paint(g, e.ClipRectangle, Enabled)
                    m_ScrollDown.Paint(g, e.ClipRectangle, Enabled)
                End If
            Next
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            Invalidate()
        End Sub
#End Region

#Region "mouse and keys"
        Private Function HitTab(ByVal pt As Point) As ToolBoxTab
            For Each oTab As ToolBoxTab In m_Tabs
                If oTab.Rectangle.Contains(pt) Then Return oTab
            Next
            Return Nothing
        End Function

        Private Function HitItem(ByVal pt As Point) As ToolBoxItem
            If SelectedTab Is Nothing Then Return Nothing
            For Each oItem As ToolBoxItem In SelectedTab.Items
                If oItem.Rectangle.Contains(pt) Then Return oItem
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            DoLayout()
            If m_ScrollUp.HitTest(e.X, e.Y) OrElse m_ScrollDown.HitTest(e.X, e.Y) Then
                SelectedTab.TopItemIndex += If(m_ScrollUp.HitTest(e.X, e.Y), -1, 1)
                Invalidate()
                Return
            End If
            Dim oTab As ToolBoxTab = HitTab(e.Location)
            If oTab IsNot Nothing Then
                SelectedTabIndex = m_Tabs.IndexOf(oTab)
                RaiseEvent TabMouseDown(oTab, e)
                Return
            End If
            Dim oItem As ToolBoxItem = HitItem(e.Location)
            If oItem IsNot Nothing Then
                m_DragStart = e.Location
                SelectItem(oItem)
                RaiseEvent ItemMouseDown(oItem, e)
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If e.Button <> MouseButtons.Left OrElse m_DragStart.IsEmpty Then Return
            Dim oItem As ToolBoxItem = If(SelectedTab Is Nothing, Nothing, SelectedTab.SelectedItem)
            If oItem Is Nothing OrElse Not oItem.AllowDrag Then Return
            If Math.Abs(e.X - m_DragStart.X) < SystemInformation.DragSize.Width AndAlso Math.Abs(e.Y - m_DragStart.Y) < SystemInformation.DragSize.Height Then Return
            m_DragStart = Point.Empty
            Dim args As New PreDragDropEventArgs
            RaiseEvent PreDragDrop(oItem, args)
            If args.Cancel Then Return
            Dim eDone As DragDropEffects = DoDragDrop(CStr(oItem.Object), args.Effects)
            RaiseEvent DragDropFinished(oItem, eDone)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            m_DragStart = Point.Empty
            Dim oTab As ToolBoxTab = HitTab(e.Location)
            If oTab IsNot Nothing Then
                RaiseEvent TabMouseUp(oTab, e)
                Return
            End If
            Dim oItem As ToolBoxItem = HitItem(e.Location)
            If oItem IsNot Nothing Then RaiseEvent ItemMouseUp(oItem, e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            Dim oTab As ToolBoxTab = SelectedTab
            If oTab Is Nothing OrElse oTab.Items.Count = 0 Then Return
            Dim n As Integer = If(oTab.SelectedItem Is Nothing, -1, oTab.Items.IndexOf(oTab.SelectedItem))
            If e.KeyCode = Keys.Down Then SelectItem(oTab.Items(Math.Min(n + 1, oTab.Items.Count - 1)))
            If e.KeyCode = Keys.Up Then SelectItem(oTab.Items(Math.Max(n - 1, 0)))
            If oTab.SelectedItem IsNot Nothing Then RaiseEvent ItemKeyDown(oTab.SelectedItem, e)
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If SelectedTab IsNot Nothing AndAlso SelectedTab.SelectedItem IsNot Nothing Then RaiseEvent ItemKeyPress(SelectedTab.SelectedItem, e)
        End Sub

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            If keyData = Keys.Up OrElse keyData = Keys.Down Then Return True
            Return MyBase.IsInputKey(keyData)
        End Function
#End Region
    End Class
End Namespace

Namespace lbDrawEngine.dorteVel.Tools
    ''' <summary>
    ''' The toolbox icons by key, from the engine's icon resources.
    ''' </summary>
    Public Class RptImageLists
        Private m_SmallImageList As ImageList
        Private Shared ReadOnly C_Keys() As String = {"SelectIcon", "TextBoxIcon", "NoteIcon", "ClassIcon", "TableIcon", "ListIcon",
            "ContainerIcon", "VirtualAnchor", "VirtualConnector", "ConnectorIcon", "ConnectorEx", "LineIcon", "EllipseIcon",
            "ArrisIcon", "RectangleIcon", "RoundedRectIcon", "AttachedFileIcon", "PictureIcon", "RoleIcon", "UsecaseIcon",
            "MessageIcon", "SelfMessageIcon", "LinkLabelIcon", "TblLayoutPanel", "StockMinuteLine", "DataGridView", "RichTextBoxIcon"}

        Public ReadOnly Property SmallImageList As ImageList
            Get
                If m_SmallImageList Is Nothing Then
                    m_SmallImageList = New ImageList With {.ImageSize = New Size(16, 16), .ColorDepth = ColorDepth.Depth32Bit}
                    For Each sKey As String In C_Keys
                        Dim oIcon As Icon = TryCast(My.Resources.ResIcons.ResourceManager.GetObject(sKey), Icon)
                        If oIcon IsNot Nothing Then m_SmallImageList.Images.Add(sKey, oIcon)
                    Next
                End If
                Return m_SmallImageList
            End Get
        End Property
    End Class
End Namespace

Namespace lbDrawEngine
    Partial Public Class NetPageCtl
        Private m_ToolBoxForm As frmToolBox

        ''' <summary>
        ''' The toolbox window of this page control, created once and then shown again.
        ''' </summary>
        Public Sub ShowToolBoxForm()
            If m_ToolBoxForm Is Nothing OrElse m_ToolBoxForm.IsDisposed Then m_ToolBoxForm = New frmToolBox(Me)
            m_ToolBoxForm.Show()
            m_ToolBoxForm.BringToFront()
        End Sub
    End Class
End Namespace
