' Implements a report image button: a rounded-rectangle shape that draws a caption in a strip at
' its bottom and an optional image in the space above it. OnPaint lays out both areas, picks the
' image to draw through pGetDrawingImage, and decides whether to draw the outline from
' BorderDisplayMode. A grayed copy of the image is kept in m_ImageDisabled and is thrown away each
' time the image changes. The image can be set by a context-menu command, by a paste from the
' clipboard, or through the Image property. Read and Write store four settings bytes, then a
' length-prefixed BMP of the image, after the base shape data.
#Region "Imports clauses"

Imports System
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms

Imports lbDrawEngine
Imports lbDrawEngine.Enums
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.elriRel.Border
Imports lbDrawEngine.lbnUtilities
Imports lbDrawEngine.dorteVel.Shapes.ReportMenus
#End Region

Namespace lbDrawEngine.dorteVel.Shapes

    Public Class RptImageButton
        Inherits RptRoundedRect
        ''' <summary>
        ''' Source image used when the button is enabled, and the input for the grayed copy.
        ''' </summary>
        Private m_Image As Image
        ''' <summary>
        ''' Lazily built gray copy shown while disabled; set to Nothing whenever m_Image changes so
        ''' it is rebuilt from the new image.
        ''' </summary>
        Private m_ImageDisabled As Image

        Private m_DisplayStyle As NetRptDisplayStyle
        Private m_ImageAlign As NetRptImageAlign
        Private m_ImageScaling As NetRptImageScaling
        Private m_BorderDisplayMode As NetRptBorderDisplayMode
        Public Overrides Function GetIconKey() As String
            Return "ImageButtonIcon"
        End Function

        ''' <summary>
        ''' Sets the defaults inside a BeginUpdate/EndUpdate block on the root: image and text
        ''' shown, image on top, no scaling, automatic border, thin blue centered outline, fixed
        ''' 100x100 bounds, read-only, with the name as caption.
        ''' </summary>
        Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
            MyBase.New(oRoot, bAllocID)
            Me.m_Image = Nothing
            Me.m_ImageDisabled = Nothing

            Me.m_DisplayStyle = NetRptDisplayStyle.ImageAndText
            Me.m_ImageAlign = NetRptImageAlign.Top
            Me.m_ImageScaling = NetRptImageScaling.None
            Me.m_BorderDisplayMode = NetRptBorderDisplayMode.AutoDisplay

            Call oRoot.BeginUpdate()
            Me.Style.SetBorders(System.Drawing.Color.Blue, LineStyle.Continuous, LineWeight.Thin)
            Me.Style.Alignment.Horizontal = Enums.HorizontalAlignment.Center
            Me.Style.Alignment.Vertical = Enums.VerticalAlignment.Center

            Me.AutoSize = False
            Me.SetBounds(New Rectangle(0, 0, 100, 100))
            Me.Name = "ImageButton"
            Me.ReadOnly = True
            Me.Text = Me.Name
            Call oRoot.EndUpdate(False)
        End Sub

        ''' <summary>
        ''' Draws the caption first, then the image, then the outline; the outline is drawn again
        ''' when the shape is selected.
        ''' </summary>
        Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As elriRel.ReportDrawArgs)
            If Not Me.HasParent() Then Return
            Dim intX As Integer
            Dim intY As Integer
            Dim oExView As elriRel.IExtendedDrawing

            oExView = e.ExtendedDrawing
            ' AutoSize resizes the shape to the image's pixel size inside an update block on the
            ' root, before the screen rect is read.
            Call Me.Root.BeginUpdate()
            If Me.AutoSize AndAlso Me.m_Image IsNot Nothing Then
                Me.Size = New Size(Me.m_Image.Width, Me.m_Image.Height)
            End If
            Call Me.Root.EndUpdate(False)

            If Me.HasParent Then
                Dim rect As Rectangle = MyBase.GetScreenRect(e)
                ' Shrinks the rect by one pixel so the right and bottom outline edges fall inside
                ' the shape's area.
                rect.Width -= 1
                rect.Height -= 1

                Dim oStyle As Style = Me.Style
                Dim zoom As Single = Me.Root.Zoom
                Dim cx As Border = oStyle.LeftBorder
                ' Caption strip height is one text row plus 2. For example, a 99-pixel-high rect
                ' with an 18-pixel row gives a 20-pixel strip, so the image area starts out 79
                ' high and the text area starts at its bottom edge.
                Dim nBorderSize As Integer = Me.CalcRowHeight(e) + 2
                Dim ImageView As New Rectangle( _
                        rect.X, _
                        rect.Y, _
                        rect.Width, _
                        rect.Height - nBorderSize)
                Dim TextRect As New Rectangle( _
                        rect.X, _
                        ImageView.Bottom, _
                        rect.Width, _
                        nBorderSize)

                ' pCalcRects receives the full rect, the strip height, the image and both starting
                ' rectangles.
                Call Me.pCalcRects( _
                        rect, _
                        nBorderSize, _
                        Me.m_Image, _
                        ImageView, _
                        TextRect)

                ' With no scaling, the image keeps its pixel size and is centered in the image
                ' area. For example, an area at X=10 that is 100 wide, holding a 40-wide image,
                ' gives X = 10 + 30 + 1 = 41.
                If Me.ImageScaling = NetRptImageScaling.None AndAlso Me.m_Image IsNot Nothing Then
                    intX = CInt(ImageView.X + ((ImageView.Width - Me.m_Image.Width) / 2) + 1)
                    intY = CInt(ImageView.Y + ((ImageView.Height - Me.m_Image.Height) / 2))
                    ImageView = New Rectangle( _
                            intX, _
                            intY, _
                            Me.m_Image.Width, _
                            Me.m_Image.Height)
                End If

                ' The font zoom is set before text drawing so the caption scales with the view.
                oStyle.Font.Zoom = zoom
                If Not TextRect.IsEmpty Then
                    ' Indents the caption two pixels from the left edge.
                    TextRect.X += 2
                    Call oExView.DrawCellText( _
                            e, _
                            Me.Text, _
                            TextRect, _
                            oStyle, _
                            "")
                End If

                ' With an image, the border is drawn only in ConstDisplay or Raised mode. Without an
                ' image, the border is drawn unless ShowNone, so an empty button stays visible.
                If Not Me.m_Image Is Nothing Then
                    If Not ImageView.IsEmpty Then
                        Call oExView.DrawImage( _
                                e, _
                                Me.pGetDrawingImage(), _
                                ImageView)
                    End If
                    If Me.m_BorderDisplayMode = NetRptBorderDisplayMode.ConstDisplay OrElse Me.m_BorderDisplayMode = NetRptBorderDisplayMode.Raised Then
                        Call oExView.PaintRoundedRect( _
                                e, _
                                oStyle, _
                                rect, _
                                CInt(Me.Radius * zoom), _
                                "")
                    End If
                ElseIf Me.m_BorderDisplayMode <> NetRptBorderDisplayMode.ShowNone Then
                    Call oExView.PaintRoundedRect( _
                            e, _
                            oStyle, _
                            rect, _
                            CInt(Me.Radius * zoom), _
                            "")
                End If

                If Me.Selected Then
                    Call oExView.PaintRoundedRect( _
                            e, _
                            oStyle, _
                            rect, _
                            CInt(Me.Radius * zoom), _
                            "")
                End If
            End If
            oExView = Nothing
        End Sub

        ''' <summary>
        ''' Returns the source image while enabled. While disabled it builds the gray copy on first
        ''' use, tinted with the interior color, and reuses it on later paints; it returns Nothing
        ''' if there is no image.
        ''' </summary>
        Private Function pGetDrawingImage() As Image
            If Me.Enabled Then
                Return Me.m_Image
            Else
                If Me.m_Image Is Nothing Then
                    Return Nothing
                Else
                    If Me.m_ImageDisabled Is Nothing Then
                        Me.m_ImageDisabled = TImageConverter.GrayImage(Me.m_Image, Me.Style.Interior.Color)
                    End If
                    Return Me.m_ImageDisabled
                End If
            End If
        End Function

        ''' <summary>
        ''' The base class handles the click first. The two item names here must match the names the
        ''' menus register, and e.Cancel marks the click as handled.
        ''' </summary>
        Public Overrides Sub OnClickContextMenuItem(ByVal sender As Object, ByVal e As MenuArgs)
            Call MyBase.OnClickContextMenuItem(sender, e)
            Select Case e.MenuItem.Name
                Case "PasteImage"
                    Call Me.PasteImage()
                    e.Cancel = True
                Case "AddPictureFromFile"
                    Call Me.AddPictureFromFile()
                    e.Cancel = True
            End Select
        End Sub

        ''' <summary>
        ''' Skips the rebuild when there is no root or when this shape already owns the menus.
        ''' Otherwise it replaces the variable menu group with a single "AddPictureFromFile" item,
        ''' whose title depends on the root's language.
        ''' </summary>
        Public Overrides Sub ManagePopupMenus(ByVal tMouseLocation As Point)
            Dim oMenuGroup As MenuGroup
            Dim oResMgr As MyResManager
            Dim sTitle As String

            If Not Me.HasRoot Then Return
            If Me.Root.MenuManager.CurrentShape Is Me Then Return
            Call MyBase.ManagePopupMenus(tMouseLocation)

            oMenuGroup = Me.Root.MenuManager.VariableMenus
            Call oMenuGroup.Clear()
            oResMgr = New MyResManager(CByte(Me.Root.Language))
            sTitle = IIf(Me.Root.Language = NetRptLanguage.China, "从文件添加图片", "Add Picture from File")
            Call oMenuGroup.Add("AddPictureFromFile", sTitle, "")
            oMenuGroup.Visible = True
            oMenuGroup = Nothing
        End Sub

        ''' <summary>
        ''' An empty path from the file dialog means nothing is loaded. On a load error a message
        ''' box is shown and the previous image is kept. It assigns the field directly, so no
        ''' property-changed notification is raised here.
        ''' </summary>
        Public Sub AddPictureFromFile()
            Dim sFile As String

            sFile = Me.Root.GetOpenFile
            If Len(sFile) > 0 Then
                Try
                    Me.m_Image = Image.FromFile(sFile)
                    If Not Me.m_ImageDisabled Is Nothing Then
                        Me.m_ImageDisabled.Dispose()
                        Me.m_ImageDisabled = Nothing
                    End If
                Catch ex As Exception
                    Call MsgBox(ex.Message, MsgBoxStyle.Critical, "Error in loading Image")
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Replaces the image with whatever the clipboard holds, then drops the cached gray copy
        ''' and refreshes the root even if the paste failed.
        ''' </summary>
        Public Sub PasteImage()
            Try
                Me.m_Image = Clipboard.GetImage
                If Not Me.m_ImageDisabled Is Nothing Then
                    Me.m_ImageDisabled.Dispose()
                    Me.m_ImageDisabled = Nothing
                End If
            Catch ex As Exception
                Call MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
            Call Me.Root.RefreshMe()
        End Sub

        Public Property Image() As System.Drawing.Image
            Get
                Return Me.m_Image
            End Get
            Set(ByVal Value As System.Drawing.Image)
                Dim oOldValue As Image
                Dim oArgs As RptPropertyChangedArgs

                ' Only the same non-null instance is ignored; assigning Nothing over Nothing still
                ' runs the rest of the setter.
                If Me.m_Image IsNot Nothing AndAlso Me.m_Image Is Value Then Return
                oOldValue = Me.m_Image
                Me.m_Image = Value

                ' While disabled, the gray copy is rebuilt right away from the new image. While
                ' enabled, it is only dropped, and pGetDrawingImage rebuilds it when needed.
                If Not Me.Enabled Then
                    If Not Me.m_ImageDisabled Is Nothing Then
                        Me.m_ImageDisabled.Dispose()
                        Me.m_ImageDisabled = Nothing
                    End If
                    Me.m_ImageDisabled = TImageConverter.GrayImage(Me.m_Image, Me.Style.Interior.Color)
                Else
                    If Not Me.m_ImageDisabled Is Nothing Then
                        Me.m_ImageDisabled.Dispose()
                        Me.m_ImageDisabled = Nothing
                    End If
                End If

                ' Change notifications go to the root only when the shape has a parent and is not
                ' inside an update block; the other setters follow the same rule and skip equal
                ' values.
                If Me.HasParent AndAlso Not Me.IsUpdating Then
                    oArgs = New RptPropertyChangedArgs( _
                                            Me, _
                                            "Image", _
                                            oOldValue, _
                                            Value)
                    Call Me.Root.OnShapePropertyChanged(oArgs)
                End If
            End Set
        End Property


        Public Property DisplayStyle() As lbDrawEngine.Enums.NetRptDisplayStyle
            Get
                Return Me.m_DisplayStyle
            End Get
            Set(ByVal Value As lbDrawEngine.Enums.NetRptDisplayStyle)
                Dim oOldValue As NetRptDisplayStyle
                Dim oArgs As RptPropertyChangedArgs

                If Me.m_DisplayStyle <> Value Then
                    oOldValue = Me.m_DisplayStyle
                    Me.m_DisplayStyle = Value
                    If Me.HasParent AndAlso Not Me.IsUpdating Then
                        oArgs = New RptPropertyChangedArgs( _
                                                Me, _
                                                "DisplayStyle", _
                                                oOldValue, _
                                                Value)
                        Call Me.Root.OnShapePropertyChanged(oArgs)
                    End If
                End If
            End Set
        End Property


        Public Property ImageAlign() As lbDrawEngine.Enums.NetRptImageAlign
            Get
                Return Me.m_ImageAlign
            End Get
            Set(ByVal Value As lbDrawEngine.Enums.NetRptImageAlign)
                Dim oOldValue As NetRptImageAlign
                Dim oArgs As RptPropertyChangedArgs

                If Me.m_ImageAlign <> Value Then
                    oOldValue = Me.m_ImageAlign
                    Me.m_ImageAlign = Value
                    If Me.HasParent AndAlso Not Me.IsUpdating Then
                        oArgs = New RptPropertyChangedArgs( _
                                                Me, _
                                                "ImageAlign", _
                                                oOldValue, _
                                                Value)
                        Call Me.Root.OnShapePropertyChanged(oArgs)
                    End If
                End If
            End Set
        End Property

        Public Property BorderDisplayMode() As lbDrawEngine.Enums.NetRptBorderDisplayMode
            Get
                Return Me.m_BorderDisplayMode
            End Get
            Set(ByVal Value As lbDrawEngine.Enums.NetRptBorderDisplayMode)
                Dim oOldValue As NetRptBorderDisplayMode
                Dim oArgs As RptPropertyChangedArgs

                If Me.m_BorderDisplayMode <> Value Then
                    oOldValue = Me.m_BorderDisplayMode
                    Me.m_BorderDisplayMode = Value
                    If Me.HasParent AndAlso Not Me.IsUpdating Then
                        oArgs = New RptPropertyChangedArgs( _
                                                Me, _
                                                "BorderDisplayMode", _
                                                oOldValue, _
                                                Value)
                        Call Me.Root.OnShapePropertyChanged(oArgs)
                    End If
                End If
            End Set
        End Property

        Public Property ImageScaling() As lbDrawEngine.Enums.NetRptImageScaling
            Get
                Return Me.m_ImageScaling
            End Get
            Set(ByVal Value As lbDrawEngine.Enums.NetRptImageScaling)
                Dim oOldValue As NetRptImageScaling
                Dim oArgs As RptPropertyChangedArgs

                If Me.m_ImageScaling <> Value Then
                    oOldValue = Me.m_ImageScaling
                    Me.m_ImageScaling = Value
                    If Me.HasParent AndAlso Not Me.IsUpdating Then
                        oArgs = New RptPropertyChangedArgs( _
                                                Me, _
                                                "ImageScaling", _
                                                oOldValue, _
                                                Value)
                        Call Me.Root.OnShapePropertyChanged(oArgs)
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Reads fields in the order Write stores them: base data, four enum bytes, an Int32
        ''' length, then that many image bytes. The byte order must stay in step with Write.
        ''' </summary>
        Public Overloads Overrides Sub Read(ByVal rd As BinaryReader)
            Dim bytes As Byte()
            Dim igr As Integer
            Dim imgstream As lbcMemoryReader

            Call MyBase.Read(rd)
            Me.m_DisplayStyle = rd.ReadByte()
            Me.m_ImageAlign = rd.ReadByte
            Me.m_ImageScaling = rd.ReadByte()
            Me.m_BorderDisplayMode = rd.ReadByte()

            igr = rd.ReadInt32
            ' Only payloads above zero and below 10485760 bytes are decoded. The decoded image is
            ' copied into a new Bitmap so the loaded image and its memory stream can be disposed
            ' without affecting m_Image.
            If igr > 0 AndAlso igr < 10485760 Then
                bytes = rd.ReadBytes(igr)
                imgstream = New lbcMemoryReader(bytes)
                Dim oLoaded As Image = Image.FromStream(imgstream.MemStream)
                Me.m_Image = New Bitmap(oLoaded)
                oLoaded.Dispose()
                imgstream.Dispose()
            ElseIf igr > 0 Then
                bytes = rd.ReadBytes(igr)
            End If
        End Sub

        ''' <summary>
        ''' Writes the base data, the four settings as single bytes, then the image length and BMP
        ''' bytes. A length of 0 is written when there is no image, when NotSaveImage is set, or
        ''' when encoding fails.
        ''' </summary>
        Public Overloads Overrides Sub Write(ByVal wt As BinaryWriter)
            Dim bytes As Byte()
            Dim mstream As lbcMemoryWriter
            Dim nDataSize As Integer = 0

            Call MyBase.Write(wt)
            wt.Write(CByte(Me.m_DisplayStyle))
            wt.Write(CByte(Me.m_ImageAlign))
            wt.Write(CByte(Me.m_ImageScaling))
            wt.Write(CByte(Me.m_BorderDisplayMode))

            bytes = Nothing
            If Me.m_Image IsNot Nothing AndAlso Not Me.NotSaveImage Then
                mstream = New lbcMemoryWriter(1024)
                Try
                    ' The image is saved from a fresh copy rather than from m_Image itself, and
                    ' the copy is disposed right after it is encoded.
                    Dim oNewImg As Image = Me.CreateImageCopy(Me.m_Image)
                    oNewImg.Save(mstream.MemStream, Drawing.Imaging.ImageFormat.Bmp)
                    oNewImg.Dispose()

                    bytes = mstream.MemStream.ToArray
                    nDataSize = bytes.GetLength(0)
                Catch ex As Exception
                    Call MsgBox(ex.Message, MsgBoxStyle.Critical)
                    nDataSize = 0
                Finally
                    ' The length is written in Finally, so a failed encode still leaves a 0 length
                    ' in the stream and Read stays aligned.
                    Call wt.Write(nDataSize)
                    If nDataSize > 0 Then
                        Call wt.Write(bytes)
                    End If
                    Call mstream.Dispose()
                End Try
            Else
                wt.Write(nDataSize)
            End If
        End Sub

        ''' <summary>
        ''' Returns a new bitmap of the source's pixel size with the source drawn at the origin; the
        ''' caller owns it and must dispose it.
        ''' </summary>
        Public Function CreateImageCopy(ByVal oSourceImage As System.Drawing.Image) As System.Drawing.Image
            Dim bmp As New Bitmap(oSourceImage.Width, oSourceImage.Height)
            Dim g As Graphics = Graphics.FromImage(bmp)
            g.DrawImageUnscaled(oSourceImage, 0, 0)
            g.Dispose()
            Return bmp
        End Function

        Public Overrides Sub OnMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
            Call MyBase.OnMouseDoubleClick(sender, e)
            Try
            Catch ex As Exception
                Call MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        End Sub

        ''' <summary>
        ''' Paints the selection outline in the mark color by setting every border to that color,
        ''' keeping the left border's style and weight. The original color is restored in Finally
        ''' even if painting throws, and exceptions are swallowed.
        ''' </summary>
        Public Overrides Sub PaintSelectedMarks(ByVal e As elriRel.ReportDrawArgs)
            Dim oStyle As Style
            Dim zoom As Single
            Dim rectClient As Rectangle
            Dim clrOld As Color
            Dim clrNew As Color
            Dim oExView As elriRel.IExtendedDrawing

            If Not Me.HasSelectedMarks Then Return
            oStyle = Me.Style
            zoom = Me.Root.Zoom
            ' Uses the drawing rect of the arguments, shrunk by one pixel like the outline in
            ' OnPaint.
            rectClient = e.DrawingRect
            rectClient.Width -= 1
            rectClient.Height -= 1

            clrOld = oStyle.LeftBorder.Color
            Try
                clrNew = Me.GetMarkBackColor
                oExView = e.ExtendedDrawing
                Call oStyle.SetBorders( _
                                clrNew, _
                                oStyle.LeftBorder.Style, _
                                oStyle.LeftBorder.Weight)
                If Me.Selected Then
                    Call oExView.PaintRoundedRect( _
                                e, _
                                oStyle, _
                                rectClient, _
                                CInt(Me.Radius * zoom), _
                                "")
                Else
                    Call oExView.PaintRoundedRect( _
                                e, _
                                oStyle, _
                                rectClient, _
                                CInt(Me.Radius * zoom), _
                                "")
                End If
                oExView = Nothing
            Catch ex As Exception

            Finally
                Call oStyle.SetBorders( _
                                clrOld, _
                                oStyle.LeftBorder.Style, _
                                oStyle.LeftBorder.Weight)
            End Try
        End Sub


    End Class

End Namespace
