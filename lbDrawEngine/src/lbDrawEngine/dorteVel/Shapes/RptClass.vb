Imports lbDrawEngine.elriRel
Imports lbDrawEngine.Enums
Imports lbDrawEngine.dorteVel.Shapes.ReportMenus
Imports lbDrawEngine.dorteVel

Namespace lbDrawEngine.dorteVel.Shapes

    Public Class RptClass
        Inherits RptContainerBase

        Private m_ListA As RptListForShape
        Private m_ListB As RptListForShape
        Private m_RowHeight As Integer = 0
        Private m_HeaderRect As Rectangle

        Public Shared ReadOnly PublicIcon As Icon = My.Resources.ResIcons.PublicIcon
        Public Shared ReadOnly PrivateIcon As Icon = My.Resources.ResIcons.PrivateIcon
        Public Shared ReadOnly ProtectedIcon As Icon = My.Resources.ResIcons.ProtectedIcon
        Public Shared ReadOnly FriendIcon As Icon = My.Resources.ResIcons.FriendIcon
        Public Shared ReadOnly PublicIconV As Icon = My.Resources.ResIcons.PublicIconV
        Public Shared ReadOnly PrivateIconV As Icon = My.Resources.ResIcons.PrivateIconV
        Public Shared ReadOnly ProtectedIconV As Icon = My.Resources.ResIcons.ProtectedIconV
        Public Shared ReadOnly FriendIconV As Icon = My.Resources.ResIcons.FriendIconV

        Public Shared ReadOnly ClassIcon As Icon = My.Resources.ResIcons.ClassIcon
        Public Overrides Function GetIconKey() As String
            Return "ClassIcon"
        End Function

        Public ReadOnly Property ListA() As RptListForShape
            Get
                If m_ListA Is Nothing Then
                    m_ListA = New RptListForShape(Me.Root, True)
                    m_ListA.Name = "ListA"
                    m_ListA.Style.SetBorders(Color.Black, Border.LineStyle.None, Border.LineWeight.None)
                    m_ListA.Style.BottomBorder.SetValues(Color.Black, Border.LineStyle.Continuous, Border.LineWeight.Hairline)
                    Me.ShapeList.Add(m_ListA)
                End If
                Return m_ListA
            End Get

        End Property
        Public ReadOnly Property ListB() As RptListForShape
            Get
                If m_ListB Is Nothing Then
                    m_ListB = New RptListForShape(Me.Root, True)
                    m_ListB.Name = "ListB"
                    m_ListB.Style.SetBorders(Color.Black, Border.LineStyle.None, Border.LineWeight.None)
                    m_ListB.Style.BottomBorder.SetValues(Color.Black, Border.LineStyle.Continuous, Border.LineWeight.Hairline)
                    Me.ShapeList.Add(m_ListB)
                End If
                Return m_ListB
            End Get

        End Property
        ''' <summary>
        ''' Builds one text line per member: each ListA item becomes its access keyword, a space and
        ''' its name, followed by four spaces and a quote with the item's Text only when HasText is
        ''' true. Each ListB item always gets "'Method  " before its Text. For example, a Private
        ''' ListA item "Count" with text "total" gives "Private Count    'total", and a Friend ListB
        ''' item "Run" with empty text gives "Friend Run    'Method  ". Lines are joined with
        ''' vbCrLf.
        ''' </summary>
        Public Overrides Function GetConvertingText() As String
            Dim sLines As String
            Dim sCode As String
            Dim i As Integer
            Dim oItem As RptClassItem

            ' sCode is overwritten on every iteration, so these starting values only matter when
            ' both lists are empty, in which case an empty string is returned.
            sCode = ""
            sLines = ""
            For i = 0 To ListA.ListItems.UBound
                oItem = ListA.ListItems(i)
                ' The Public member and any unmatched value both produce the lowercase keyword
                ' "public".
                Select Case oItem.VarMethodType
                    Case NetRptVarMethodType.Friend
                        sCode = "Friend"

                    Case NetRptVarMethodType.Private
                        sCode = "Private"
                    Case NetRptVarMethodType.Protected
                        sCode = "Protected"
                    Case NetRptVarMethodType.public
                        sCode = "public"
                    Case Else
                        sCode = "public"
                End Select
                sCode = sCode & " " & oItem.Name & IIf(oItem.HasText(), "    '" & oItem.Text, "")
                ' The first ListA line starts the result, so there is no leading line break before
                ' it.
                If i = 0 Then
                    sLines = sCode
                Else
                    sLines = sLines & vbCrLf & sCode
                End If

            Next
            ' Every ListB line is appended after a vbCrLf, even when no ListA line came before it.
            For i = 0 To ListB.ListItems.UBound
                oItem = ListB.ListItems(i)
                Select Case oItem.VarMethodType
                    Case NetRptVarMethodType.Friend
                        sCode = "Friend"

                    Case NetRptVarMethodType.Private
                        sCode = "Private"
                    Case NetRptVarMethodType.Protected
                        sCode = "Protected"
                    Case NetRptVarMethodType.public
                        sCode = "public"
                    Case Else
                        sCode = "public"
                End Select
                sCode = sCode & " " & oItem.Name & "    'Method  " & oItem.Text
                sLines = sLines & vbCrLf & sCode

            Next
            Return sLines
        End Function

        ''' <summary>
        ''' The update bracket groups the property changes below so that they are applied together,
        ''' and EndUpdate is passed False.
        ''' </summary>
        Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
            MyBase.new(oRoot, bAllocID)
            oRoot.BeginUpdate()
            m_Type1 = NetRptShapeTypeA.Container
            Name = "Class"

            ' CanAddChild is False; the lists this shape owns are added through its own ShapeList
            ' in the ListA and ListB getters, not through child adding.
            CanAddChild = False

            CanMove = True
            CanSelect = True
            CanDelete = True

            ' LightYellow is used as both colours of the solid interior, and OnPaintTitle fills
            ' the header with this same style.
            Style.Interior.SetValues(Color.LightYellow, Interior.PatternStyle.Solid, Color.LightYellow)
            oRoot.EndUpdate(False)
        End Sub
        Protected Overrides Sub OnBeforePaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
            ' Runs the container's size calculation with the current style before OnPaint reads
            ' the header height.
            CalcPartsSZ(e, Style)
        End Sub

        Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
            Dim fZoom As Single
            Dim oStyle As Style
            Dim rcHead As Rectangle
            Dim rc As Rectangle

            oStyle = Style
            rc = e.DrawingRect

            ' The drawing rectangle is shrunk by one pixel in each direction so that lines drawn
            ' at the right and bottom edges land inside the area.
            rc.Width = rc.Width - 1
            rc.Height = rc.Height - 1
            fZoom = Root.Zoom


            ' The stored header height is unzoomed, so it is multiplied by the zoom; for example,
            ' 20 at zoom 1.5 gives 30 pixels.
            rcHead = New Rectangle(rc.X, rc.Y, rc.Width, m_HeaderRect.Height * fZoom)
            OnPaintTitle(e, rcHead, oStyle, fZoom)

            ' The child lists paint after the title, so they draw over the header background.
            ShapeList.Paint(sender, e)
        End Sub
        Protected Overridable Sub OnPaintTitle(ByVal e As ReportDrawArgs, ByVal rcHead As Rectangle, ByVal oStyle As Style, ByVal fZoom As Single)
            Dim oDraw As IExtendedDrawing
            oDraw = e.ExtendedDrawing

            ' Taking one pixel off the height keeps the separator line, drawn at rcHead.Bottom,
            ' inside the header area that was filled.
            rcHead.Height = rcHead.Height - 1
            oDraw.FillRectangle(e, rcHead, Style)

            oDraw.DrawLine(e, New Point(rcHead.X, rcHead.Bottom), New Point(rcHead.Right, rcHead.Bottom), oStyle.BottomBorder)
            ' From here on rcHead describes one text row, not the whole header, so the name and
            ' the comment each get a row of m_RowHeight scaled by the zoom.
            rcHead.Height = m_RowHeight * fZoom

            ' Draw Table Name
            oDraw.DrawCellText(e, Me.Name, rcHead, oStyle, "")

            ' Draw Table comment
            If Len(Me.Text) > 0 Then
                ' The comment row starts one zoomed pixel above the end of the name row. For
                ' example, with Y 10, a height of 16 and zoom 2, Bottom is 26 and the new Y is 24.
                rcHead.Y = rcHead.Bottom - 1 * fZoom
                oDraw.DrawCellText(e, Me.Text, rcHead, oStyle, "")
            End If

            oDraw = Nothing
        End Sub
        Private Function CalcRowHeight(ByVal e As ReportDrawArgs) As Integer
            Return ListA.CalcRowHeight(e)
        End Function

        ''' <summary>
        ''' After the base read restores the child shapes, the list fields are bound again by their
        ''' Name. Because of this the lazy ListA and ListB getters find the restored lists and do
        ''' not create extra ones.
        ''' </summary>
        Public Overrides Sub Read(ByVal rd As System.IO.BinaryReader)
            MyBase.Read(rd)

            Dim oList As RptShapeBase
            Dim i As Integer

            For i = 0 To ShapeList.UBound
                oList = ShapeList(i)
                If oList.Name = "ListA" Then
                    m_ListA = oList
                ElseIf oList.Name = "ListB" Then
                    m_ListB = oList
                End If
            Next
        End Sub

        ''' <summary>
        ''' Writes nothing beyond the base state; the lists are found again among the child shapes
        ''' in Read.
        ''' </summary>
        Public Overrides Sub Write(ByVal wt As System.IO.BinaryWriter)
            MyBase.Write(wt)
        End Sub

        ''' <summary>
        ''' Rebuilds the context menus for this shape unless it is already the menu manager's
        ''' current shape.
        ''' </summary>
        Public Overrides Sub ManagePopupMenus(ByVal tMouseLocation As Point)
            Dim p As Point
            Dim oRes As MyResManager

            If Me.HasRoot() Then
                If Me.Root.MenuManager.CurrentShape Is Me Then
                    Exit Sub
                End If

                ' A click whose client X falls within the item icon width at the current zoom
                ' returns early and leaves the menus as they are.
                p = Me.PointToClient(tMouseLocation)
                If p.X < Me.ListA.GetIconWH(Me.Root.Zoom) Then
                    Exit Sub
                End If

                MyBase.ManagePopupMenus(tMouseLocation)
                With Me.Root.MenuManager
                    .EditMenus.Visible = True
                    .SaveMenus.Visible = False
                End With

                ' The item names added here are the keys that OnClickContextMenuItem switches on.
                ' The last caption is a fixed literal and does not go through the resource
                ' manager.
                With Me.Root.MenuManager.VariableMenus
                    .Clear()
                    oRes = New MyResManager(Root.Language)
                    .Add("ClassProperties", oRes.GetText("Class Properties"), "class")
                    .Add("NewProperty", oRes.GetText("New Property"), "")
                    .Add("NewMethod", oRes.GetText("New Method"), "")
                    .Add("GenerateCode", "产生代码", "")

                    .Visible = True
                End With
            End If
        End Sub
        ''' <summary>
        ''' The base handler runs first. Each of the three item actions sets e.Cancel after it is
        ''' handled; the properties dialog does not.
        ''' </summary>
        Public Overrides Sub OnClickContextMenuItem(ByVal sender As Object, ByVal e As MenuArgs)
            Dim frm As frmClassProperties
            MyBase.OnClickContextMenuItem(sender, e)

            Select Case e.MenuItem.Name
                Case "ClassProperties"
                    ' The dialog is modal and is disposed as soon as it closes.
                    frm = New frmClassProperties(e.Shape)
                    frm.ShowDialog()
                    frm.Dispose()

                Case "NewProperty"
                    Me.NewProperty()
                    e.Cancel = True
                Case "NewMethod"
                    Me.NewMethod()
                    e.Cancel = True

                Case "GenerateCode"
                    Me.Root.DisplayVBCodeHelperForm(Me)
                    e.Cancel = True
            End Select

        End Sub
        ''' <summary>
        ''' Adds a property (variable) item to ListA and opens it for editing. The default name uses
        ''' the current count plus one, so a list of three items gives "Default4", and a non-empty
        ''' argument replaces that name.
        ''' </summary>
        Public Sub NewProperty(Optional ByVal sPropertyName As String = "")
            Dim oItem As RptClassItem

            oItem = New RptClassItem
            oItem.VarOrMethod = NetRptVarOrMethod.IsVar
            oItem.Name = "Default" & CStr(Me.ListA.ListItems.Count + 1)
            If Len(sPropertyName) > 0 Then
                oItem.Name = sPropertyName
            End If

            Root.BeginUpdate()
            ' Pointing ActiveList at ListA sends the following key presses to the list that holds
            ' the new item.
            ActiveList = Me.ListA
            Me.ListA.CreateNewItemAndEdit(oItem)
            Root.EndUpdate(True)
        End Sub
        ''' <summary>
        ''' Works like NewProperty, but for ListB: the item is marked as a method and named from
        ''' ListB's count.
        ''' </summary>
        Public Sub NewMethod(Optional ByVal sMethodName As String = "")
            Dim oItem As RptClassItem

            oItem = New RptClassItem
            oItem.VarOrMethod = NetRptVarOrMethod.IsMethold
            oItem.Name = "Default" & CStr(Me.ListB.ListItems.Count + 1)
            If Len(sMethodName) > 0 Then
                oItem.Name = sMethodName
            End If

            Root.BeginUpdate()
            ActiveList = Me.ListB
            Me.ListB.CreateNewItemAndEdit(oItem)
            Root.EndUpdate(True)
        End Sub
        ''' <summary>
        ''' This is the list that ProcessCmdKey forwards keys to. It is Nothing until an item is
        ''' created or a key arrives, and then it defaults to ListA.
        ''' </summary>
        Public ActiveList As RptListForShape
        Public Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
            If ActiveList Is Nothing Then
                ActiveList = Me.ListA
            End If

            ' Forwarding to ActiveList makes keyboard handling follow whichever list last received
            ' a new item.
            Return ActiveList.ProcessCmdKey(msg, keyData)
        End Function
    End Class


    ''' <summary>
    ''' A list item whose three type properties are stored in the base item's Type1, Type2 and Type3
    ''' slots.
    ''' </summary>
    Public Class RptClassItem
        Inherits RptListItemBase
        Public Property VarMethodType() As NetRptVarMethodType
            Get
                Return Me.Type3
            End Get
            Set(ByVal value As NetRptVarMethodType)
                ' The slot is written only when the value changes.
                If Me.Type3 <> value Then
                    Me.Type3 = value
                End If
            End Set
        End Property
        Public Property MethodState() As NetRptMethodState
            Get
                Return Me.Type2
            End Get
            Set(ByVal value As NetRptMethodState)
                If Me.Type2 <> value Then
                    Me.Type2 = value
                End If
            End Set
        End Property
        Public Property VarOrMethod() As NetRptVarOrMethod
            Get
                Return Me.Type1
            End Get
            Set(ByVal value As NetRptVarOrMethod)
                If Me.Type1 <> value Then
                    Me.Type1 = value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Variable items use the icons whose names end in V, and every other VarOrMethod value
        ''' uses the method icons. A VarMethodType outside the four listed cases returns Nothing.
        ''' </summary>
        Public Overrides Function GetIcon() As System.Drawing.Icon
            If Me.VarOrMethod = NetRptVarOrMethod.IsVar Then
                Select Case Me.VarMethodType
                    Case NetRptVarMethodType.Friend
                        Return RptClass.FriendIconV
                    Case NetRptVarMethodType.Private
                        Return RptClass.PrivateIconV
                    Case NetRptVarMethodType.Protected
                        Return RptClass.ProtectedIconV
                    Case NetRptVarMethodType.public
                        Return RptClass.PublicIconV
                End Select
            Else
                Select Case Me.VarMethodType
                    Case NetRptVarMethodType.Friend
                        Return RptClass.FriendIcon
                    Case NetRptVarMethodType.Private
                        Return RptClass.PrivateIcon
                    Case NetRptVarMethodType.Protected
                        Return RptClass.ProtectedIcon
                    Case NetRptVarMethodType.public
                        Return RptClass.PublicIcon
                End Select
            End If
            Return Nothing
        End Function
    End Class
    
End Namespace
