' Draws a table shape: a filled title header with the table's name and optional text, above a
' child list shape that holds the field rows. Rows creates that list lazily and adds it to the
' table's own ShapeList, and Read re-binds to it after loading. The table also turns its fields
' into text lines, offers a context menu for properties, new fields and code generation, and hands
' all keyboard handling to the rows list.
Imports System.Drawing
Imports lbDrawEngine.Enums
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.lbnUtilities
Imports System.Windows.Forms.VisualStyles

Namespace lbDrawEngine.dorteVel.Shapes
Public Class RptTable
    Inherits RptContainerBase
    Public Shared ReadOnly TableIcon As Icon = My.Resources.ResIcons.TableIcon
    Public Shared ReadOnly FieldIcon As Icon = My.Resources.ResIcons.FieldIcon
    Public Shared ReadOnly PrivaryFieldIcon As Icon = My.Resources.ResIcons.PrimaryFieldIcon
    Public Overrides Function GetIconKey() As String
        Return "TableIcon"
    End Function

    Private m_ListA As RptListForShape
    Public ReadOnly Property Rows As RptListForShape
        Get
            If Me.m_ListA Is Nothing Then
                m_ListA = New RptListForShape(Me.Root, True)
                m_ListA.Style.SetBorders(Color.Black, Border.LineStyle.None, Border.LineWeight.None)
                m_ListA.Style.BottomBorder.SetValues(Color.Black, Border.LineStyle.Continuous, Border.LineWeight.Hairline)
                Me.ShapeList.Add(m_ListA)
            End If
            Return Me.m_ListA
        End Get
    End Property
    ''' <summary>
    ''' Builds one line per field. A primary key gives the name, "    'PrimaryKey" and then the text
    ''' if any; other fields get "    '" and the text only when text is present. A primary field Id
    ''' with text "key" gives "Id    'PrimaryKey key", and a plain field Name without text gives
    ''' "Name".
    ''' </summary>
    Public Overrides Function GetConvertingText() As String
        Dim itm As RptTableItem, sTxt As String = "", sAllText As String = ""
        For i = 0 To Me.Rows.ListItems.UBound
            itm = Me.Rows.ListItems.Item(i)
            Select Case itm.FieldType
                Case NetRptFieldType.IsKeyPrimary
                    sTxt = itm.Name & "    'PrimaryKey" & IIf(itm.HasText, " " & itm.Text, "")
                Case Else
                    sTxt = itm.Name & IIf(itm.HasText, "    '" & itm.Text, "")
            End Select
            If i = 0 Then
                sAllText = sTxt
            Else
                sAllText += vbNewLine & sTxt
            End If
        Next
        Return sAllText
    End Function


    Public Sub New(oRoot As IRoot, bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)
        oRoot.BeginUpdate()
        Me.m_Type1 = NetRptShapeTypeA.Container
        Me.Name = "Table"
        ' CanAddChild is off; fields are added through NewFiled into the Rows list instead.
        Me.CanAddChild = False : Me.CanMove = True : Me.CanSelect = True : Me.CanDelete = True
        Me.Style.Interior.SetValues(Color.LightYellow, Interior.PatternStyle.Solid, Color.LightYellow)
        oRoot.EndUpdate(False)
    End Sub

    Protected Overrides Sub OnBeforePaint(sender As Object, e As ReportDrawArgs)
        Me.CalcPartsSZ(e, Me.Style)
    End Sub

    Public Overrides Sub OnPaint(sender As Object, e As ReportDrawArgs)
        Dim zZoom As Single
        Dim oStyle As Style = Me.Style
        Dim rc As Rectangle = e.DrawingRect
        rc.Width -= 1 : rc.Height -= 1
        Dim rcHead As Rectangle
        zZoom = Me.Root.Zoom
        ' The header spans the full width, and its height is m_HeaderRect's height scaled by the
        ' root zoom. The title is painted first and the child shapes, including the rows list,
        ' after it.
        rcHead = New Rectangle(rc.X, rc.Y, rc.Width, Me.m_HeaderRect.Height * zZoom)

        oStyle.Font.Zoom = zZoom : rcHead.Height -= 1
        Me.OnPaintTitle(e, rcHead, oStyle, zZoom)
        Me.ShapeList.Paint(sender, e)
    End Sub

    Protected Overridable Sub OnPaintTitle(e As ReportDrawArgs, rcHead As Rectangle, oStyle As Style, fZoom As Single)
        Dim xD As IExtendedDrawing = e.ExtendedDrawing
        rcHead.Height -= 1
        xD.FillRectangle(e, rcHead, Me.Style)
        xD.DrawLine(e, New Point(rcHead.X, rcHead.Bottom), New Point(rcHead.Right, rcHead.Bottom), oStyle.BottomBorder)
        ' The name goes in a band one zoomed row high, and any Text goes in the next band, moved
        ' up by one zoomed pixel. At zoom 1 with header Y 100 and a 20-pixel row, the text band
        ' starts at 119.
        rcHead.Height = Me.m_RowHeight * fZoom
        xD.DrawCellText(e, Me.Name, rcHead, oStyle, "")
        If Len(Me.Text) > 0 Then
            rcHead.Y = rcHead.Bottom - 1 * fZoom
            xD.DrawCellText(e, Me.Text, rcHead, oStyle, "")
        End If
        xD = Nothing
    End Sub

    Private m_RowHeight As Integer = 0
    Private m_HeaderRect As Rectangle
    Private Function CalcRowHeight(e As ReportDrawArgs) As Integer
        Return Me.Rows.CalcRowHeight(e)
    End Function

    Public Overrides Sub Read(rd As IO.BinaryReader)
        MyBase.Read(rd)
        For i = 0 To Me.ShapeList.UBound
            Dim shp = ShapeList.Item(i)
            If TypeOf shp Is RptListForShape Then
                ' Points Rows at the first loaded list shape and stops; without this, the next
                ' Rows access would add a second, empty list.
                m_ListA = shp : Return
            End If
        Next
    End Sub

    Public Overrides Sub Write(wt As IO.BinaryWriter)
        MyBase.Write(wt)
    End Sub

    Public Overrides Sub ManagePopupMenus(tMouseLocation As Point)
        If Not Me.HasRoot Then Return
        ' Returns early when the menu manager already targets this table, so the menus are rebuilt
        ' only when the target changes.
        If Me.Root.MenuManager.CurrentShape Is Me Then Return
        MyBase.ManagePopupMenus(tMouseLocation)
        With Me.Root.MenuManager
            .EditMenus.Visible = True : .SaveMenus.Visible = False
        End With
        ' The variable menus are refilled with three entries whose names are the keys
        ' OnClickContextMenuItem handles; two of the captions are localized through MyResManager.
        Dim menuMgr = Me.Root.MenuManager.VariableMenus, resx As MyResManager
        menuMgr.Clear()
        resx = New MyResManager(Me.Root.Language)
        menuMgr.Add("TableProperties", resx.GetText("Table Properties"), "table")
        menuMgr.Add("NewField", resx.GetText("New Field"), "")
        menuMgr.Add("GenerateCode", "产生代码", "")
        menuMgr.Visible = True
    End Sub

    Public Overrides Sub OnClickContextMenuItem(sender As Object, e As ReportMenus.MenuArgs)
        MyBase.OnClickContextMenuItem(sender, e)
        Select Case e.MenuItem.Name
            Case "TableProperties"
                Using frm As New frmTableProperties(e.Shape)
                    frm.ShowDialog()
                End Using
            Case "NewField"
                Me.NewFiled() : e.Cancel = True
            Case "GenerateCode"
                Me.Root.DisplayVBCodeHelperForm(Me) : e.Cancel = True
        End Select
    End Sub

    ''' <summary>
    ''' With three fields the default name is "Default4"; a non-empty sFieldName replaces it. The
    ''' item is created between BeginUpdate and EndUpdate(True).
    ''' </summary>
    Public Sub NewFiled(Optional sFieldName As String = "")
        Dim item As New RptTableItem()
        item.Name = "Default" & (Me.Rows.ListItems.Count + 1)
        If Len(sFieldName) > 0 Then
            item.Name = sFieldName
        End If
        Root.BeginUpdate()
        Rows.CreateNewItemAndEdit(item) : Root.EndUpdate(True)
    End Sub

    Public Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        Return Rows.ProcessCmdKey(msg, keyData)
    End Function

End Class
End Namespace
