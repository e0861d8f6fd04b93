' Holds the formatting of a report item (font, alignment, interior, foreground color, two type
' bytes, a format string and six borders), and any object member left Nothing means the value is
' inherited. Two accessor families work on that state. The public properties such as Font,
' Alignment and LeftBorder create the member on first read so callers can edit it. GetFont,
' GetAlignment, GetInterior and the Get...Border functions resolve a missing member through the
' report manager's Style, and for borders through a column's style, without storing anything. Read
' and Write persist the style as fixed fields followed by two flag bytes that say which optional
' blocks come next. Copy merges one style into another through the creating properties.
Imports System.IO

Namespace lbnReport
Public Class Style
  Implements IReadWrite

  ''' <summary>
  ''' Owner of this style; every fallback lookup dereferences its Style member, which is why both
  ''' constructors refuse Nothing here.
  ''' </summary>
  Private _ReportManager As lbcReportManager

  ''' <summary>
  ''' Which default style a style starts from, numbered as in lbcReportManager.GetDefaultStyle.
  ''' </summary>
  Public Enum STY_TYPE As Byte
    Normal = 0
    Header = 1
    Detail = 2
    Footer = 3
    Shapes = 4
  End Enum

  Public Const DEFAULTFont_NAME As String = "SimSun"
  Public Const DEFAULTFont_SIZE As Single = 9.0!
  Public Const DEFAULT_EXCEL_Format As String = "General"

  ''' <summary>
  ''' These are single shared instances that GetFont, GetAlignment and GetInterior hand out
  ''' directly, so changing an object returned from those calls can affect every style that falls
  ''' back to it.
  ''' </summary>
  Public Shared ReadOnly DefaultFont As New CFont(DEFAULTFont_NAME, 9, FontStyle.Regular)
  Public Shared ReadOnly DefaultAlignment As New Alignment
  Public Shared ReadOnly DefaultForeColor As Color = Color.Black
  Public Shared ReadOnly DefaultInterior As New Interior

  ''' <summary>
  ''' Only members the source actually holds are copied, each through the destination's creating
  ''' property and then CopyFrom, so a destination member the source lacks keeps its current value.
  ''' A Nothing destination is replaced, through ByRef, by a new style for the source's report
  ''' manager. A Nothing source leaves the destination untouched.
  ''' </summary>
  Public Shared Sub Copy(ByVal oSourStyle As Style, _
                         ByRef oDestStyle As Style)

    If oSourStyle Is Nothing Then Exit Sub
    If oDestStyle Is Nothing Then
      oDestStyle = New Style(oSourStyle.ReportManager, 0)
    End If

    If oSourStyle.m_Font IsNot Nothing Then oDestStyle.Font.CopyFrom(oSourStyle.m_Font)
    If oSourStyle.m_Alignment IsNot Nothing Then oDestStyle.Alignment.CopyFrom(oSourStyle.m_Alignment)
    If oSourStyle.m_Interior IsNot Nothing Then oDestStyle.Interior.CopyFrom(oSourStyle.m_Interior)

    If oSourStyle.m_LeftBorder IsNot Nothing Then oDestStyle.LeftBorder.CopyFrom(oSourStyle.m_LeftBorder)
    If oSourStyle.m_TopBorder IsNot Nothing Then oDestStyle.TopBorder.CopyFrom(oSourStyle.m_TopBorder)
    If oSourStyle.m_RightBorder IsNot Nothing Then oDestStyle.RightBorder.CopyFrom(oSourStyle.m_RightBorder)
    If oSourStyle.m_BottomBorder IsNot Nothing Then oDestStyle.BottomBorder.CopyFrom(oSourStyle.m_BottomBorder)
    If oSourStyle.m_DiagonalLeftBorder IsNot Nothing Then oDestStyle.DiagonalLeftBorder.CopyFrom(oSourStyle.m_DiagonalLeftBorder)
    If oSourStyle.m_DiagonalRightBorder IsNot Nothing Then oDestStyle.DiagonalRightBorder.CopyFrom(oSourStyle.m_DiagonalRightBorder)

    ' ForeColor and Format are read through their getters, so an empty source color or a Nothing
    ' source format is copied as the value the source resolves to, not as empty.
    oDestStyle.ForeColor = oSourStyle.ForeColor
    oDestStyle.Type1 = oSourStyle.Type1
    oDestStyle.Type2 = oSourStyle.Type2
    oDestStyle.Format = oSourStyle.Format
  End Sub

  ''' <summary>
  ''' Flags for the optional blocks. m_OtherStatus uses bits 1 to 3 for font, alignment and
  ''' interior. m_BorderStatus uses bits 1 to 6 for left, top, right, bottom, diagonal-left and
  ''' diagonal-right, numbered as GetBitValue and SetBitValue count them.
  ''' </summary>
  Private m_BorderStatus As Byte
  Private m_OtherStatus As Byte

  ''' <summary>
  ''' These scalar parts are always written. A Nothing m_Format means the Format getter inherits the
  ''' manager Style's format.
  ''' </summary>
  Friend m_ForeColor As Color = Color.Black
  Friend m_Type1 As Byte = 0
  Friend m_Type2 As Byte = 0
  Friend m_Format As String = ""

  ''' <summary>
  ''' Nothing means not set on this style. Friend access lets lbcEvent.GetStyleObject and
  ''' GetDefBorder tell unset from set, whereas the public properties of the same name would create
  ''' the member and hide that difference.
  ''' </summary>
  Friend m_Font As CFont
  Friend m_Alignment As Alignment
  Friend m_Interior As Interior

  Friend m_LeftBorder As Border
  Friend m_TopBorder As Border
  Friend m_RightBorder As Border
  Friend m_BottomBorder As Border
  Friend m_DiagonalLeftBorder As Border
  Friend m_DiagonalRightBorder As Border

  ''' <summary>
  ''' A member whose flag bit is clear is not reset, so reading into a style that already holds
  ''' members keeps those earlier values.
  ''' </summary>
  Public Sub Read(ByVal rd As BinaryReader) Implements IReadWrite.Read
    ' Color.FromArgb never yields Color.Empty, so after Read the ForeColor getter no longer falls
    ' back to the manager's color.
    m_ForeColor = Color.FromArgb(rd.ReadInt32)
    m_Type1 = rd.ReadByte
    m_Type2 = rd.ReadByte
    m_Format = rd.ReadString

    m_OtherStatus = rd.ReadByte
    m_BorderStatus = rd.ReadByte
    ' On a single-line If, both statements after Then are conditional, so Read is called only on
    ' the block just created. The block order here must match Write.
    If GetBitValue(m_OtherStatus, 1) Then m_Font = New CFont : m_Font.Read(rd)
    If GetBitValue(m_OtherStatus, 2) Then m_Alignment = New Alignment : m_Alignment.Read(rd)
    If GetBitValue(m_OtherStatus, 3) Then m_Interior = New Interior : m_Interior.Read(rd)

    If GetBitValue(m_BorderStatus, 1) Then m_LeftBorder = New Border : m_LeftBorder.Read(rd)
    If GetBitValue(m_BorderStatus, 2) Then m_TopBorder = New Border : m_TopBorder.Read(rd)
    If GetBitValue(m_BorderStatus, 3) Then m_RightBorder = New Border : m_RightBorder.Read(rd)
    If GetBitValue(m_BorderStatus, 4) Then m_BottomBorder = New Border : m_BottomBorder.Read(rd)
    If GetBitValue(m_BorderStatus, 5) Then m_DiagonalLeftBorder = New Border : m_DiagonalLeftBorder.Read(rd)
    If GetBitValue(m_BorderStatus, 6) Then m_DiagonalRightBorder = New Border : m_DiagonalRightBorder.Read(rd)
  End Sub

  ''' <summary>
  ''' Flag bytes are rebuilt from which members exist just before writing, so they match the blocks
  ''' that follow. A Nothing m_Format is written as an empty string, since BinaryWriter.Write(String) throws on Nothing.
  ''' </summary>
  Public Sub Write(ByVal wt As BinaryWriter) Implements IReadWrite.Write
    wt.Write(m_ForeColor.ToArgb)
    wt.Write(m_Type1)
    wt.Write(m_Type2)
    wt.Write(If(m_Format, String.Empty))

    SetBitValue(m_OtherStatus, Not m_Font Is Nothing, 1)
    SetBitValue(m_OtherStatus, Not m_Alignment Is Nothing, 2)
    SetBitValue(m_OtherStatus, Not m_Interior Is Nothing, 3)

    SetBitValue(m_BorderStatus, Not m_LeftBorder Is Nothing, 1)
    SetBitValue(m_BorderStatus, Not m_TopBorder Is Nothing, 2)
    SetBitValue(m_BorderStatus, Not m_RightBorder Is Nothing, 3)
    SetBitValue(m_BorderStatus, Not m_BottomBorder Is Nothing, 4)
    SetBitValue(m_BorderStatus, Not m_DiagonalLeftBorder Is Nothing, 5)
    SetBitValue(m_BorderStatus, Not m_DiagonalRightBorder Is Nothing, 6)

    ' The flags go out before any block so that Read knows which blocks to expect, and the block
    ' order below mirrors Read exactly.
    wt.Write(m_OtherStatus)
    wt.Write(m_BorderStatus)
    If Not m_Font Is Nothing Then m_Font.Write(wt)
    If Not m_Alignment Is Nothing Then m_Alignment.Write(wt)
    If Not m_Interior Is Nothing Then m_Interior.Write(wt)

    If Not m_LeftBorder Is Nothing Then m_LeftBorder.Write(wt)
    If Not m_TopBorder Is Nothing Then m_TopBorder.Write(wt)
    If Not m_RightBorder Is Nothing Then m_RightBorder.Write(wt)
    If Not m_BottomBorder Is Nothing Then m_BottomBorder.Write(wt)
    If Not m_DiagonalLeftBorder Is Nothing Then m_DiagonalLeftBorder.Write(wt)
    If Not m_DiagonalRightBorder Is Nothing Then m_DiagonalRightBorder.Write(wt)
  End Sub

  ''' <summary>
  ''' Returns the style to all-inherit for the object members, with black color and an empty format;
  ''' Type1 and Type2 are not touched.
  ''' </summary>
  Public Sub Clear()
    m_Font = Nothing
    m_ForeColor = DefaultForeColor

    m_Format = ""

    m_Alignment = Nothing
    m_Interior = Nothing
    m_LeftBorder = Nothing
    m_TopBorder = Nothing
    m_RightBorder = Nothing
    m_BottomBorder = Nothing
    m_DiagonalLeftBorder = Nothing
    m_DiagonalRightBorder = Nothing
  End Sub

  ''' <summary>
  ''' Gives this style its own new font with the default name, size 9 and regular style, without
  ''' consulting the manager Style's font as GetFont does.
  ''' </summary>
  Public Sub CreateDefaultFont()
    m_Font = New CFont(DEFAULTFont_NAME, 9, FontStyle.Regular)
  End Sub

  ''' <summary>
  ''' Delegates with every object member Nothing, so all of them inherit. It then stores an empty
  ''' m_Format rather than Nothing, so the Format getter returns empty instead of the manager
  ''' Style's format until a format is assigned.
  ''' </summary>
  Public Sub New(ByVal ReportManager As lbcReportManager, _
                 Optional ByVal notAllocEvent As Byte = 0)
    Me.New(ReportManager, Nothing, Color.Empty, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, notAllocEvent)

    m_ForeColor = Color.Black

    m_Type1 = 0
    m_Type2 = 0
    m_Format = ""
  End Sub

  ''' <summary>
  ''' The given members are stored as they are, and each Nothing argument means that member
  ''' inherits. m_ForeColor starts as black, while Type1 and Type2 keep their field initializers of
  ''' 0.
  ''' </summary>
  Public Sub New(ByVal ReportManager As lbcReportManager, _
                 ByVal font As CFont, ByVal backColor As Color, ByVal alignment As Alignment, _
                 ByVal interior As Interior, ByVal format As String, _
                 ByVal leftBorder As Border, ByVal rightBorder As Border, ByVal topBorder As Border, _
                 ByVal bottomBorder As Border, _
                 ByVal diagonalLeftBorder As Border, _
                 ByVal diagonalRightBorder As Border, _
                 Optional ByVal notAllocEvent As Byte = 0)

    If ReportManager Is Nothing Then
      Throw New ArgumentNullException("ReportManager cannot be null.")
    End If
    _ReportManager = ReportManager

    m_Font = font

    m_ForeColor = Color.Black

    m_Alignment = alignment
    m_Interior = interior
    m_Format = format

    m_LeftBorder = leftBorder
    m_RightBorder = rightBorder
    m_TopBorder = topBorder
    m_BottomBorder = bottomBorder
    m_DiagonalLeftBorder = diagonalLeftBorder
    m_DiagonalRightBorder = diagonalRightBorder
  End Sub

  Public ReadOnly Property ReportManager() As lbcReportManager
    Get
      Return _ReportManager
    End Get
  End Property

  ''' <summary>
  ''' The manager Style's alignment is used when this style is not that style itself, otherwise the
  ''' shared DefaultAlignment. The self-check stops the manager style's own Alignment getter from
  ''' recursing into itself. Reading Style.Alignment goes through the creating property, so the
  ''' manager style gains a stored alignment as a side effect.
  ''' </summary>
  Private Function GetDefAlign() As Alignment
    If Not Me Is _ReportManager.Style AndAlso Not _ReportManager.Style.Alignment Is Nothing Then Return _ReportManager.Style.Alignment
    Return DefaultAlignment
  End Function

  ''' <summary>
  ''' Reads the manager's m_Font field directly, so nothing is created and no self-check is needed.
  ''' For the manager style itself with no font, the result is DefaultFont.
  ''' </summary>
  Private Function GetDefFont() As CFont
    If Not _ReportManager.Style Is Nothing AndAlso Not _ReportManager.Style.m_Font Is Nothing Then Return _ReportManager.Style.m_Font

    Return DefaultFont
  End Function

  ''' <summary>
  ''' Creating accessor: on first read it stores a new Alignment built from GetDefAlign's result, so
  ''' the style now holds, and Write will persist, its own alignment.
  ''' </summary>
  Public ReadOnly Property Alignment() As Alignment
    Get
      If m_Alignment Is Nothing Then m_Alignment = New Alignment(GetDefAlign)
      Return m_Alignment
    End Get
  End Property

  ''' <summary>
  ''' Non-creating: when unset it returns the inherited object itself and leaves this style unset.
  ''' </summary>
  Public ReadOnly Property GetAlignment() As Alignment
    Get
      If m_Alignment Is Nothing Then Return GetDefAlign()
      Return m_Alignment
    End Get
  End Property

  ''' <summary>
  ''' Creating accessor that, unlike Alignment, starts from the fixed default font rather than the
  ''' manager Style's font.
  ''' </summary>
  Public ReadOnly Property Font() As CFont
    Get
      If m_Font Is Nothing Then CreateDefaultFont()
      Return m_Font
    End Get
  End Property

  ''' <summary>
  ''' May return the manager Style's font object or the shared DefaultFont.
  ''' </summary>
  Public Function GetFont() As CFont
    If m_Font Is Nothing Then Return GetDefFont()
    Return m_Font
  End Function

  ''' <summary>
  ''' An empty color means inherit: the manager Style's color when this is not that style, else
  ''' black. The self-check prevents recursion on the manager style's own getter.
  ''' </summary>
  Public Property ForeColor() As Color
    Get
      If m_ForeColor.IsEmpty Then
        If Not Me Is _ReportManager.Style AndAlso Not _ReportManager.Style.ForeColor.IsEmpty Then Return _ReportManager.Style.ForeColor
        Return DefaultForeColor
      End If
      Return m_ForeColor
    End Get
    Set(ByVal Value As System.Drawing.Color)
      ' Assigning Color.Empty makes the style inherit its color again.
      If m_ForeColor.Equals(Value) Then Exit Property
      m_ForeColor = Value
    End Set
  End Property

  ''' <summary>
  ''' Mirrors GetDefAlign but reads the m_Interior field, so the manager style is not changed.
  ''' </summary>
  Private Function GetDefInterior() As Interior
    If Not Me Is _ReportManager.Style AndAlso Not _ReportManager.Style.m_Interior Is Nothing Then Return _ReportManager.Style.m_Interior
    Return DefaultInterior
  End Function

  ''' <summary>
  ''' Creating accessor that starts from a plain new Interior, not from the inherited one.
  ''' </summary>
  Public ReadOnly Property Interior() As Interior
    Get
      If m_Interior Is Nothing Then m_Interior = New Interior
      Return m_Interior
    End Get
  End Property

  ''' <summary>
  ''' Non-creating: when unset it returns the manager Style's interior or the shared
  ''' DefaultInterior.
  ''' </summary>
  Public Function GetInterior(Optional ByVal oDefaultInterior As Interior = Nothing) As Interior
    If m_Interior Is Nothing Then Return GetDefInterior()
    Return m_Interior
  End Function

  ''' <summary>
  ''' Nothing means inherit, while an empty string is a real value. For example, with m_Format
  ''' Nothing and a manager format of "0.00" this returns "0.00", but with m_Format "" it returns
  ''' "".
  ''' </summary>
  Public Property Format() As String
    Get
      If m_Format Is Nothing Then
        If Not Me Is _ReportManager.Style AndAlso Not _ReportManager.Style.Format Is Nothing Then Return _ReportManager.Style.Format
        Return String.Empty
      End If
      Return m_Format
    End Get
    Set(ByVal Value As String)
      ' The VB string = operator treats Nothing and "" as equal, so assigning "" to a Nothing
      ' format leaves it Nothing and still inheriting.
      If m_Format = Value Then Exit Property
      m_Format = Value
    End Set
  End Property

  Public Property Type1() As Byte
    Get
      Return m_Type1
    End Get
    Set(ByVal Value As Byte)
      If m_Type1 = Value Then Exit Property
      m_Type1 = Value
    End Set
  End Property

  Public Property Type2() As Byte
    Get
      Return m_Type2
    End Get
    Set(ByVal Value As Byte)
      If m_Type2 = Value Then Exit Property
      m_Type2 = Value
    End Set
  End Property

  ''' <summary>
  ''' Resolves an unset border for column lCol: first the column's own style, then the manager
  ''' Style, and the result may be Nothing. borderIndex 1 to 6 means left, top, right, bottom,
  ''' diagonal-left, diagonal-right, and any other index gets the manager's left border. For
  ''' example, borderIndex 3 with a column whose style has no right border returns
  ''' oReportManager.Style.m_RightBorder.
  ''' </summary>
  Friend Shared Function GetDefBorder(ByVal borderIndex As Integer, _
  ByVal lCol As Integer, ByVal oReportManager As lbcReportManager) As Border

    Dim oColumn As lbcColumn = Nothing
    ' An lCol of 0 or less skips the column step entirely.
    If lCol > 0 Then oColumn = oReportManager.Columns(lCol)
    ' This branch is empty, so a missing column or column style falls through to the manager
    ' lookup; a column style lacking the requested border falls through the same way.
    If oColumn Is Nothing OrElse oColumn.m_Style Is Nothing Then

    ElseIf borderIndex = 1 Then
      If Not oColumn.m_Style.m_LeftBorder Is Nothing Then Return oColumn.m_Style.m_LeftBorder

    ElseIf borderIndex = 2 Then
      If Not oColumn.m_Style.m_TopBorder Is Nothing Then Return oColumn.m_Style.m_TopBorder

    ElseIf borderIndex = 3 Then
      If Not oColumn.m_Style.m_RightBorder Is Nothing Then Return oColumn.m_Style.m_RightBorder

    ElseIf borderIndex = 4 Then
      If Not oColumn.m_Style.m_BottomBorder Is Nothing Then Return oColumn.m_Style.m_BottomBorder

    ElseIf borderIndex = 5 Then
      If Not oColumn.m_Style.m_DiagonalLeftBorder Is Nothing Then Return oColumn.m_Style.m_DiagonalLeftBorder

    ElseIf borderIndex = 6 Then
      If Not oColumn.m_Style.m_DiagonalRightBorder Is Nothing Then Return oColumn.m_Style.m_DiagonalRightBorder
    End If

    Select Case borderIndex
      Case 1
        Return oReportManager.Style.m_LeftBorder

      Case 2
        Return oReportManager.Style.m_TopBorder

      Case 3
        Return oReportManager.Style.m_RightBorder

      Case 4
        Return oReportManager.Style.m_BottomBorder

      Case 5
        Return oReportManager.Style.m_DiagonalLeftBorder

      Case 6
        Return oReportManager.Style.m_DiagonalRightBorder

      Case Else
        Return oReportManager.Style.m_LeftBorder

    End Select

  End Function

  ''' <summary>
  ''' Creating accessor: it stores a new Border built from the manager Style's left border, which
  ''' may be Nothing. The column step of GetDefBorder is not used here, and the other five border
  ''' properties follow the same pattern.
  ''' </summary>
  Public ReadOnly Property LeftBorder() As Border
    Get
      If m_LeftBorder Is Nothing Then m_LeftBorder = New Border(_ReportManager.Style.m_LeftBorder)
      Return m_LeftBorder
    End Get
  End Property

  ''' <summary>
  ''' Non-creating: an unset border resolves through GetDefBorder with index 1, so a column's style
  ''' can supply it; the other Get...Border functions use indexes 2 to 6.
  ''' </summary>
  Friend Function GetLeftBorder(ByVal lCol As Integer, ByVal oReportManager As lbcReportManager) As Border

    If m_LeftBorder Is Nothing Then Return GetDefBorder(1, lCol, oReportManager)
    Return m_LeftBorder
  End Function

  Public ReadOnly Property TopBorder() As Border
    Get
      If m_TopBorder Is Nothing Then m_TopBorder = New Border(_ReportManager.Style.m_TopBorder)
      Return m_TopBorder
    End Get
  End Property

  Friend Function GetTopBorder(ByVal lCol As Integer, ByVal oReportManager As lbcReportManager) As Border
    If m_TopBorder Is Nothing Then Return GetDefBorder(2, lCol, oReportManager)
    Return m_TopBorder
  End Function

  Public ReadOnly Property RightBorder() As Border
    Get
      If m_RightBorder Is Nothing Then m_RightBorder = New Border(_ReportManager.Style.m_RightBorder)
      Return m_RightBorder
    End Get
  End Property

  Public Function GetRightBorder(ByVal lCol As Integer, ByVal oReportManager As lbcReportManager) As Border
    If m_RightBorder Is Nothing Then Return GetDefBorder(3, lCol, oReportManager)
    Return m_RightBorder
  End Function

  Public ReadOnly Property BottomBorder() As Border
    Get
      If m_BottomBorder Is Nothing Then m_BottomBorder = New Border(_ReportManager.Style.m_BottomBorder)
      Return m_BottomBorder
    End Get
  End Property

  Public Function GetBottomBorder(ByVal lCol As Integer, ByVal oReportManager As lbcReportManager) As Border
    If m_BottomBorder Is Nothing Then Return GetDefBorder(4, lCol, oReportManager)
    Return m_BottomBorder
  End Function

  Public ReadOnly Property DiagonalLeftBorder() As Border
    Get
      If m_DiagonalLeftBorder Is Nothing Then m_DiagonalLeftBorder = New Border(_ReportManager.Style.m_DiagonalLeftBorder)
      Return m_DiagonalLeftBorder
    End Get
  End Property

  Public Function GetDiagonalLeftBorder(ByVal lCol As Integer, ByVal oReportManager As lbcReportManager) As Border
    If m_DiagonalLeftBorder Is Nothing Then Return GetDefBorder(5, lCol, oReportManager)
    Return m_DiagonalLeftBorder
  End Function

  Public ReadOnly Property DiagonalRightBorder() As Border
    Get
      If m_DiagonalRightBorder Is Nothing Then m_DiagonalRightBorder = New Border(_ReportManager.Style.m_DiagonalRightBorder)
      Return m_DiagonalRightBorder
    End Get
  End Property

  Public Function GetDiagonalRightBorder(ByVal lCol As Integer, ByVal oReportManager As lbcReportManager) As Border
    If m_DiagonalRightBorder Is Nothing Then Return GetDefBorder(6, lCol, oReportManager)
    Return m_DiagonalRightBorder
  End Function

  ''' <summary>
  ''' Each digit of sBorders sets one border weight, in the order left, top, right, bottom,
  ''' diagonal-left, diagonal-right, and each touched side is created through its property. The
  ''' default "111100" gives the four outer sides weight 1 and both diagonals weight 0 with style
  ''' None. A shorter string leaves the remaining sides alone, a seventh digit ends the method, and
  ''' non-numeric input changes nothing.
  ''' </summary>
  Public Sub SetBorders(Optional ByVal sBorders As String = "111100")
    If Not IsNumeric(sBorders) Then Exit Sub
    Dim aryBorder(Len(sBorders) - 1) As String
    Dim nIndex As Integer
    For nIndex = 0 To UBound(aryBorder)
      aryBorder(nIndex) = Mid(sBorders, nIndex + 1, 1)
    Next

    Dim oBorderType As Border
    For nIndex = 0 To UBound(aryBorder)
      Select Case nIndex
        Case 0
          oBorderType = LeftBorder
        Case 1
          oBorderType = TopBorder
        Case 2
          oBorderType = RightBorder
        Case 3
          oBorderType = BottomBorder
        Case 4
          oBorderType = DiagonalLeftBorder
        Case 5
          oBorderType = DiagonalRightBorder
        Case Else
          Exit Sub
      End Select

      ' The style follows the weight. A weight equal to LineWeight.None first gets Continuous, but
      ' a "0" digit then forces None, and any other weight left with style None is switched to
      ' Continuous.
      oBorderType.Weight = CByte(aryBorder(nIndex))
      If oBorderType.Weight = Border.LineWeight.None Then oBorderType.Style = Border.LineStyle.Continuous
      If aryBorder(nIndex) = "0" Then oBorderType.Style = Border.LineStyle.None
      If oBorderType.Weight <> Border.LineWeight.None AndAlso oBorderType.Style = Border.LineStyle.None Then oBorderType.Style = Border.LineStyle.Continuous
    Next
  End Sub
End Class

End Namespace
