' Models a page size that is stored twice, once in millimetres and once in the current page unit,
' and converts lengths between units by going through millimetres. SetPaper derives both sizes
' from the paper type, swaps them to match the orientation and raises PageSettingChanged; the
' PaperType, PageUnit and Orientation setters all go through it. BeginUpdating and EndUpdating
' hold back that event while several changes are made. Read and Write persist the same fields in a
' fixed binary layout. The printer and screen subclasses switch the unit and resolution of a paper
' built from a document paper.
Option Strict Off
Option Explicit On

Namespace lbDrawEngine.dorteVel.Shapes
Public Class lbcPaper
    Implements IReadWrite

    Public Const C_CmPerInch As Single = 2.54
    Public Const C_TwipPerCM As Single = 567
    Public TwipsPerPixelY As Single = 17
    Public TwipsPerPixelX As Single = 19
    Public Const C_DpiX As Single = 96
    Public Const C_DpiY As Single = 96

    ''' <summary>
    ''' This extra scale is applied only for the smPDF unit. ToUserX multiplies by it and To_mmX
    ''' divides by it, so a round trip returns the input.
    ''' </summary>
    Public Const C_PDFXZoomFt As Single = 0.7496535 '67 / 89.375  
    Public Const C_PDFYZoomFt As Single = 0.750098
    '=> X*C_PDFXZoomFt
    '=> Y*C_PDFYZoomFt

    '=========================================================================
    '== Cac thuoc tinh cot yeu 
    Protected m_WidthOnMM As Single = 0
    Protected m_HeightOnMM As Single = 0
    Protected m_Width As Single
    Protected m_Height As Single
    ''' <summary>
    ''' A value of 2 means the width is not less than the height; any other value means the width is
    ''' not greater than the height. SetPaper enforces this.
    ''' </summary>
    Protected m_Orientation As Integer = 1
    '=========================================================================
    Protected m_PageUnit As lbeScaleMode = lbeScaleMode.smFont
    Protected m_PaperType As lbePaperType = lbePaperType.ptA4
    ''' <summary>
    ''' Units per inch for the smFont, smDpi, smPoint and smPDF conversions. Changing them does not
    ''' rescale m_Width and m_Height; only the next SetPaper call does, which is why lbcPrinterPaper
    ''' calls it after setting them.
    ''' </summary>
    Public DpiX As Single = C_DpiX
    Public DpiY As Single = C_DpiY
    Public Event PageSettingChanged()
    ''' <summary>
    ''' The event is suppressed while any BeginUpdating call is still open. A counter pushed below
    ''' zero by extra EndUpdating calls also lets events through.
    ''' </summary>
    Friend Sub OnPageSettingChanged()
        If _Updating <= 0 Then RaiseEvent PageSettingChanged()
    End Sub

    Private _Updating As Integer = 0
    Friend Sub BeginUpdating()
        _Updating += 1
    End Sub
    ''' <summary>
    ''' Closing the last open update raises the event only when bForceRefresh is True, so changes
    ''' made while suspended are otherwise never announced.
    ''' </summary>
    Friend Sub EndUpdating(Optional ByVal bForceRefresh As Boolean = False)
        _Updating -= 1
        If _Updating <= 0 And bForceRefresh Then OnPageSettingChanged()
    End Sub
    Property Orientation() As Integer
        Get
            Return (m_Orientation)
        End Get
        Set(ByVal Value As Integer)
            ' SetPaper is given the current rounded size so that a custom paper keeps its
            ' dimensions, and it swaps width and height as needed to fit the new value.
            If (m_Orientation <> Value) Then
                SetPaper(PaperType, PageUnit, Me.PageSize, Value)
                m_Orientation = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Copies through the public properties, so sizes arrive rounded to two decimals. DpiX and DpiY
    ''' are not copied, and no PageSettingChanged event is raised.
    ''' </summary>
    Public Overridable Sub CopyFrom(ByVal oPaper As lbcPaper)

        With Me
            .m_WidthOnMM = oPaper.WidthOnMM
            .m_HeightOnMM = oPaper.HeightOnMM
            .m_PageUnit = oPaper.PageUnit
            .m_PaperType = oPaper.PaperType
            .m_Orientation = oPaper.Orientation
            .m_Width = oPaper.Width
            .m_Height = oPaper.Height
        End With
    End Sub
    ''' <summary>
    ''' Gives the byte count written by Write. Len of a Single is 4, so the four sizes take 4 * 4 =
    ''' 16, the unit and type bytes take 2 and the Int32 orientation takes 4, 22 bytes in all.
    ''' </summary>
    Public Function DataLen() As Integer
        Dim lgFloat As Single = 1
        Return (Len(lgFloat) * 4 + 2 + 4)
    End Function


    ''' <summary>
    ''' Fields are read in exactly the order Write emits them, so changing one method without the
    ''' other breaks stored data. Values are assigned directly, without SetPaper, so no event fires.
    ''' </summary>
    Public Overridable Sub Read(ByVal rd As IO.BinaryReader) Implements IReadWrite.Read
        m_WidthOnMM = rd.ReadSingle() '4
        m_HeightOnMM = rd.ReadSingle() '4
        m_Width = rd.ReadSingle() '4
        m_Height = rd.ReadSingle() '4
        m_PageUnit = rd.ReadByte()
        m_PaperType = rd.ReadByte()
        m_Orientation = rd.ReadInt32()
    End Sub
    Public Overridable Sub Write(ByVal wt As IO.BinaryWriter) Implements IReadWrite.Write
        wt.Write(m_WidthOnMM)
        wt.Write(m_HeightOnMM)
        wt.Write(m_Width)
        wt.Write(m_Height)
        ' CByte raises an overflow error when an enum value lies outside 0 to 255, so every member
        ' of either enum must stay in that range to be saved.
        wt.Write(CByte(m_PageUnit))
        wt.Write(CByte(m_PaperType))
        wt.Write(m_Orientation)
    End Sub
    ''' <summary>
    ''' The public size properties round to two decimals; F_GetWidth and F_GetHeight return the
    ''' unrounded fields.
    ''' </summary>
    ReadOnly Property WidthOnMM() As Single
        Get
            Return (System.Math.Round(m_WidthOnMM, 2))
        End Get
    End Property

    ReadOnly Property HeightOnMM() As Single
        Get
            Return (System.Math.Round(m_HeightOnMM, 2))
        End Get
    End Property

    ReadOnly Property Width() As Single
        Get
            Return (System.Math.Round(m_Width, 2))
        End Get
    End Property
    ReadOnly Property Height() As Single
        Get
            Return (System.Math.Round(m_Height, 2))
        End Get
    End Property
    ''' <summary>
    ''' Has no effect unless the paper is already ptCustom. The new size is read in the current
    ''' PageUnit.
    ''' </summary>
    Friend Sub F_SetCustomSize(ByVal fWidth As Single, ByVal fHeight As Single)
        If Me.PaperType = lbePaperType.ptCustom Then
            SetPaper(PaperType, PageUnit, New Drawing.SizeF(fWidth, fHeight), Orientation)
        End If
    End Sub
    Friend ReadOnly Property F_GetHeight() As Single
        Get
            Return (m_Height)
        End Get
    End Property
    Friend ReadOnly Property F_GetWidth() As Single
        Get
            Return (m_Width)
        End Get
    End Property

    ''' <summary>
    ''' This is the default indexer: paper(1.5) on a width of 200 gives 300, the unrounded width
    ''' times the zoom.
    ''' </summary>
    Default Public ReadOnly Property WidthAfterZoom(ByVal dZoom As Double) As Single
        Get
            Return (m_Width * dZoom)
        End Get
    End Property
    Public ReadOnly Property HeightAfterZoom(ByVal dZoom As Double) As Single
        Get
            Return (m_Height * dZoom)
        End Get
    End Property

    '=========================================================================
    Public Property PaperType() As lbePaperType
        Get
            Return (m_PaperType)
        End Get
        Set(ByVal Value As lbePaperType)
            ' m_PaperType is set before SetPaper, which sets it again. The current user size is
            ' passed so that a switch to ptCustom keeps the present dimensions.
            If Not (m_PaperType = Value) Then
                m_PaperType = Value
                Dim tSize As New System.Drawing.SizeF(m_Width, m_Height)
                SetPaper(Value, Me.PageUnit, tSize, Me.Orientation)
            End If
        End Set
    End Property

    Public Property PageUnit() As lbeScaleMode
        Get
            Return (m_PageUnit)
        End Get
        Set(ByVal Value As lbeScaleMode)
            If Not (m_PageUnit = Value) Then
                ' The millimetre size is first expressed in the new unit and passed on, so a
                ' custom paper keeps its physical size; for example, 210 mm becomes 21 in smCM.
                SetPaper(PaperType, Value, New Drawing.SizeF(ToUserX(m_WidthOnMM, Value), ToUserY(m_HeightOnMM, Value)), Me.Orientation)
                m_PageUnit = Value
            End If
        End Set
    End Property
    Public ReadOnly Property PageSize() As System.Drawing.SizeF
        Get
            Dim tResult As New Drawing.SizeF(Width, Height)
            Return (tResult)
        End Get
    End Property

    ''' <summary>
    ''' Splits text such as "12.5mm" by scanning from the right. The first character that is neither
    ''' a digit, "." nor "/" marks the unit. The scan then stops at the next digit to its left, giving
    ''' base "12.5" and unit "mm". Always returns True.
    ''' </summary>
    Public Function ParseSizeUnit(ByVal sSizeWithUnit As String, ByRef rtUnit As lbeScaleMode, ByRef rtSize As Single) As Boolean
        Dim sSize As String
        Dim sChar, sUnit, sSizeBase, sSizeScale As String
        Dim fSize As Single
        Dim lgDone As Boolean
        Dim Index As Integer
        Dim sSizeX As String

        sSizeX = Trim(sSizeWithUnit)
        sSizeBase = ""
        sUnit = ""
        lgDone = False
        fSize = 0
        For Index = Len(sSizeX) To 1 Step -1
            sChar = Mid(sSizeX, Index, 1)
            If lgDone Then
                If IsNumeric(sChar) = True Then
                    sSizeBase = Left(sSizeX, Index)
                    sUnit = Right(sSizeX, Len(sSizeX) - Index)
                    Exit For
                End If
            Else
                ' Trailing digits, "." and "/" before any letter stay in the number part. "25" alone
                ' sets no flag, so the whole string becomes the number and the unit is empty.
                If IsNumeric(sChar) = False And sChar <> "/" And sChar <> "." Then lgDone = True
            End If
        Next
        ' A unit with no digit to its left, such as "mm", makes the whole text the unit and leaves
        ' the base empty, so the size comes out as 0.
        If lgDone = True And Len(sUnit) < 1 Then sUnit = sSizeX
        ' No unit character was found, so the whole text is the number and sUnit stays empty,
        ' which maps to smNone below.
        If lgDone = False Then sSizeBase = sSizeX

        sSizeBase = Trim(sSizeBase)
        ' A fraction such as "1/2inch" reaches here with base "1/2". After the split at the slash,
        ' sSizeScale is divided by sSizeBase. A zero divisor gives 0, and a non-numeric part
        ' leaves fSize at 0.
        If InStr(sSizeBase, "/", CompareMethod.Text) > 0 Then
            sSizeScale = LeftString(sSizeBase, "/")
            sSizeBase = RightString(sSizeBase, "/")
            If IsNumeric(sSizeScale) = True And IsNumeric(sSizeBase) = True Then
                ' With Option Strict Off, the string is converted to a number for this comparison.
                If sSizeBase <> 0 Then
                    fSize = sSizeScale / sSizeBase
                Else
                    fSize = 0
                End If
            End If
        Else
            sSize = sSizeBase
            If IsNumeric(sSize) Then
                fSize = CDbl(sSize)
            Else
                fSize = 0
            End If
        End If

        rtSize = fSize

        ' Matching is case-insensitive after upper-casing. Any other text, including an empty
        ' unit, gives smNone.
        sUnit = UCase(Trim(sUnit))
        Select Case sUnit
            Case "CM" : rtUnit = lbeScaleMode.smCM
            Case "MM" : rtUnit = lbeScaleMode.smMM
            Case "INCH" : rtUnit = lbeScaleMode.smInch
            Case "TWIP" : rtUnit = lbeScaleMode.smTwip
            Case "FONT" : rtUnit = lbeScaleMode.smFont
            Case "POINT" : rtUnit = lbeScaleMode.smPoint
            Case "DPI" : rtUnit = lbeScaleMode.smDpi
            Case "PIXEL" : rtUnit = lbeScaleMode.smPixel
            Case "PDF" : rtUnit = lbeScaleMode.smPDF
            Case Else : rtUnit = lbeScaleMode.smNone
        End Select
        Return (True)
    End Function
    ''' <summary>
    ''' ParseSizeUnit upper-cases before matching, so each text returned here, "Point" and "None"
    ''' included, parses back to the same unit. An unlisted unit is reported as "MM".
    ''' </summary>
    Public Function GetUnitText() As String
        Select Case m_PageUnit
            Case lbeScaleMode.smNone
                Return ("None")
            Case lbeScaleMode.smMM
                Return ("MM")
            Case lbeScaleMode.smCM
                Return ("CM")
            Case lbeScaleMode.smInch
                Return ("INCH")
            Case lbeScaleMode.smTwip
                Return ("TWIP")
            Case lbeScaleMode.smPixel
                Return ("PIXEL")
            Case lbeScaleMode.smFont
                Return ("FONT")
            Case lbeScaleMode.smPoint
                Return ("Point")
            Case lbeScaleMode.smDpi
                Return ("DPI")
            Case lbeScaleMode.smPDF
                Return ("PDF")
            Case Else
                Return ("MM")
        End Select
    End Function
    ''' <summary>
    ''' Converts a length from the given unit into this paper's PageUnit by way of millimetres.
    ''' </summary>
    Public Function GetXFrom(ByVal fSourX As Single, ByVal oSourScaleMode As lbeScaleMode) As Single
        Return (ConvertUserX(fSourX, oSourScaleMode, m_PageUnit))
    End Function
    Public Function GetYFrom(ByVal fSourY As Single, ByVal oSourScaleMode As lbeScaleMode) As Single
        Return (ConvertUserY(fSourY, oSourScaleMode, m_PageUnit))
    End Function
    Public Function GetRectFrom(ByVal tSourRect As Drawing.Rectangle, ByVal oSourScaleMode As lbeScaleMode) As Drawing.Rectangle
        Return (ConvertRectF(tSourRect, oSourScaleMode, m_PageUnit))
    End Function
    ''' <summary>
    ''' FromLTRB builds the rectangle from its corners, so the Single inputs become integers before
    ''' any unit conversion.
    ''' </summary>
    Public Function GetRectFrom(ByVal oSourScaleMode As lbeScaleMode, ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single) As Drawing.Rectangle
        Dim tSourRect As System.Drawing.Rectangle = System.Drawing.Rectangle.FromLTRB(X1, Y1, X2, Y2)
        Return (GetRectFrom(tSourRect, oSourScaleMode))
    End Function
    ''' <summary>
    ''' Standard types take fixed millimetre sizes and derive the user size from them, while
    ''' ptCustom takes newPageSize in newPageUnit and derives millimetres from it. A type matched by
    ''' no case keeps the previous millimetre size. Every field is set before PageSettingChanged is
    ''' raised, so handlers see a consistent state.
    ''' </summary>
    Public Sub SetPaper(ByVal newPaperType As lbePaperType, ByVal newPageUnit As lbeScaleMode, ByVal newPageSize As Drawing.SizeF, ByVal newOrientation As Integer)
        Dim fTmp, fTmp2 As Single
        Dim dTmp, dTmp2 As Double
        Select Case newPaperType
            Case lbePaperType.ptA3
                m_WidthOnMM = 297
                m_HeightOnMM = 420
            Case lbePaperType.ptA3Extra
                m_WidthOnMM = 297
                m_HeightOnMM = 420
            Case lbePaperType.ptA4
                m_WidthOnMM = 210
                m_HeightOnMM = 297
            Case lbePaperType.ptA5
                m_WidthOnMM = 148
                m_HeightOnMM = 210
            Case lbePaperType.ptLetter
                ' For Letter, 8.5 * 2.54 * 10 = 215.9 mm and 11 * 2.54 * 10 = 279.4 mm.
                m_WidthOnMM = 8.5 * C_CmPerInch * 10
                m_HeightOnMM = 11 * C_CmPerInch * 10
            Case lbePaperType.ptCustom
                m_WidthOnMM = To_mmX(newPageSize.Width, newPageUnit)
                m_HeightOnMM = To_mmY(newPageSize.Height, newPageUnit)
            Case lbePaperType.ptNone
                m_WidthOnMM = 210
                m_HeightOnMM = 297
        End Select
        If (newPaperType = lbePaperType.ptCustom) Then
            m_Width = System.Math.Round(newPageSize.Width, 2)
            m_Height = System.Math.Round(newPageSize.Height, 2)
        Else
            ' For A4 in smFont at DpiX 96, 210 / 10 / 2.54 * 96 gives 793.70, and the 297 mm
            ' height gives 1122.52.
            m_Width = System.Math.Round(ToUserX(m_WidthOnMM, newPageUnit), 2)
            m_Height = System.Math.Round(ToUserY(m_HeightOnMM, newPageUnit), 2)
        End If
        ' Orientation 2 forces the width to be at least the height in both unit systems, and any
        ' other value forces it to be at most the height. Because sizes are swapped only on a
        ' mismatch, repeated calls give the same result.
        If newOrientation = 2 Then
            If m_WidthOnMM < m_HeightOnMM Then
                dTmp = m_WidthOnMM
                m_WidthOnMM = m_HeightOnMM
                m_HeightOnMM = dTmp
            End If
            If m_Width < m_Height Then
                fTmp = m_Height
                m_Height = m_Width
                m_Width = fTmp
            End If
        Else
            If m_WidthOnMM > m_HeightOnMM Then
                dTmp2 = m_WidthOnMM
                m_WidthOnMM = m_HeightOnMM
                m_HeightOnMM = dTmp2
            End If
            If m_Width > m_Height Then
                fTmp2 = m_Height
                m_Height = m_Width
                m_Width = fTmp2
            End If
        End If
        m_Orientation = newOrientation
        m_PaperType = newPaperType
        m_PageUnit = newPageUnit
        OnPageSettingChanged()
    End Sub
    ''' <summary>
    ''' Keeps the current unit and orientation; fWidth and fHeight take effect only for ptCustom.
    ''' </summary>
    Public Sub SetPaper(ByVal ePaperType As lbePaperType, ByVal fWidth As Single, ByVal fHeight As Single)
        SetPaper(ePaperType, PageUnit, New Drawing.SizeF(fWidth, fHeight), Orientation)
    End Sub
    Sub New(ByVal ePaper As lbePaperType, ByVal nScaleMode As lbeScaleMode, ByVal tCustomSize As Drawing.SizeF, ByVal nOrientation As Integer)
        SetPaper(ePaper, nScaleMode, tCustomSize, nOrientation)
    End Sub
    Sub New(ByVal oSourPaper As lbcPaper)
        CopyFrom(oSourPaper)
    End Sub
    ''' <summary>
    ''' Leaves all sizes at 0 while PaperType reads ptA4 and PageUnit reads smFont, until SetPaper,
    ''' CopyFrom or Read fills them.
    ''' </summary>
    Sub New()

    End Sub


    ''' <summary>
    ''' Millimetres are the pivot of every conversion. smMM, smNone, smPixel and unknown units pass
    ''' through unchanged. smFont, smDpi and smPoint all treat the value as X / DpiX inches, so 96
    ''' at DpiX 96 gives 25.4 mm. smTwip uses 567 per centimetre, so 567 gives 10 mm.
    ''' </summary>
    Public Function To_mmX(ByVal X As Single, ByVal ePageUnit As lbeScaleMode) As Single
        Select Case ePageUnit
            Case lbeScaleMode.smCM : Return (X * 10.0)
            Case lbeScaleMode.smInch : Return (X * C_CmPerInch * 10.0)
            Case lbeScaleMode.smMM : Return (X)
            Case lbeScaleMode.smNone : Return (X)
            Case lbeScaleMode.smPixel : Return (X)
            Case lbeScaleMode.smTwip : Return (X / C_TwipPerCM * 10.0)
            Case lbeScaleMode.smFont : Return ((X / DpiX * C_CmPerInch * 10.0))  ''Inch =X/DpiX
            Case lbeScaleMode.smDpi : Return (X / DpiX * C_CmPerInch * 10.0)  ''Inch =X/DpiX
            Case lbeScaleMode.smPoint : Return (X / DpiX * C_CmPerInch * 10.0)  ''Inch =X/DpiX
            ' smPDF divides by the X factor after the inch conversion, which undoes the
            ' multiplication in ToUserX.
            Case lbeScaleMode.smPDF : Return (X / DpiX * C_CmPerInch * 10.0 / C_PDFXZoomFt)  ''Inch =X/DpiX
            Case Else : Return (X)
        End Select
    End Function
    ''' <summary>
    ''' Mirrors To_mmX but uses DpiY and the Y factor, so vertical lengths can use a different
    ''' resolution.
    ''' </summary>
    Public Function To_mmY(ByVal Y As Single, ByVal ePageUnit As lbeScaleMode) As Single
        Select Case ePageUnit
            Case lbeScaleMode.smCM : Return (Y * 10.0)
            Case lbeScaleMode.smInch : Return (Y * C_CmPerInch * 10.0)
            Case lbeScaleMode.smMM : Return (Y)
            Case lbeScaleMode.smNone : Return (Y)
            Case lbeScaleMode.smPixel : Return (Y)
            Case lbeScaleMode.smTwip : Return (Y / C_TwipPerCM * 10.0)
            Case lbeScaleMode.smFont : Return ((Y / DpiY * C_CmPerInch * 10.0))  ''Inch =Y/DpiY 
            Case lbeScaleMode.smDpi : Return (Y / DpiY * C_CmPerInch * 10.0)  ''Inch =Y/DpiY
            Case lbeScaleMode.smPoint : Return (Y / DpiY * C_CmPerInch * 10.0)  ''Inch =Y/DpiY
            Case lbeScaleMode.smPDF : Return (Y / DpiY * C_CmPerInch * 10.0 / C_PDFYZoomFt)  ''Inch =Y/DpiY
            Case Else : Return (Y)
        End Select
    End Function
    ''' <summary>
    ''' Inverse of To_mmX: 25.4 mm gives 100 in smDpi at DpiX 100, and 1440.18 in smTwip.
    ''' </summary>
    Public Function ToUserX(ByVal fMMX As Single, ByVal eUserUnit As lbeScaleMode) As Single
        Select Case eUserUnit
            Case lbeScaleMode.smCM : Return (fMMX / 10.0)
            Case lbeScaleMode.smInch : Return (fMMX / 10.0 / C_CmPerInch)
            Case lbeScaleMode.smMM : Return (fMMX)
            Case lbeScaleMode.smNone : Return (fMMX)
            Case lbeScaleMode.smPixel : Return (fMMX)
            Case lbeScaleMode.smTwip : Return (fMMX / 10.0 * C_TwipPerCM)
            Case lbeScaleMode.smFont : Return ((fMMX / 10.0 / C_CmPerInch * DpiX))
            Case lbeScaleMode.smDpi : Return (fMMX / 10.0 / C_CmPerInch * DpiX)
            Case lbeScaleMode.smPoint : Return (fMMX / 10.0 / C_CmPerInch * DpiX)
            ' 210 mm at DpiX 96 is about 793.70 before the factor and about 595.0 after it.
            Case lbeScaleMode.smPDF : Return (fMMX / 10.0 / C_CmPerInch * DpiX * C_PDFXZoomFt)
            Case Else : Return (fMMX)
        End Select
    End Function
    ''' <summary>
    ''' Same as ToUserX, but with DpiY and the Y factor.
    ''' </summary>
    Public Function ToUserY(ByVal fMMY As Single, ByVal eUserUnit As lbeScaleMode) As Single
        Select Case eUserUnit
            Case lbeScaleMode.smCM : Return (fMMY / 10.0)
            Case lbeScaleMode.smInch : Return (fMMY / 10.0 / C_CmPerInch)
            Case lbeScaleMode.smMM : Return (fMMY)
            Case lbeScaleMode.smNone : Return (fMMY)
            Case lbeScaleMode.smPixel : Return (fMMY)
            Case lbeScaleMode.smTwip : Return (fMMY / 10.0 * C_TwipPerCM)
            Case lbeScaleMode.smFont : Return ((fMMY / 10.0 / C_CmPerInch * DpiY))
            Case lbeScaleMode.smDpi : Return (fMMY / 10.0 / C_CmPerInch * DpiY)
            Case lbeScaleMode.smPoint : Return (fMMY / 10.0 / C_CmPerInch * DpiY)
            Case lbeScaleMode.smPDF : Return (fMMY / 10.0 / C_CmPerInch * DpiY * C_PDFYZoomFt)
            Case Else : Return (fMMY)
        End Select
    End Function

    ''' <summary>
    ''' Both steps run at Single precision, so a round trip between units can drift in the last
    ''' digits.
    ''' </summary>
    Public Function ConvertUserX(ByVal fSourX As Single, ByVal eSourUnit As lbeScaleMode, ByVal eDestUnit As lbeScaleMode) As Single
        Dim fMMX As Single
        fMMX = To_mmX(fSourX, eSourUnit)
        Return (ToUserX(fMMX, eDestUnit))
    End Function
    Public Function ConvertUserY(ByVal fSourY As Single, ByVal eSourUnit As lbeScaleMode, ByVal eDestUnit As lbeScaleMode) As Single
        Dim fMMY As Single
        fMMY = To_mmY(fSourY, eSourUnit)
        Return (ToUserY(fMMY, eDestUnit))
    End Function
    ''' <summary>
    ''' Each value goes through millimetres separately: X and Width use the X factors, and Y and
    ''' Height use the Y factors. The Single results become integers when the Rectangle is built, so
    ''' any fractions are lost.
    ''' </summary>
    Public Function ConvertRectF(ByVal rc As Drawing.Rectangle, ByVal eSourUnit As lbeScaleMode, ByVal eDestUnit As lbeScaleMode) As Drawing.Rectangle
        Dim X, Y, W, H As Single
        X = ConvertUserX(rc.X, eSourUnit, eDestUnit)
        Y = ConvertUserY(rc.Y, eSourUnit, eDestUnit)
        W = ConvertUserX(rc.Width, eSourUnit, eDestUnit)
        H = ConvertUserY(rc.Height, eSourUnit, eDestUnit)

        Dim rcNewRect As New System.Drawing.Rectangle(X, Y, W, H)
        Return (rcNewRect)
    End Function

