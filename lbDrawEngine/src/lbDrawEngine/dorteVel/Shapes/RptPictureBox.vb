' Provides a shape that shows one image, loaded from a file, pasted from the clipboard or read
' from a stream. When no image is set, it paints centered "No Picture" text instead. Its
' serialized record follows the base data: an Int32 length, then that many bytes of a JPEG
' encoding. Reading accepts a positive length below 10 MiB and skips larger blocks. Images kept by
' the shape are bitmap copies made by CreateImageCopy, so they do not depend on the stream they
' were decoded from. Its context menu adds one file item, and clicks are dispatched by menu item
' name.
Imports lbDrawEngine
Imports lbDrawEngine.Enums
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.dorteVel.Shapes.ReportMenus
Imports lbDrawEngine.lbnUtilities
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace lbDrawEngine.dorteVel.Shapes
Public Class RptPictureBox
    Inherits RptShape

    Private m_Image As Image

    Public Overrides Function GetIconKey() As String
        Return "PictureIcon"
    End Function

    ''' <summary>
    ''' The setup is wrapped in BeginUpdate/EndUpdate(False) on the root; the centered alignment
    ''' positions the placeholder text.
    ''' </summary>
    Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)
        m_Image = Nothing
        oRoot.BeginUpdate()
        Me.Style.Alignment.Horizontal = Enums.HorizontalAlignment.Center
        Me.Style.Alignment.Vertical = Enums.VerticalAlignment.Center

        AutoSize = False
        SetBounds(New Rectangle(0, 0, 100, 100))
        Name = "Picture"
        [ReadOnly] = True
        oRoot.EndUpdate(False)
    End Sub

    Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
        ' A shape without a parent paints nothing.
        If Not (HasParent()) Then Exit Sub
        Dim xd As IExtendedDrawing = e.ExtendedDrawing
        Dim screenRC As Rectangle
        Root.BeginUpdate()
        ' With AutoSize on and an image present, the shape takes the image's pixel size before
        ' drawing, inside an update bracket.
        If AutoSize AndAlso Not (m_Image Is Nothing) Then
            Size = New Size(m_Image.Width, m_Image.Height)
        End If
        Root.EndUpdate(False)
        If HasParent() Then
            screenRC = e.DrawingRect
            Dim shapeStyle As Style = Me.Style
            Dim zoom As Single = Root.Zoom

            Dim lb As Border = shapeStyle.LeftBorder
            If m_Image Is Nothing Then
                ' The font zoom follows Root.Zoom so the placeholder text scales with the view.
                shapeStyle.Font.Zoom = zoom
                xd.DrawCellText(e, "No Picture", screenRC, shapeStyle, "")
            Else
                xd.DrawImage(e, m_Image, screenRC)
            End If
            ' Borders are drawn last, over either the image or the placeholder.
            xd.DrawBorders(e, screenRC, shapeStyle)
        End If
        xd = Nothing
    End Sub

    ''' <summary>
    ''' The base handler runs first; Cancel is set only for the two item names handled here.
    ''' </summary>
    Public Overrides Sub OnClickContextMenuItem(ByVal sender As Object, ByVal e As ReportMenus.MenuArgs)
        MyBase.OnClickContextMenuItem(sender, e)
        Select Case e.MenuItem.Name
            Case "PasteImage"
                PasteImage()
                e.Cancel = True
            Case "AddPictureFromFile"
                AddPictureFromFile()
                e.Cancel = True
        End Select
    End Sub

    Public Overrides Sub ManagePopupMenus(ByVal tMouseLocation As Point)
        If Not HasRoot() Then Exit Sub
        ' Returns early when the menu manager already targets this shape, so the variable menu is
        ' not rebuilt on repeated popups.
        If Root.MenuManager.CurrentShape Is Me Then Exit Sub
        MyBase.ManagePopupMenus(tMouseLocation)
        With Root.MenuManager.VariableMenus
            .Clear()
            Dim res As New MyResManager(CByte(Root.Language))
            ' The label is Chinese when Root.Language is China and English otherwise.
            Dim sName As String = CStr(IIf(Root.Language = NetRptLanguage.China, "从文件添加图片", "Add Picture from File"))
            .Add("AddPictureFromFile", sName, "")
            .Visible = True
        End With
    End Sub

    Public Sub AddPictureFromFile()
        Dim sFile As String = Root.GetOpenFile
        ' An empty path, as returned when no file is chosen, leaves the image unchanged.
        If Len(sFile) > 0 Then
            Try
                Dim oOld As Image = m_Image
                ' Reading all the bytes first means the file itself is not held by the image; the
                ' MemoryStream is left open because GDI+ needs it alive for an image loaded from a
                ' stream.
                m_Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(sFile)))
                ' The old image is disposed only after the new one loads, so a failed load keeps
                ' the previous picture.
                If Not (oOld Is Nothing) Then oOld.Dispose()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Error in loading Image")
            End Try
        End If
    End Sub

    Public Sub PasteImage()
        Try
            ' Clipboard.GetImage returns Nothing when the clipboard holds no image, which leaves
            ' the shape showing the placeholder.
            m_Image = Clipboard.GetImage
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)
        End Try
        Root.RefreshMe()
    End Sub

    Public Overrides Sub Read(ByVal rd As IO.BinaryReader)
        MyBase.Read(rd)
        Dim nLen As Integer = rd.ReadInt32
        ' The accepted range is 1 to 10,485,759 bytes (10*1024*1024 is excluded); a larger block
        ' is read and discarded so the stream stays aligned for the next field, and zero or
        ' negative lengths read nothing.
        If nLen > 0 AndAlso nLen < 10 * 1024 * 1024 Then
            Dim buff() As Byte = rd.ReadBytes(nLen)
            Dim mr As New lbDrawEngine.lbnUtilities.lbcMemoryReader(buff)
            Dim img As Image = Image.FromStream(mr.MemStream)
            ' Copying into a fresh bitmap frees the decoded image from its memory stream, so both
            ' can be disposed right away.
            m_Image = CreateImageCopy(img)
            img.Dispose()
            mr.Dispose()
        ElseIf nLen > 0 Then
            rd.ReadBytes(nLen)
        End If
    End Sub

    Public Overrides Sub Write(ByVal wt As IO.BinaryWriter)
        MyBase.Write(wt)
        Dim nLen As Integer = 0
        Dim buff() As Byte = Nothing
        ' With no image, only a zero length is written, which Read treats as an empty picture.
        If Not (m_Image Is Nothing) Then
            Dim mw As New lbDrawEngine.lbnUtilities.lbcMemoryWriter(1024)
            Try
                Dim img As Image = CreateImageCopy(m_Image)
                Try
                    img.Save(mw.MemStream, ImageFormat.Jpeg)
                Finally
                    img.Dispose()
                End Try
                ' The record length is taken from the whole array returned by GetBuffer.
                buff = mw.MemStream.GetBuffer
                nLen = buff.GetLength(0)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly)
                ' On an encoding error, a zero length is written in Finally, so Read still finds a
                ' well-formed, empty record.
                nLen = 0
            Finally
                wt.Write(nLen)
                If nLen > 0 Then
                    wt.Write(buff)
                End If
                mw.Dispose()
            End Try
        Else
            wt.Write(nLen)
        End If

    End Sub

    ''' <summary>
    ''' Draws the source unscaled at the origin onto a new Bitmap of the same pixel size; the caller
    ''' owns the result and must dispose it.
    ''' </summary>
    Function CreateImageCopy(ByVal oSourceImage As Image) As Image
        Dim bmp As New Bitmap(oSourceImage.Width, oSourceImage.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.DrawImageUnscaled(oSourceImage, 0, 0)
        g.Dispose()
        Return bmp
    End Function

End Class
End Namespace
