' Fills a WinForms ToolStrip with checkable image buttons, one per shape kind, and turns a click
' into a shape-creation request on the root's active page. The constructor stores the strip and
' root, then calls LoadDefaultButtons, which clears the strip and adds buttons through the
' AddButton overloads. Each button's Name is its key, and each button is wired to OnClickButtons.
' On a click, the other buttons are unchecked inside a BeginUpdate/EndUpdate bracket, and then the
' sender's ToString is matched against the keys to pick a shape type. Clear disposes every item on
' the strip, so the strip must hold only ToolStripButtons.
Imports lbDrawEngine.dorteVel.Shapes


Namespace lbDrawEngine.dorteVel.Tools

Public Class RptPageToolButtons
    Private m_ToolStrip As ToolStrip
    ''' <summary>
    ''' Page type last passed to LoadDefaultButtons; 0 is the only value that adds any buttons.
    ''' </summary>
    Private m_PageType As Byte = 0
    Private m_Root As IRoot
    '---------------------------------------------------------------------------
    Private m_Updating As Boolean = False
    Public Sub BeginUpdate()
        m_Updating = True
    End Sub

    Public Function IsUpdating() As Boolean
        Return m_Updating
    End Function

    Public Sub EndUpdate()
        m_Updating = False
    End Sub
    '---------------------------------------------------------------------------
    Public Sub New(ByVal oRoot As IRoot, ByVal oToolStrip As ToolStrip, ByVal nPageType As Byte)
        'set property
        m_ToolStrip = oToolStrip
        m_Root = oRoot
        ' Loading here clears and refills the strip at construction, so any items already on it
        ' are disposed.
        LoadDefaultButtons(nPageType)
    End Sub
    Public ReadOnly Property Root() As IRoot
        Get
            Return m_Root
        End Get
    End Property

    Public ReadOnly Property ToolStrip() As ToolStrip
        Get
            Return m_ToolStrip
        End Get
    End Property

    ''' <summary>
    ''' Clears first, so calling this again replaces the buttons rather than appending to them, and
    ''' any page type other than 0 leaves the strip empty. Keys added here must match the cases in
    ''' OnClickButtons; a key with no case falls through to CreateShape(String).
    ''' </summary>
    Public Sub LoadDefaultButtons(ByVal nPageType As Byte)
        Clear()
        m_PageType = nPageType
        Select Case nPageType
            Case 0
                AddButton("SelectShape", My.Resources.ResIcons.SelectIcon)
                AddButton("TextBox", My.Resources.ResIcons.TextBoxIcon)
                AddButton("Note", My.Resources.ResIcons.NoteIcon)
                AddButton("Class", My.Resources.ResIcons.ClassIcon)
                AddButton("Table", My.Resources.ResIcons.TableIcon)
                AddButton("List", My.Resources.ResIcons.ListIcon)
                AddButton("Container", My.Resources.ResIcons.ContainerIcon)
                AddButton("VirtualAnchor", My.Resources.ResIcons.VirtualAnchor)
                AddButton("VirtualConnector", My.Resources.ResIcons.VirtualConnector)
                AddButton("Connector", My.Resources.ResIcons.ConnectorIcon)
                AddButton("ConnectorEx", My.Resources.ResIcons.ConnectorEx)
                AddButton("ConnectorArrow", My.Resources.ResIcons.ConnectorArrow)
                AddButton("Line", My.Resources.ResIcons.LineIcon)
                AddButton("Ellipse", My.Resources.ResIcons.EllipseIcon)
                AddButton("Arris", My.Resources.ResIcons.ArrisIcon)
                AddButton("Rectangle", My.Resources.ResIcons.RectangleIcon)
                AddButton("RoundedRect", My.Resources.ResIcons.RoundedRectIcon)
                ' This icon comes from the shape class itself rather than from the resource file.
                AddButton("AttachedFile", RptAttachedFile.AttachedFileIcon)
                AddButton("Picture", My.Resources.ResIcons.PictureIcon)
                AddButton("Role", My.Resources.ResIcons.RoleIcon)
                AddButton("Usecase", My.Resources.ResIcons.UsecaseIcon)
                AddButton("Message", My.Resources.ResIcons.MessageIcon)
                AddButton("SelfMessage", My.Resources.ResIcons.SelfMessageIcon)
                AddButton("TblLayoutPanel", My.Resources.ResIcons.TblLayoutPanel)
                AddButton("DataGridView", My.Resources.ResIcons.DataGridView)
                AddButton("StockMinuteLine", My.Resources.ResIcons.StockMinuteLine)
                AddButton("LinkLabel", My.Resources.ResIcons.LinkLabelIcon)
                AddButton("RichTextBox", My.Resources.ResIcons.RichTextBoxIcon)
                AddButton("ImageButton", My.Resources.ResIcons.ImageButton)
        End Select
    End Sub

    ''' <summary>
    ''' Icon overload: the key doubles as the button text.
    ''' </summary>
    Public Function AddButton(ByVal sButtonKey As String, ByVal oButtonIcon As System.Drawing.Icon) As ToolStripButton
        Return AddButton(sButtonKey, sButtonKey, oButtonIcon)
    End Function
    ''' <summary>
    ''' Image overload: the button gets empty text, so only its Name carries the key.
    ''' </summary>
    Public Function AddButton(ByVal sButtonKey As String, ByVal oButtonIcon As System.Drawing.Image) As ToolStripButton
        Return AddButton(sButtonKey, "", oButtonIcon)
    End Function
    ''' <summary>
    ''' Takes an Image as is, or converts an Icon with ToBitmap; any other object, or Nothing, gives
    ''' a button with no image. The fixed 23x22 size and magenta transparency suit standard toolbar
    ''' bitmaps, and CheckOnClick lets the button toggle so it can show which tool is current.
    ''' </summary>
    Public Function AddButton(ByVal sButtonKey As String, ByVal sText As String, ByVal oButtonIcon As Object) As ToolStripButton
        Dim tsb As New ToolStripButton
        With tsb
            .DisplayStyle = ToolStripItemDisplayStyle.Image
            If oButtonIcon IsNot Nothing Then
                If TypeOf oButtonIcon Is System.Drawing.Image Then
                    .Image = CType(oButtonIcon, System.Drawing.Image)
                ElseIf TypeOf oButtonIcon Is Icon Then
                    .Image = CType(oButtonIcon, Icon).ToBitmap
                Else
                    .Image = Nothing
                End If
            Else
                .Image = Nothing
            End If

            .ImageTransparentColor = System.Drawing.Color.Magenta
            .Name = sButtonKey
            .Size = New System.Drawing.Size(23, 22)
            .Text = sText
            .CheckOnClick = True
        End With

        m_ToolStrip.Items.Add(tsb)
        ' The handler is attached after the add, and Clear detaches it with the same delegate
        ' before disposing the button.
        AddHandler tsb.Click, AddressOf OnClickButtons
        Return tsb
    End Function
    ''' <summary>
    ''' Unchecks every button whose ToString differs from the given value, so at most the clicked
    ''' one stays checked. The cast is unchecked, so every strip item must be a ToolStripButton.
    ''' </summary>
    Private Sub RestoreAllButtons(ByVal oExceptButton As String)
        Me.BeginUpdate()
        For k As Integer = 0 To m_ToolStrip.Items.Count - 1
            Dim tsb As ToolStripButton = CType(m_ToolStrip.Items(k), ToolStripButton)
            If tsb.ToString = oExceptButton Then Continue For
            tsb.Checked = False
        Next
        Me.EndUpdate()
    End Sub

    Public Sub Clear()
        ' Walks backwards so indices stay valid if disposing takes an item off the strip;
        ' Items.Clear afterwards empties whatever remains.
        For i As Integer = m_ToolStrip.Items.Count - 1 To 0 Step -1
            Dim tsb As ToolStripButton = CType(m_ToolStrip.Items(i), ToolStripButton)
            RemoveHandler tsb.Click, AddressOf OnClickButtons
            tsb.Dispose()
            tsb = Nothing
        Next
        m_ToolStrip.Items.Clear()
    End Sub

    ''' <summary>
    ''' Works in two steps: it first unchecks the other buttons, unless an update is already
    ''' running, and then dispatches on sender.ToString. The unchecking happens even when no page is
    ''' active.
    ''' </summary>
    Private Sub OnClickButtons(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.IsUpdating = False Then
            Me.RestoreAllButtons(sender.ToString)
        End If

        Dim oPage As RptPage = Me.Root.ActivePage

        ' With no active page there is nothing to create, so the click only changes the checked
        ' states.
        If oPage Is Nothing Then Return
        Select Case sender.ToString
            ' SelectShape cancels any pending creation instead of starting one.
            Case "SelectShape"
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
            ' ConnectorEx creates the same type as VirtualConnector.
            Case "ConnectorEx"
                oPage.CreateShape(GetType(RptVirtualConnector))
            Case "ConnectorArrow"
                oPage.CreateShape(GetType(RptConnectorArrow))
            Case "RptDataGridView"
                oPage.CreateShape(GetType(RptDataGridView))
            Case "RptRichTextBox"
                oPage.CreateShape(GetType(RptRichTextBox))
            Case "Line"
                oPage.CreateShape(GetType(RptLine))
            Case "Ellipse"
                oPage.CreateShape(GetType(RptEllipse))
            Case "Arris"
                oPage.CreateShape(GetType(RptArris))
            Case "Rectangle"
                oPage.CreateShape(GetType(RptRectangle))
            Case "RoundedRect"
                oPage.CreateShape(GetType(RptRoundedRect))
            Case "AttachedFile"
                oPage.CreateShape(GetType(RptAttachedFile))
            Case "Picture"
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
                oPage.CreateShape(GetType(RptDataGridView))
            Case "StockMinuteLine"
                oPage.CreateShape(GetType(FormControls.RptStockMinuteChart))
            Case "LinkLabel"
                oPage.CreateShape(GetType(RptLinkLabel))
            Case "RichTextBox"
                oPage.CreateShape(GetType(RptRichTextBox))
            Case "ImageButton"
                oPage.CreateShape(GetType(RptImageButton))
            ' Keys with no case here are handed to the page by name through the String overload of
            ' CreateShape.
            Case Else
                oPage.CreateShape(sender.ToString)
        End Select
    End Sub
End Class
End Namespace