End Class

Public Class lbcPrinterPaper : Inherits lbcDrawingPaper
    Public Sub New(ByVal oDocumentPaper As lbcDocumentPaper)
        MyBase.New(oDocumentPaper)
        ' The PageUnit setter first rescales at the inherited resolution. The smDpi branch below
        ' then sets 100 units per inch.
        Me.PageUnit = lbeScaleMode.smDpi
        Select Case Me.PageUnit
            Case lbeScaleMode.smDpi
                Me.DpiX = 100
                Me.DpiY = 100
            Case lbeScaleMode.smFont
                Me.DpiX = 100
                Me.DpiY = 100
            Case lbeScaleMode.smPoint
                Me.DpiX = 72
                Me.DpiY = 72
        End Select
        ' Recomputes the size at the new resolution. Passing the millimetre size in this unit
        ' keeps a custom size physically unchanged, while standard types recompute from their
        ' fixed sizes; A4 portrait becomes 826.77 by 1169.29.
        SetPaper(PaperType, PageUnit, New Drawing.SizeF(ToUserX(WidthOnMM, PageUnit), ToUserY(HeightOnMM, PageUnit)), Orientation)
    End Sub
    Public Function UnitSameAsDocument() As Boolean
        ' Returns True only when this paper and DocumentPaper use the same unit.
        Return (PageUnit = DocumentPaper.PageUnit)
    End Function
End Class
Public Class lbcScreenPaper : Inherits lbcDrawingPaper
    Public Sub New(ByVal oDocumentPaper As lbcDocumentPaper)
        MyBase.New(oDocumentPaper)
        ' Converts the inherited size into smFont at the current DpiX and DpiY.
        Me.PageUnit = lbeScaleMode.smFont
    End Sub
    Public Function UnitSameAsDocument() As Boolean
        Return (PageUnit = DocumentPaper.PageUnit)
    End Function
End Class


End Namespace
