Option Strict On
Option Explicit On

Imports NetPreview.lbnReport.Graph
Imports System.IO

Namespace lbnReport.Shapes

	''' <summary>
	''' An image with an optional title band across its top, where both the title and the image
	''' bytes are stored with the shape.
	''' </summary>
	Public Class TImage : Inherits TShapeBase

		Protected m_Title As String = ""
		Protected m_Image As System.Drawing.Image

		Public Sub New(ByVal oReportManager As lbcReportManager)
			MyBase.New(oReportManager, C_Shape, C_Image)
			Style.Alignment.Vertical = Alignment.VerticalAlignment.Center
			Style.Alignment.Horizontal = Alignment.HorizontalAlignment.Center
		End Sub

		Public Property Image() As System.Drawing.Image
			Get
				Return m_Image
			End Get
			Set(ByVal Value As System.Drawing.Image)
				m_Image = Value
			End Set
		End Property

		''' <summary>
		''' Encodes the image as BMP in memory, returns the bytes and reports their count through
		''' rtBufferSize; a missing image yields Nothing and a count of 0, which tells Write to skip
		''' the bytes.
		''' </summary>
		Private Function ImageToBuffer(ByVal oImage As System.Drawing.Image, ByRef rtBufferSize As Integer) As Byte()
			If oImage Is Nothing Then
				rtBufferSize = 0
				Return Nothing
			Else
				Dim tBuffer() As Byte
				Dim mem As System.IO.MemoryStream = New System.IO.MemoryStream

				Dim Imaging As System.Drawing.Imaging.ImageFormat = System.Drawing.Imaging.ImageFormat.Bmp
				oImage.Save(mem, Imaging)
				tBuffer = mem.ToArray()

				rtBufferSize = tBuffer.GetLength(0)
				Return tBuffer
			End If
		End Function

		Friend Function BufferToImage(ByVal tBuffer() As Byte) As System.Drawing.Image
			If tBuffer Is Nothing Then
				Return Nothing
			Else
				Dim bmp As System.Drawing.Bitmap
				' The stream is left open because a Bitmap built from a stream keeps reading from
				' it for as long as the bitmap lives.
				Dim mem As System.IO.MemoryStream = New System.IO.MemoryStream(tBuffer)

				bmp = New System.Drawing.Bitmap(mem)
				Return bmp
			End If
		End Function

		Public Property AutoSize() As Boolean
			Get
				Return m_Outline.AutoSize
			End Get
			Set(ByVal data As Boolean)
				m_Outline.AutoSize = data
			End Set
		End Property

		''' <summary>
		''' Cached title height, where 0 means not yet measured; the Title setter and Read reset it
		''' so that the next paint measures again.
		''' </summary>
		Private m_tmpTitleH As Single = 0
		Private Function GetTitleHeight(ByVal dr As ShapeDrawArgs) As Single
			If m_tmpTitleH > 0 Then Return m_tmpTitleH

			Dim fnt As System.Drawing.Font
			fnt = dr.GdiManager.GetFont(Style.Font)

			Dim sz As System.Drawing.SizeF

			sz = ReportManager.Drawer.MeasureString(Title, fnt)
			' Half a unit is added to the measured height as padding, so a measured height of 12
			' gives a band of 12.5.
			m_tmpTitleH = sz.Height + 0.5F
			Return m_tmpTitleH
		End Function

		''' <summary>
		''' Only the title band is filled, and the image area below it gets no background from this
		''' method.
		''' </summary>
		Protected Overrides Sub OnFillBackgroup(ByVal dr As ShapeDrawArgs)
			Dim rct As System.Drawing.RectangleF = OnGetRootRect()
			Dim tHeight As Single

			tHeight = 0
			If Len(Title) > 0 Then
				tHeight = GetTitleHeight(dr)
				rct.Height = tHeight
				dr.ExtendedDrawing.FillRectangle(dr, rct, Style)
			End If
		End Sub

		Protected Overrides Sub OnPaintOutline(ByVal dr As ShapeDrawArgs)
			MyBase.OnPaintOutline(dr)

			' GetTitleHeight runs here even when Title is empty, but the separator line is drawn
			' only for a non-empty title.
			Dim tHeight As Single = GetTitleHeight(dr)
			If Len(Title) > 0 AndAlso tHeight > 0 Then
				Dim rct As System.Drawing.RectangleF = OnGetRootRect()
				Dim rct1 As System.Drawing.RectangleF

				' A zero-height rectangle marks a horizontal line at the bottom of the title band,
				' across the full width.
				rct1 = New System.Drawing.RectangleF(rct.X, rct.Y + tHeight, rct.Width, 0)
				dr.ExtendedDrawing.DrawLine(dr, rct1, Style)
			End If
		End Sub

		Protected Overrides Sub OnPaint(ByVal dr As ShapeDrawArgs)
			Dim tHeight As Single

			tHeight = 0
			Dim rct As System.Drawing.RectangleF = OnGetRootRect()
			Dim tBottom As Single
			tBottom = 0
			If Len(Title) > 0 Then
				tHeight = GetTitleHeight(dr)
				rct.Height = tHeight
				dr.ExtendedDrawing.DrawCellText(dr, Title, rct, Style, "")
				tBottom = rct.Bottom
			End If

			' The image area is whatever lies below the title: a root rectangle at Y 10 with
			' height 100 and a title band of 12.5 give an area starting at 22.5 with height 87.5.
			rct = OnGetRootRect()
			rct.Y = rct.Y + tHeight
			rct.Height = rct.Height - tHeight

			If Not m_Image Is Nothing Then
				' Without AutoSize the image is drawn into the whole image area.
				If Outline.AutoSize Then
					Dim tCell As lbcPaper
					Dim newL As Single
					Dim newT As Single
					Dim PageUnit As lbePageUnit

					newT = rct.Top
					newL = rct.Left
					PageUnit = ReportManager.DrawerPreview.Paper.PageUnit
					tCell = ReportManager.Paper

					Dim newW As Integer
					Dim newH As Integer

					' The pixel size of the image is converted through the report paper into the
					' preview page unit, and CInt then rounds it to whole units.
					newW = CInt(tCell.GetXFrom(m_Image.Width, PageUnit))
					newH = CInt(tCell.GetYFrom(m_Image.Height, PageUnit))
					' Each axis is decided on its own: a smaller image is placed by the style
					' alignment, and a larger one is clamped to the area size. For example, an
					' area with left 10 and width 100, a converted width of 40 and centered
					' alignment give newL = 10 + (100 - 40) / 2 = 40.
					If newH < rct.Height Then
						Select Case Style.Alignment.Vertical
							Case NetPreview.lbnReport.Alignment.VerticalAlignment.Top
								newT = rct.Top
							Case NetPreview.lbnReport.Alignment.VerticalAlignment.Bottom
								newT = rct.Bottom - newH
							Case Else
								newT = rct.Top + (rct.Height - newH) / 2
						End Select
					Else
						newH = CInt(rct.Height)
					End If

					If newW < rct.Width Then
						Select Case Style.Alignment.Horizontal
							Case NetPreview.lbnReport.Alignment.HorizontalAlignment.Left
								newL = rct.Left
							Case NetPreview.lbnReport.Alignment.HorizontalAlignment.Right
								newL = rct.Right - newW
							Case Else
								newL = rct.Left + (rct.Width - newW) / 2
						End Select
					Else
						newW = CInt(rct.Width)
					End If

					rct = New System.Drawing.RectangleF(newL, newT, newW, newH)
				End If
				dr.ExtendedDrawing.DrawImage(dr, Image, rct)
			End If
		End Sub

		Public Property Title() As String
			Get
				Return m_Title
			End Get
			Set(ByVal Value As String)
				m_Title = Value
				m_tmpTitleH = 0
			End Set
		End Property

		Public Overrides Sub Read(ByVal rd As BinaryReader)
			MyBase.Read(rd)

			Dim ImageSize As Int32

			m_Title = rd.ReadString()
			m_tmpTitleH = 0
			ImageSize = rd.ReadInt32()

			' A size of 0 or less, or of 500000000 or more, leaves the shape without an image, and
			' no image bytes are read.
			Select Case ImageSize
				Case Is <= 0
					m_Image = Nothing
				Case Is >= 500000000
					m_Image = Nothing
				Case Else
					Dim b(ImageSize - 1) As Byte
					b = rd.ReadBytes(ImageSize)
					m_Image = BufferToImage(b)
			End Select
		End Sub

		Public Overrides Sub Write(ByVal wt As BinaryWriter)
			MyBase.Write(wt)

			wt.Write(m_Title)

			Dim nLen As Integer = 0
			Dim tBuffer() As Byte = ImageToBuffer(m_Image, nLen)
			wt.Write(nLen)
			If nLen > 0 Then
				wt.Write(tBuffer)
			End If
		End Sub
	End Class
End Namespace
