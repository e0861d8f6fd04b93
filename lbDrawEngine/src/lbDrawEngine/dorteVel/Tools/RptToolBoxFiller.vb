' Builds a two-tab ToolBox of shape tools and turns a selected item into a shape-creation request
' on the root's active page. The constructor wipes the existing tabs, attaches the image list,
' creates the Normal and Complex tabs, hooks the toolbox events and then loads the items. Items
' are added through AddButton to whichever tab m_CurTab points at. Each item's Object holds its
' key, which ToolBox_ItemSelectionChanged matches to a shape type.
Imports lbDrawEngine.lbnToolBox.UI
Imports lbDrawEngine.lbnToolBox

Imports lbDrawEngine.elriRel
Imports lbDrawEngine.dorteVel.Shapes

Namespace lbDrawEngine.dorteVel.Tools

Public Class RptToolBoxFiller
    Private m_ToolBox As ToolBox
    Private m_ImgLists As RptImageLists
    ''' <summary>
    ''' Target tab for AddButton. LoadDefaultButtons leaves it on the second tab after construction,
    ''' so later public AddButton calls add their items there.
    ''' </summary>
    Private m_CurTab As ToolBoxTab
    Private m_Root As IRoot

    Public Sub New(ByVal oRoot As IRoot, ByVal oToolBox As ToolBox)
        m_Root = oRoot
        m_ToolBox = oToolBox
        ' Only the toolbox is required here; the root is read only when an item is selected.
        If oToolBox Is Nothing Then
            Throw New Exception("oToolBox is nothing.")
        End If

        ' The image list must exist and be attached before any items are added, because AddButton
        ' resolves icon keys to indices in it.
        m_ImgLists = New RptImageLists

        m_ToolBox.DeleteAllTabs()

        m_ToolBox.SmallImageList = m_ImgLists.SmallImageList
        ' Tab order matters because LoadDefaultButtons addresses these tabs as index 0 and 1.
        m_ToolBox.AddTab("Normal")
        m_ToolBox.AddTab("Complex")
        m_ToolBox.SelectedTabIndex = 0
        AddHandler m_ToolBox.TabSelectionChanged, AddressOf ToolBox_TabSelectionChanged
        AddHandler m_ToolBox.ItemSelectionChanged, AddressOf ToolBox_ItemSelectionChanged

        AddHandler m_ToolBox.TabMouseUp, AddressOf ToolBox_TabMouseUp
        AddHandler m_ToolBox.ItemMouseUp, AddressOf ToolBox_ItemMouseUp
        AddHandler m_ToolBox.ItemKeyPress, AddressOf ToolBox_ItemKeyPress

        LoadDefaultButtons()
    End Sub

    Public ReadOnly Property ToolBox() As ToolBox
        Get
            Return m_ToolBox
        End Get
    End Property

    Public ReadOnly Property Root() As IRoot
        Get
            Return m_Root
        End Get
    End Property

    ''' <summary>
    ''' Resolves the icon key to an index in the small image list, which is -1 if the key is absent.
    ''' Non-draggable items all get the caption Pointer. In both branches the last argument, the
    ''' key, becomes the item's Object, which the selection handling switches on. m_CurTab must be
    ''' set before this is called.
    ''' </summary>
    Public Sub AddButton(ByVal sButtonKey As String, ByVal sIconKey As String, ByVal allowDrag As Boolean)
        If allowDrag Then
            m_CurTab.AddItem(sButtonKey, m_ImgLists.SmallImageList.Images.IndexOfKey(sIconKey), 0, allowDrag, sButtonKey)
        Else
            m_CurTab.AddItem("Pointer", m_ImgLists.SmallImageList.Images.IndexOfKey(sIconKey), 0, allowDrag, sButtonKey)
        End If
    End Sub

    Private Sub LoadDefaultButtons()
        m_CurTab = m_ToolBox(0)
        AddButton("SelectShape", "SelectIcon", False)
        AddButton("TextBox", "TextBoxIcon", True)
        AddButton("Note", "NoteIcon", True)
        AddButton("Class", "ClassIcon", True)
        AddButton("Table", "TableIcon", True)
        AddButton("List", "ListIcon", True)
        AddButton("Container", "ContainerIcon", True)
        AddButton("VirtualAnchor", "VirtualAnchor", True)
        AddButton("VirtualConnector", "VirtualConnector", True)
        AddButton("Connector", "ConnectorIcon", True)
        AddButton("ConnectorEx", "ConnectorEx", True)
        AddButton("Line", "LineIcon", True)
        AddButton("Ellipse", "EllipseIcon", True)
        ' Some keys here differ from the toolbar's (ArrisIcon, PictureIcon), so the selection
        ' handler lists both spellings.
        AddButton("ArrisIcon", "ArrisIcon", True)
        AddButton("Rectangle", "RectangleIcon", True)
        AddButton("RoundedRect", "RoundedRectIcon", True)
        AddButton("AttachedFile", "AttachedFileIcon", True)
        AddButton("PictureIcon", "PictureIcon", True)
        AddButton("Role", "RoleIcon", True)
        AddButton("Usecase", "UsecaseIcon", True)
        AddButton("Message", "MessageIcon", True)
        AddButton("SelfMessage", "SelfMessageIcon", True)
        AddButton("LinkLabel", "LinkLabelIcon", True)

        m_CurTab = m_ToolBox(1)
        ' The second tab gets its own select key, SelectShape2, which the selection handler treats
        ' like SelectShape.
        AddButton("SelectShape2", "SelectIcon", False)
        AddButton("TblLayoutPanel", "TblLayoutPanel", True)
        AddButton("StockMinuteLine", "StockMinuteLine", True)
        AddButton("DataGridView", "DataGridView", True)
        AddButton("RichTextBox", "RichTextBoxIcon", True)
    End Sub

    Private Sub ToolBox_TabSelectionChanged(ByVal sender As ToolBoxTab, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Reads sender.Object as the key; with no active page, nothing happens.
    ''' </summary>
    Private Sub ToolBox_ItemSelectionChanged(ByVal sender As ToolBoxItem, ByVal e As System.EventArgs)
        Dim oPage As RptPage = Me.Root.ActivePage

        If oPage Is Nothing Then Return
        Select Case CType(sender.Object, String)
            Case "SelectShape", "SelectShape2", "SelectShape3"
                oPage.ResetCreateShape()

            Case "TextBox"
                oPage.CreateShape(GetType(RptTextBox))
            Case "Note"
                oPage.CreateShape(GetType(RptNote))
            Case "Class"
                oPage.CreateShape(GetType(RptClass))
            Case "Table"
                oPage.CreateShape(GetType(RptTable))
            Case "List"
                oPage.CreateShape(GetType(RptList))
            Case "Container"
                oPage.CreateShape(GetType(RptContainer))
            Case "VirtualAnchor"
                oPage.CreateShape(GetType(RptVirtualAnchor))
            Case "Connector"
                oPage.CreateShape(GetType(RptConnector))
            Case "VirtualConnector"
                oPage.CreateShape(GetType(RptVirtualConnector))
            Case "ConnectorEx"
                oPage.CreateShape(GetType(RptVirtualConnector))
            Case "RptDataGridView"
                oPage.CreateShape(GetType(RptDataGridView))
            Case "RptRichTextBox"
                oPage.CreateShape(GetType(RptRichTextBox))
            Case "Line"
                oPage.CreateShape(GetType(RptLine))
            Case "Ellipse"
                oPage.CreateShape(GetType(RptEllipse))
            Case "Arris", "ArrisIcon"
                oPage.CreateShape(GetType(RptArris))
            Case "Rectangle"
                oPage.CreateShape(GetType(RptRectangle))
            Case "RoundedRect"
                oPage.CreateShape(GetType(RptRoundedRect))
            Case "AttachedFile"
                oPage.CreateShape(GetType(RptAttachedFile))
            Case "Picture", "PictureIcon"
                oPage.CreateShape(GetType(RptPictureBox))
            Case "Role"
                oPage.CreateShape(GetType(RptRole))
            Case "Usecase"
                oPage.CreateShape(GetType(RptUseCase))
            Case "Message"
                oPage.CreateShape(GetType(RptMessage))
            Case "SelfMessage"
                oPage.CreateShape(GetType(RptSelfMessage))
            Case "TblLayoutPanel"
                oPage.CreateShape(GetType(FormControls.RptTblLayoutPanel))
            Case "DataGridView"
                ' DataGridView returns without calling the page, so selecting it leaves the page's
                ' creation state as it was.
                Exit Sub
            Case "StockMinuteLine"
                oPage.CreateShape(GetType(FormControls.RptStockMinuteChart))
            Case "LinkLabel"
                oPage.CreateShape(GetType(RptLinkLabel))
            Case "RichTextBox"
                oPage.CreateShape(GetType(RptRichTextBox))
            ' Unmatched keys fall back to the item's ToString, not its Object, which is passed to
            ' CreateShape by name.
            Case Else
                oPage.CreateShape(sender.ToString)
        End Select
    End Sub

    Private Sub ToolBox_TabMouseUp(ByVal sender As ToolBoxTab, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub ToolBox_ItemMouseUp(ByVal sender As lbDrawEngine.lbnToolBox.UI.ToolBoxItem, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub ToolBox_ItemKeyPress(ByVal sender As lbDrawEngine.lbnToolBox.UI.ToolBoxItem, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    End Sub
End Class
End Namespace
