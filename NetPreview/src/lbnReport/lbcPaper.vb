' Describes a sheet of paper in two linked forms: a millimetre size and a size in the current page
' unit. SetPaper is the single place where both are recomputed, from the paper type, unit, custom
' size and orientation. The PaperType, PageUnit, Orientation and custom-size setters all route
' through SetPaper. Every unit conversion goes through millimetres: To_mmX and To_mmY map into
' millimetres, ToUserX and ToUserY map out, and ConvertUserX and ConvertUserY chain the two.
' Changes raise PageSettingChanged unless a BeginUpdating/EndUpdating block is open.
' lbcPrinterPaper and lbcScreenPaper set a fixed unit, and for the printer a 100 DPI resolution,
' on top of a document paper.
Imports System.IO
Imports System.Drawing.Printing

Imports NetPreview.lbnReport.util

Namespace lbnReport

Public Class lbcPaper
    Implements IReadWrite

    ''' <summary>
    ''' These are fixed conversion factors: 2.54 cm per inch and 567 twips per centimetre. The PDF
    ''' factors scale the PDF unit relative to the DPI-based units.
    ''' </summary>
    Public Const C_CmPerInch As Single = 2.54F
    Public Const C_TwipPerCM As Single = 567.0F
    Public Const C_PDFXZoomFt As Single = 0.7496535F
    Public Const C_PDFYZoomFt As Single = 0.750098F

    Public TwipsPerPixelY As Single = 17.0F
    Public TwipsPerPixelX As Single = 19.0F '1个屏幕Pixel = 19.00Twip

    Public Const C_DpiX As Single = 96.0F
    Public Const C_DpiY As Single = 96.0F

    ''' <summary>
    ''' Together with m_HeightOnMM, this is the physical size in millimetres. SetPaper keeps it in
    ''' step with m_Width and m_Height, which hold the same size in m_PageUnit.
    ''' </summary>
    Protected m_WidthOnMM As Single = 0.0F '串行号，用于控制实际打印是放大还是缩小，应当与WidthOnMM相同（可能有0.01MM的精度问题）
    Protected m_HeightOnMM As Single = 0.0F
    Protected m_Width As Single    'm_Width,m_Height必须在m_WidthOnMM,m_HeightOnMM和PageUnit,PaperType都确定之后才能确定
    Protected m_Height As Single
    Protected m_Orientation As Integer = PrinterOrientation.Portrait '纸张方向
    Protected m_PageUnit As lbePageUnit = lbePageUnit.smFont '页面单位
    Protected m_PaperType As lbePaperType = lbePaperType.ptA4 '页面类型
    '---为兼容PDF转换，运算量，以后改为Font-Dpi
    Public DpiX As Single = C_DpiX
    Public DpiY As Single = C_DpiY
    '---主要是防止重入
    Private _Updating As Integer = 0
    '---使用Event造成的垃圾回收问题，由于添加入了ENCList，所以需要添加WeakReference;sender置空，不见得行，
    Public Event PageSettingChanged()
    ''' <summary>
    ''' Nothing is raised while an update block is open, so several changes inside one block produce
    ''' at most one event at the end.
    ''' </summary>
    Friend Sub OnPageSettingChanged()
        If _Updating <= 0 Then
            RaiseEvent PageSettingChanged()
        End If
    End Sub
    Friend Sub BeginUpdating()
        _Updating += 1
    End Sub
    ''' <summary>
    ''' The event fires only when the count returns to zero and bForceRefresh is True. A block
    ''' closed without forcing stays silent, even if the paper changed inside it.
    ''' </summary>
    Friend Sub EndUpdating(Optional ByVal bForceRefresh As Boolean = False)
        _Updating -= 1
        If _Updating <= 0 AndAlso bForceRefresh Then
            OnPageSettingChanged()
        End If
    End Sub
    Public Property Orientation() As Integer
        Get
            Return m_Orientation
        End Get
        Set(ByVal Value As Integer)
            If m_Orientation = Value Then Return
            ' SetPaper swaps the stored width and height to match the new orientation and already
            ' stores it; the assignment that follows writes the same value.
            SetPaper(PaperType, PageUnit, PageSize, Value)
            m_Orientation = Value
        End Set
    End Property

    '----------------------------------
    Public Overridable Sub CopyFrom(ByVal oPaper As lbcPaper)
        With oPaper
            m_WidthOnMM = .WidthOnMM
            m_HeightOnMM = .HeightOnMM
            m_PageUnit = .PageUnit
            m_PaperType = .PaperType
            m_Orientation = .Orientation

            m_Width = .Width
            m_Height = .Height
        End With
    End Sub
    '-----------------------------
    Public Function DataLen() As Integer
        Dim SngTmp As Single = 1.0
        Return Len(SngTmp) * 8 + 2 + 4
    End Function
    Public Overridable Sub Read(ByVal rd As BinaryReader) Implements IReadWrite.Read
        m_WidthOnMM = rd.ReadSingle()
        m_HeightOnMM = rd.ReadSingle()
        m_Width = rd.ReadSingle()
        m_Height = rd.ReadSingle()
        m_PageUnit = rd.ReadByte()
        m_PaperType = rd.ReadByte()
        m_Orientation = rd.ReadInt32()
    End Sub
    ''' <summary>
    ''' Field order must match Read exactly: four Singles, then the unit and type as one byte each,
    ''' then the orientation as an Int32.
    ''' </summary>
    Public Overridable Sub Write(ByVal wt As BinaryWriter) Implements IReadWrite.Write
        wt.Write(m_WidthOnMM)
        wt.Write(m_HeightOnMM)
        wt.Write(m_Width)
        wt.Write(m_Height)
        wt.Write(CByte(m_PageUnit))
        wt.Write(CByte(m_PaperType))
        wt.Write(m_Orientation)
    End Sub
    '--------------------------------
    Public ReadOnly Property WidthOnMM() As Single
        Get
            ' Two-decimal rounding smooths out Single noise, so values such as 210 mm compare as
            ' expected. F_GetWidth and F_GetHeight return the unrounded stored sizes.
            WidthOnMM = Math.Round(m_WidthOnMM, 2)
        End Get
    End Property
    Public ReadOnly Property HeightOnMM() As Single
        Get
            HeightOnMM = Math.Round(m_HeightOnMM, 2)
        End Get
    End Property
    '------------------------------------------------------------------
    Friend Sub F_SetCustomSize(ByVal fWidth As Single, ByVal fHeight As Single)
        If PaperType <> lbePaperType.ptCustom Then Exit Sub
        SetPaper(PaperType, PageUnit, New SizeF(fWidth, fHeight), Orientation)
    End Sub
    Public ReadOnly Property Width() As Single
        Get
            Width = Math.Round(m_Width, 2)
        End Get
    End Property
    Public ReadOnly Property Height() As Single
        Get
            Height = Math.Round(m_Height, 2)
        End Get
    End Property
    Friend ReadOnly Property F_GetHeight() As Single
        Get
            Return m_Height
        End Get
    End Property
    Friend ReadOnly Property F_GetWidth() As Single
        Get
            Return m_Width
        End Get
    End Property
    '供Excel缩放使用
    Default Public ReadOnly Property WidthAfterZoom(ByVal dZoom As Double) As Single
        Get
            WidthAfterZoom = m_Width * dZoom
        End Get
    End Property
    Public ReadOnly Property HeightAfterZoom(ByVal dZoom As Double) As Single
        Get
            HeightAfterZoom = m_Height * dZoom
        End Get
    End Property
    '--------------------------------------------------------------------
    Public Property PaperType() As lbePaperType
        Get
            Return m_PaperType
        End Get
        Set(ByVal Value As lbePaperType)
            ' The type is stored first, but SetPaper stores it again. For a fixed type, the passed
            ' size is ignored in favour of the standard millimetre size.
            If m_PaperType = Value Then Exit Property
            m_PaperType = Value
            SetPaper(Value, PageUnit, New SizeF(m_Width, m_Height), Orientation)
        End Set
    End Property

    Public Property PageUnit() As lbePageUnit
        Get
            Return m_PageUnit
        End Get
        Set(ByVal Value As lbePageUnit)
            If m_PageUnit = Value Then Exit Property
            ' The current size is converted from the old unit into the new one before SetPaper
            ' runs. This keeps a custom paper the same physical size. For example, 21 CM becomes
            ' 210 MM.
            SetPaper(PaperType, Value, New SizeF(ConvertUserX(m_Width, m_PageUnit, Value), ConvertUserY(m_Height, m_PageUnit, Value)), Orientation)
            m_PageUnit = Value
        End Set
    End Property

    Public ReadOnly Property PageSize() As SizeF
        Get
            Return New SizeF(Width, Height)
        End Get
    End Property
    '------------------------------------------------------------------
    Public Function ParseSizeUnit(ByVal sSizeWithUnit As String, ByRef rtUnit As lbePageUnit, ByRef rtSize As Single) As Boolean
        Dim sOriginSize As String
        Dim sTmp As String, sNum As String, sUnit As String, sUp As String, sDown As String
        Dim dSize As Single
        Dim bMeetUnit As Boolean
        sOriginSize = Trim(sSizeWithUnit)
        sNum = ""
        sUnit = ""
        bMeetUnit = False
        dSize = 0
        Dim i As Integer
        For i = Len(sOriginSize) To 1 Step -1
            sTmp = Mid(sOriginSize, i, 1)
            If bMeetUnit = True Then
                If IsNumeric(sTmp) Then
                    sNum = Left(sOriginSize, i)
                    sUnit = Right(sOriginSize, Len(sOriginSize) - i)
                    Exit For
                End If
            Else
                If IsNumeric(sTmp) = False And sTmp <> "/" And sTmp <> "." Then bMeetUnit = True
            End If
        Next

        ' If no digit precedes the unit, the whole text is taken as the unit. For example, "cm"
        ' gives smCM with a size of 0.
        If bMeetUnit AndAlso Len(sUnit) < 1 Then sUnit = sOriginSize

        If bMeetUnit = False Then sNum = sOriginSize
        sNum = Trim(sNum)

        ' A fraction is divided out, and a zero or non-numeric denominator yields 0 rather than an
        ' error. The function returns True in every case, so a size of 0 or smNone is the only
        ' sign that parsing failed.
        If InStr(sNum, "/", vbTextCompare) > 0 Then
            sUp = mdlMyFuncs.LeftString(sNum, "/")
            sDown = mdlMyFuncs.RightString(sNum, "/")
            If IsNumeric(sUp) AndAlso IsNumeric(sDown) Then
                If CDbl(sDown) <> 0 Then
                    dSize = CDbl(sUp) / CDbl(sDown)
                Else
                    dSize = 0
                End If
            End If
        Else
            sUp = sNum
            If IsNumeric(sUp) Then
                dSize = CDbl(sUp)
            Else
                dSize = 0
            End If
        End If

        rtSize = dSize
        sUnit = UCase(Trim(sUnit))
        Select Case sUnit
            Case "CM"
                rtUnit = CType(lbePageUnit.smCM, lbePageUnit)
            Case "MM"
                rtUnit = CType(lbePageUnit.smMM, lbePageUnit)
            Case "INCH"
                rtUnit = CType(lbePageUnit.smInch, lbePageUnit)
            Case "TWIP"
                rtUnit = CType(lbePageUnit.smTwip, lbePageUnit)
            Case "FONT"
                rtUnit = CType(lbePageUnit.smFont, lbePageUnit)
            Case "POINT"
                rtUnit = CType(lbePageUnit.smPoint, lbePageUnit)
            Case "DPI"
                rtUnit = CType(lbePageUnit.smDpi, lbePageUnit)
            Case "PIXEL"
                rtUnit = CType(lbePageUnit.smPixel, lbePageUnit)
            Case "PDF"
                rtUnit = CType(lbePageUnit.smPDF, lbePageUnit)
            Case Else
                rtUnit = lbePageUnit.smNone
        End Select

        Return True
    End Function

    Public Function GetUnitText() As String
        Select Case m_PageUnit
            Case lbePageUnit.smCM
                GetUnitText = "CM"
            Case lbePageUnit.smInch
                GetUnitText = "INCH"
            Case lbePageUnit.smMM
                GetUnitText = "MM"
            Case lbePageUnit.smNone
                GetUnitText = "None"
            Case lbePageUnit.smPixel
                GetUnitText = "PIXEL"
            Case lbePageUnit.smTwip
                GetUnitText = "TWIP"
            Case lbePageUnit.smFont
                GetUnitText = "FONT"
            Case lbePageUnit.smDpi
                GetUnitText = "DPI"
            Case lbePageUnit.smPoint
                GetUnitText = "POINT"
            Case lbePageUnit.smPDF
                GetUnitText = "PDF"
            ' Any other unit value is reported as "MM".
            Case Else
                GetUnitText = "MM"
        End Select
    End Function

    '--------------------------------------------------------
    Public Function GetXFrom(ByVal fSourX As Single, ByVal oSourScaleMode As lbePageUnit) As Single
        Return ConvertUserX(fSourX, oSourScaleMode, m_PageUnit)
    End Function
    Public Function GetYFrom(ByVal fSourY As Single, ByVal oSourScaleMode As lbePageUnit) As Single
        Return ConvertUserY(fSourY, oSourScaleMode, m_PageUnit)
    End Function
    Public Function GetRectFrom(ByVal tSourRect As RectangleF, ByVal oSourScaleMode As lbePageUnit) As RectangleF
        Return ConvertRectF(tSourRect, oSourScaleMode, m_PageUnit)
    End Function
    Public Function GetRectFrom(ByVal oSourScaleMode As lbePageUnit, ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single) As RectangleF
        ' The rectangle is given by its corners: X2 and Y2 are the right and bottom edges, not a
        ' width and height.
        Dim tRect As RectangleF = RectangleF.FromLTRB(X1, Y1, X2, Y2)
        Return GetRectFrom(tRect, oSourScaleMode)
    End Function

    '----------------------------------------------------------
    Public Sub SetPaper(ByVal newPaperType As lbePaperType, ByVal newPageUnit As lbePageUnit, ByVal newPageSize As SizeF, ByVal newOrientation As Integer)
        Dim fTmp As Single
        '先计算出Original Size Mm
        Select Case newPaperType
            Case lbePaperType.ptA3
                m_WidthOnMM = 297
                m_HeightOnMM = 420
            Case lbePaperType.ptLegal
                m_WidthOnMM = 215.9F
                m_HeightOnMM = 355.6F
            Case lbePaperType.ptA4
                m_WidthOnMM = 210
                m_HeightOnMM = 297
            Case lbePaperType.ptA5
                m_WidthOnMM = 148
                m_HeightOnMM = 210
            Case lbePaperType.ptLetter
                m_WidthOnMM = 215.9F
                m_HeightOnMM = 279.4F
            Case lbePaperType.ptCustom
                m_WidthOnMM = To_mmX(newPageSize.Width, newPageUnit)
                m_HeightOnMM = To_mmY(newPageSize.Height, newPageUnit)
            Case lbePaperType.ptExecutive
                m_WidthOnMM = 184.15F
                m_HeightOnMM = 266.7F
        End Select
        'ap_Width height中是存放相对Page.Unit的值
        If newPaperType = lbePaperType.ptCustom Then
            m_Width = Math.Round(newPageSize.Width, 2)
            m_Height = Math.Round(newPageSize.Height, 2)
        Else
            ' Example: A4 in the Font unit at 96 DPI gives 210 / 25.4 × 96 = 793.7 wide and 297 /
            ' 25.4 × 96 ≈ 1122.52 high.
            m_Width = Math.Round(ToUserX(m_WidthOnMM, newPageUnit), 2)
            m_Height = Math.Round(ToUserY(m_HeightOnMM, newPageUnit), 2)
        End If
        '----
        If newOrientation = PrinterOrientation.Landscape Then
            If m_WidthOnMM < m_HeightOnMM Then '横向
                fTmp = m_WidthOnMM
                m_WidthOnMM = m_HeightOnMM
                m_HeightOnMM = fTmp
            End If
            If m_Width < m_Height Then '横向
                fTmp = m_Height
                m_Height = m_Width
                m_Width = fTmp
            End If
        Else
            If m_WidthOnMM > m_HeightOnMM Then '纵向
                fTmp = m_WidthOnMM
                m_WidthOnMM = m_HeightOnMM
                m_HeightOnMM = fTmp
            End If
            If m_Width > m_Height Then '纵向
                fTmp = m_Height
                m_Height = m_Width
                m_Width = fTmp
            End If
        End If
        m_Orientation = newOrientation
        m_PaperType = newPaperType
        m_PageUnit = newPageUnit
        ' The event is raised only after every field is updated, so handlers see a consistent
        ' paper.
        OnPageSettingChanged()
    End Sub
    Public Sub SetPaper(ByVal ePaperType As lbePaperType, ByVal fWidth As Single, ByVal fHeight As Single)
        SetPaper(ePaperType, PageUnit, New SizeF(fWidth, fHeight), Orientation)
    End Sub
    '主要是用于复制,保证提供的Width&Height宽于Height
    Public Sub New(ByVal ePaper As lbePaperType, ByVal nScaleMode As lbePageUnit, ByVal tCustomSize As SizeF, ByVal nOrientation As Integer)
        SetPaper(ePaper, nScaleMode, tCustomSize, nOrientation)
    End Sub
    Public Sub New(ByVal oSourPaper As lbcPaper)
        CopyFrom(oSourPaper)
    End Sub
    ''' <summary>
    ''' Leaves every size at 0 until SetPaper, CopyFrom or Read fills them in.
    ''' </summary>
    Public Sub New()
    End Sub
    '--------------------------------------------------------
    Public Function To_mmX(ByVal X As Single, ByVal ePageUnit As lbePageUnit) As Single
        Dim SngX As Single
        Select Case ePageUnit
            Case lbePageUnit.smCM
                SngX = X * 10.0  'CM->MM
            Case lbePageUnit.smInch
                SngX = X * C_CmPerInch * 10.0 'mm Inch->CM->MM
            Case lbePageUnit.smMM
                SngX = X 'mm
            Case lbePageUnit.smNone 'Printer_Paper unit=None
                SngX = X 'mm
            Case lbePageUnit.smPixel
                SngX = X 'mm Printer_Paper unit=Pixel
            Case lbePageUnit.smTwip
                SngX = X / C_TwipPerCM * 10.0 'mm. Twip->CM->MM
            Case lbePageUnit.smFont
                SngX = X / DpiX * C_CmPerInch * 10.0 'mm
            Case lbePageUnit.smDpi
                SngX = X / DpiX * C_CmPerInch * 10.0 'mm
            Case lbePageUnit.smPoint
                SngX = X / DpiX * C_CmPerInch * 10.0 'mm
            Case lbePageUnit.smPDF
                ' The PDF unit divides by its zoom factor here, and ToUserX multiplies by the same
                ' factor, so a round trip returns the starting value.
                SngX = X / DpiX * C_CmPerInch * 10.0 / C_PDFXZoomFt 'mm
            Case Else
                SngX = X
        End Select
        To_mmX = SngX

    End Function
    Public Function To_mmY(ByVal Y As Single, ByVal ePageUnit As lbePageUnit) As Single
        Dim SngY As Single
        Select Case ePageUnit
            Case lbePageUnit.smCM
                SngY = CSng(Y * 10.0)  'CM->MM
            Case lbePageUnit.smInch
                SngY = CSng(Y * C_CmPerInch * 10.0) 'mm Inch->CM->MM
            Case lbePageUnit.smMM
                SngY = Y 'mm
            Case lbePageUnit.smNone 'Printer_Paper unit=None
                SngY = Y 'mm
            Case lbePageUnit.smPixel
                SngY = Y 'mm
            Case lbePageUnit.smTwip
                SngY = CSng(Y / C_TwipPerCM * 10.0) 'mm. Twip->CM->MM
            Case lbePageUnit.smFont
                SngY = CSng(Y / DpiY * C_CmPerInch * 10.0) 'mm
            Case lbePageUnit.smDpi
                SngY = CSng(Y / DpiY * C_CmPerInch * 10.0) 'mm
            Case lbePageUnit.smPoint
                SngY = CSng(Y / DpiY * C_CmPerInch * 10.0) 'mm
            Case lbePageUnit.smPDF
                SngY = CSng(Y / DpiY * C_CmPerInch * 10.0 / C_PDFYZoomFt) 'mm
            Case Else
                SngY = Y
        End Select
        To_mmY = SngY
    End Function

    ''' <summary>
    ''' This is the inverse of To_mmX for each unit. It uses the same DpiX, so converting a value to
    ''' millimetres and back with unchanged DPI gives the original value, apart from Single
    ''' rounding.
    ''' </summary>
    Public Function ToUserX(ByVal fMMX As Single, ByVal eUserUnit As lbePageUnit) As Single
        Dim SngPsrX As Single
        'mm-->
        Select Case eUserUnit
            Case lbePageUnit.smCM
                SngPsrX = CSng(fMMX / 10.0)
            Case lbePageUnit.smInch
                SngPsrX = CSng(fMMX / 10.0 / 2.54F) 'Inch
            Case lbePageUnit.smMM
                SngPsrX = fMMX
            Case lbePageUnit.smNone 'Printer_Paper unit=None
                SngPsrX = fMMX 'mm
            Case lbePageUnit.smPixel
                SngPsrX = fMMX 'main Printer_Paper unit=Pixel
            Case lbePageUnit.smTwip
                SngPsrX = CSng(fMMX / 10.0 * C_TwipPerCM)
            Case lbePageUnit.smFont
                SngPsrX = CSng(fMMX / 10.0 / 2.54F * DpiX) 'mm/CM/InchX-> Font
            Case lbePageUnit.smDpi
                SngPsrX = CSng(fMMX / 10.0 / 2.54F * DpiX) 'mm/CM/InchX-> Font
            Case lbePageUnit.smPoint
                SngPsrX = CSng(fMMX / 10.0 / 2.54F * DpiX) 'mm/CM/InchX-> Font
            Case lbePageUnit.smPDF
                SngPsrX = CSng(fMMX / 10.0 / 2.54F * DpiX * C_PDFXZoomFt) 'mm/CM/InchX-> Font
            Case Else
                SngPsrX = fMMX
        End Select
        ToUserX = SngPsrX
    End Function

    Public Function ToUserY(ByVal fMMY As Single, ByVal eUserUnit As lbePageUnit) As Single
        Dim SngPsrY As Single
        'mm-->
        Select Case eUserUnit
            Case lbePageUnit.smCM
                SngPsrY = CSng(fMMY / 10.0)
            Case lbePageUnit.smInch
                SngPsrY = CSng(fMMY / 10.0 / 2.54F)
            Case lbePageUnit.smMM
                SngPsrY = fMMY
            Case lbePageUnit.smNone 'Printer_Paper unit=None
                SngPsrY = fMMY 'mm
            Case lbePageUnit.smPixel
                SngPsrY = fMMY 'main Printer_Paper unit=Pixel
            Case lbePageUnit.smTwip
                SngPsrY = CSng(fMMY / 10.0 * C_TwipPerCM)
            Case lbePageUnit.smFont
                SngPsrY = CSng(fMMY / 10.0 / 2.54F * DpiY) 'mm/CM/InchY-> Font
            Case lbePageUnit.smDpi
                SngPsrY = CSng(fMMY / 10.0 / 2.54F * DpiY) 'mm/CM/InchY-> Font
            Case lbePageUnit.smPoint
                SngPsrY = CSng(fMMY / 10.0 / 2.54F * DpiY) 'mm/CM/InchY-> Font
            Case lbePageUnit.smPDF
                SngPsrY = CSng(fMMY / 10.0 / 2.54F * DpiY * C_PDFYZoomFt) 'mm/CM/InchY-> Font
            Case Else
                SngPsrY = fMMY
        End Select
        ToUserY = SngPsrY
    End Function


    ''' <summary>
    ''' Every conversion goes through millimetres, so any two supported units convert to each other.
    ''' For example, 1 INCH becomes 25.4 mm, and 25.4 mm becomes 96 Font units at 96 DPI.
    ''' </summary>
    Public Function ConvertUserX(ByVal fSourX As Single, ByVal eSourUnit As lbePageUnit, ByVal eDestUnit As lbePageUnit) As Single
        Dim fMMX As Single
        fMMX = To_mmX(fSourX, eSourUnit)
        Return ToUserX(fMMX, eDestUnit)
    End Function

    Public Function ConvertUserY(ByVal fSourY As Single, ByVal eSourUnit As lbePageUnit, ByVal eDestUnit As lbePageUnit) As Single
        Dim fMMY As Single
        fMMY = To_mmY(fSourY, eSourUnit)
        Return ToUserY(fMMY, eDestUnit)
    End Function

    ''' <summary>
    ''' The width and height are scaled with the same factors as the position; this only works
    ''' because every supported unit is linear with no offset.
    ''' </summary>
    Public Function ConvertRectF(ByVal rc As RectangleF, ByVal eSourUnit As lbePageUnit, ByVal eDestUnit As lbePageUnit) As RectangleF
        Dim X As Single
        Dim Y As Single
        Dim W As Single
        Dim H As Single
        X = ConvertUserX(rc.X, eSourUnit, eDestUnit)
        Y = ConvertUserY(rc.Y, eSourUnit, eDestUnit)
        W = ConvertUserX(rc.Width, eSourUnit, eDestUnit)
        H = ConvertUserY(rc.Height, eSourUnit, eDestUnit)
        Return New RectangleF(X, Y, W, H)
    End Function

