' Report shape that shows an attached file as an icon followed by its title, with the file's own
' content kept by Root.FileOP under a key derived from the shape's ID. The full path is stored in
' Text and the shown title in Name. Its right-click menu adds four file commands to the shared
' variable menu group, and clicks on them, as well as a double-click, call the Add, Open and
' Remove methods, which forward to FileOP.
Imports lbDrawEngine.elriRel

Namespace lbDrawEngine.dorteVel.Shapes
Public Class RptAttachedFile
    Inherits RptShape
    ''' <summary>
    ''' Shared by every instance; each paint turns it into a temporary bitmap that is disposed after
    ''' drawing.
    ''' </summary>
    Public Shared ReadOnly AttachedFileIcon As Icon = My.Resources.ResIcons.AttachedFileIcon

    Public Overrides Function GetIconKey() As String
        Return "AttachedFileIcon"
    End Function
    Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)
        Dim oStyle As lbDrawEngine.elriRel.Style

        ' Property changes are bracketed by BeginUpdate and EndUpdate(False) on the root.
        oRoot.BeginUpdate()
        Name = "AttachedFile"
        AutoSize = True
        CanResize = False
        [ReadOnly] = True

        oStyle = Me.Style
        ' All four borders end up with no line: the left border is set, and the other three copy
        ' it.
        oStyle.LeftBorder.Style = Border.LineStyle.None
        oStyle.RightBorder.CopyFrom(oStyle.LeftBorder)
        oStyle.TopBorder.CopyFrom(oStyle.LeftBorder)
        oStyle.BottomBorder.CopyFrom(oStyle.LeftBorder)

        oRoot.EndUpdate(False)

    End Sub

    ''' <summary>
    ''' 绘制对象
    ''' </summary>
    Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As lbDrawEngine.elriRel.ReportDrawArgs)
        Dim oStyle As lbDrawEngine.elriRel.Style = Me.Style
        Dim iWH As Integer
        ' Size is measured at zoom 1, so the stored client rectangle stays in unzoomed units: text
        ' width plus padding on both sides plus 16 for the icon, and text height plus padding.
        If Me.AutoSize Then
            oStyle.Font.Zoom = 1
            Dim ff As SizeF = e.ExtendedGraphics.MeasureString(Name, oStyle)
            Me.m_ClientRect.Width = ff.Width + 2 * GraphicUtility.DEF_Pdd4A + 16
            Me.m_ClientRect.Height = ff.Height + 2 * GraphicUtility.DEF_Pdd4A
        End If

        oStyle.Font.Zoom = Root.Zoom
        Dim oRect As Rectangle = Me.GetScreenRect(e)
        ' The icon is a square of 16 times the zoom, placed 1 pixel inside the top-left corner;
        ' for example, zoom 2 gives a 32 by 32 icon, and the text area starts 32 pixels further
        ' right.
        iWH = GetIconWH()
        Dim oIconRect As Rectangle = New Rectangle(oRect.Left + 1, oRect.Top + 1, iWH, iWH)
        Using oIconBmp As Bitmap = AttachedFileIcon.ToBitmap
            e.ExtendedDrawing.DrawImage(e, oIconBmp, oIconRect)
        End Using
        oRect.X += iWH
        oRect.Width -= iWH

        e.ExtendedDrawing.DrawCellText(e, Name, oRect, oStyle, "")
        Me.DrawBorders(e)
    End Sub
    Private Function GetIconWH() As Integer
        Dim iWH As Integer = 0
        iWH = 16 * Root.Zoom
        Return iWH
    End Function
    Public Overrides Sub ManagePopupMenus(ByVal tMouseLocation As System.Drawing.Point)
        ' Skipped when the menus were already prepared for this shape, which keeps a repeated
        ' right-click from refilling the group.
        If Me.HasRoot = False OrElse Me.Root.MenuManager.CurrentShape Is Me Then
            Exit Sub
        End If
        MyBase.ManagePopupMenus(tMouseLocation)
        With Me.Root.MenuManager.VariableMenus

            ' Emptied first because Add silently drops items whose key already exists.
            .Clear()
            Dim oMyResManager As New MyResManager(CByte(Root.Language))
            .Add("AttachFile", oMyResManager.GetText("Attach File"), "")
            .Add("OpenFile", oMyResManager.GetText("Open File"), "")
            .Add("ModifyFile", oMyResManager.GetText("Modify File"), "")
            .Add("RemoveFile", oMyResManager.GetText("Remove File"), "")

            .Visible = True
        End With
    End Sub
    ''' <summary>
    ''' The key depends only on ID and ignores its argument; for example, ID 12 always gives "F12",
    ''' so add, open and remove all reach the same stored file.
    ''' </summary>
    Private Function GetInnerFileName(ByVal sAttachFile As String) As String
        Return "F" & Me.ID
    End Function
    ''' <summary>
    ''' The base runs first; each of the four file commands then sets e.Cancel after its action,
    ''' while other item names only reach the base.
    ''' </summary>
    Public Overrides Sub OnClickContextMenuItem(ByVal sender As Object, ByVal e As lbDrawEngine.dorteVel.Shapes.ReportMenus.MenuArgs)
        MyBase.OnClickContextMenuItem(sender, e)
        Select Case e.MenuItem.Name
            Case "AttachFile"
                AddAttachedFile()
                e.Cancel = True
            Case "OpenFile"
                OpenAttachedFile(False)
                e.Cancel = True
            Case "ModifyFile"
                OpenAttachedFile(True)
                e.Cancel = True
            Case "RemoveFile"
                RemoveAttachedFile()
                e.Cancel = True

        End Select
    End Sub
    Public ReadOnly Property AttachedFile() As String
        Get
            Return Text
        End Get

    End Property

    Public ReadOnly Property FileTitle() As String
        Get
            Return Name

        End Get
    End Property

    Public Sub AddAttachedFile()
        ' A cancelled dialog or a path to a missing file fails File.Exists and leaves the shape
        ' unchanged.
        Dim s As String = Root.GetOpenFile
        If System.IO.File.Exists(s) Then
            Me.Text = s
            ' The shown title comes from RightString applied to the path with a backslash.
            Me.Name = RightString(s, "\")
            Root.FileOP.AddAttachedFile(s, GetInnerFileName(s))
        End If
    End Sub
    Public Sub OpenAttachedFile(ByVal bModify As Boolean)
        Root.FileOP.OpenAttachedFile(GetInnerFileName(Name), Name, bModify)
    End Sub
    ''' <summary>
    ''' Restores the same Text and Name that a new shape starts with, after removing the stored
    ''' copy.
    ''' </summary>
    Public Sub RemoveAttachedFile()
        Root.FileOP.RemoveAttachedFile(GetInnerFileName(Name))
        Text = ""
        Name = "AttachedFile"

    End Sub

    Public Overrides Sub OnMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A double-click opens the file without modify rights, and only for a shape that has a
        ' parent.
        If Me.HasParent Then
            Me.OpenAttachedFile(False)
        End If
    End Sub
End Class
End Namespace