End Class
'--------------------------------------------------------- lbcPrinterPaper 
Public Class lbcPrinterPaper
    Inherits lbcDrawingPaper
    Public Sub New(ByVal oDocumentPaper As lbcDocumentPaper)
        MyBase.New(oDocumentPaper)
        ' The unit is switched before the DPI changes, so that conversion still uses the old DPI.
        ' The final SetPaper then recomputes the size from millimetres at the new DPI.
        PageUnit = lbePageUnit.smDpi
        ' Because PageUnit was just set to smDpi, the first branch applies and both resolutions
        ' become 100.
        Select Case PageUnit
            Case lbePageUnit.smFont, lbePageUnit.smDpi
                DpiX = 100
                DpiY = 100
            Case lbePageUnit.smPoint
                DpiX = 72
                DpiY = 72
        End Select
        ' Recomputes the user-unit size from the millimetre size at 100 DPI. For example, A4
        ' becomes about 826.77 by 1169.29.
        SetPaper(PaperType, PageUnit, New SizeF(ToUserX(WidthOnMM, PageUnit), ToUserY(HeightOnMM, PageUnit)), Orientation)
    End Sub
End Class

Public Class lbcScreenPaper
    Inherits lbcDrawingPaper
    Public Sub New(ByVal oDocumentPaper As lbcDocumentPaper)
        MyBase.New(oDocumentPaper)
        ' Switches to the Font unit, so the size is re-expressed through DpiX and DpiY.
        PageUnit = lbePageUnit.smFont
    End Sub
End Class
End Namespace
