Imports lbDrawEngine.Enums
Namespace lbDrawEngine.elriRel
Public Class OuterStyle
    Implements lbDrawEngine.elriRel.IFont
    Private m_ObjectStyle As Style
    Public Sub New(ByVal value As Style)
        m_ObjectStyle = value
    End Sub

    Public Property ForeColor() As System.Drawing.Color
        Get
            Return m_ObjectStyle.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_ObjectStyle.ForeColor = Value
        End Set
    End Property

    Public Property Name() As String Implements IFont.Name
        Get
            Return m_ObjectStyle.Font.FontName
        End Get
        Set(ByVal Value As String)
            m_ObjectStyle.Font.FontName = Value
        End Set
    End Property

    Public Property Size() As Integer Implements IFont.Size
        Get
            Return m_ObjectStyle.Font.FontSize
        End Get
        Set(ByVal Value As Integer)
            m_ObjectStyle.Font.FontSize = Value
        End Set
    End Property

    Public Property FontStyle() As System.Drawing.FontStyle Implements IFont.FontStyle
        Get
            Return m_ObjectStyle.Font.FontStyle
        End Get
        Set(ByVal Value As System.Drawing.FontStyle)
            m_ObjectStyle.Font.FontStyle = Value
        End Set
    End Property
End Class

' ******************************************************************************************************
' Class Name            Style
' Description:          describes the style of an object
' Properties
' Methods
'    CopyFrom
'    SetBorders
' Members:
'    m_ForeColor                    of type Color
'    m_Font                         of type CFont
'    m_Alignment                    of type Alignment
'    m_Interior                     of type Interior
'    m_FormatText                   of type String
'    m_LeftBorder                   of type Border
'    m_TopBorder                    of type Border
'    m_RightBorder                  of type Border
'    m_BottomBorder                 of type Border
' Constructors:
'   1. New(bCreateObjects)
'   2. New(oStyle)
'   3. New(font, backColor, alignment, interior, format, borders...)
' Notes:
' Update History:
'   8/4/2005                         1.0.0
' ******************************************************************************************************
Public Class Style
    Implements IReadWrite

#Region " members "
    Friend m_ForeColor As System.Drawing.Color = System.Drawing.Color.Black
    Friend m_Font As CFont
    Friend m_Alignment As Alignment
    Friend m_Interior As Interior
    Friend m_LeftBorder As Border
    Friend m_TopBorder As Border
    Friend m_RightBorder As Border
    Friend m_BottomBorder As Border
    Private m_Borders As Borders
    Friend m_FormatText As String = ""
    Friend m_ButtonEnabled As Byte = 1

#End Region

#Region " Public Constants and Shared Variables "
    Public Const DEFAULTFont_NAME As String = "Verdana"
    Public Const DEFAULTFont_SIZE As Single = 9
    Public Const DEFAULT_EXCEL_Format As String = "General"
    Public Shared ReadOnly DefaultFont As CFont = New CFont(DEFAULTFont_NAME, DEFAULTFont_SIZE, FontStyle.Regular)
    Public Shared ReadOnly DefaultAlignment As Alignment = New Alignment()
    Public Shared ReadOnly DefaultForeColor As Color = Color.Black
    Public Shared ReadOnly DefaultBorderColor As Color = Color.Gray
    Public Shared ReadOnly DefaultInterior As Interior = New Interior()
    Public Shared ReadOnly DefaultStyle As Style = New Style(True)
#End Region

#Region " Constructors and Standard Methods "
    Public Sub New(ByVal bCreateObjects As Boolean)
        If bCreateObjects Then
            m_Font = New CFont(DEFAULTFont_NAME, DEFAULTFont_SIZE, FontStyle.Regular)
            m_LeftBorder = New Border(DefaultBorderColor, Border.LineStyle.Continuous, Border.LineWeight.Thin)
            m_TopBorder = New Border(DefaultBorderColor, Border.LineStyle.Continuous, Border.LineWeight.Thin)
            m_RightBorder = New Border(DefaultBorderColor, Border.LineStyle.Continuous, Border.LineWeight.Thin)
            m_BottomBorder = New Border(DefaultBorderColor, Border.LineStyle.Continuous, Border.LineWeight.Thin)
            m_Interior = New Interior(Color.White, Color.White, elriRel.Interior.PatternStyle.Solid)
            m_Alignment = New Alignment(Enums.HorizontalAlignment.Left, Enums.VerticalAlignment.Center, 0, False)
        End If

        m_ForeColor = DefaultForeColor
        m_ButtonEnabled = 1
    End Sub
    Public Sub New(ByVal oStyle As Style)
        Clone(oStyle, Me)
    End Sub

    Public ReadOnly Property Borders() As Borders
        Get
            If m_Borders Is Nothing Then
                m_Borders = New Borders(LeftBorder, TopBorder, RightBorder, BottomBorder)
            End If
            Return m_Borders
        End Get
    End Property
    Public Sub CopyFrom(ByVal oSourStyle As Style)
        If oSourStyle Is Nothing Then Exit Sub
        ForeColor = oSourStyle.ForeColor
        FormatText = oSourStyle.FormatText
        ButtonEnabled = oSourStyle.ButtonEnabled
        CFont.Clone(oSourStyle.Font, m_Font)
        Alignment.Clone(oSourStyle.Alignment, m_Alignment)
        Interior.Clone(oSourStyle.Interior, m_Interior)
        Border.Clone(oSourStyle.LeftBorder, m_LeftBorder)
        Border.Clone(oSourStyle.TopBorder, m_TopBorder)
        Border.Clone(oSourStyle.RightBorder, m_RightBorder)
        Border.Clone(oSourStyle.BottomBorder, m_BottomBorder)
    End Sub

    Public Shared Sub Clone(ByVal oSourStyle As Style, ByRef oDestStyle As Style)
        If oSourStyle Is Nothing Then Exit Sub
        If oDestStyle Is Nothing Then oDestStyle = New Style(False)
        oDestStyle.CopyFrom(oSourStyle)
    End Sub
#End Region

#Region "IReadWrite"
    Public Sub Read(rd As System.IO.BinaryReader) Implements IReadWrite.Read
        m_Borders = Nothing
        m_ForeColor = System.Drawing.Color.FromArgb(rd.ReadInt32)
        Dim bHasObj As Boolean = rd.ReadBoolean
        If bHasObj Then
            m_Font = New CFont
            m_Font.Read(rd)
        End If
        bHasObj = rd.ReadBoolean
        If bHasObj Then
            m_Alignment = New Alignment
            m_Alignment.Read(rd)
        End If
        bHasObj = rd.ReadBoolean
        If bHasObj Then
            m_Interior = New Interior
            m_Interior.Read(rd)
        End If

        bHasObj = rd.ReadBoolean
        If bHasObj Then
            m_LeftBorder = New Border
            m_LeftBorder.Read(rd)
        End If
        bHasObj = rd.ReadBoolean
        If bHasObj Then
            m_TopBorder = New Border
            m_TopBorder.Read(rd)
        End If
        bHasObj = rd.ReadBoolean
        If bHasObj Then
            m_RightBorder = New Border
            m_RightBorder.Read(rd)
        End If
        bHasObj = rd.ReadBoolean
        If bHasObj Then
            m_BottomBorder = New Border
            m_BottomBorder.Read(rd)
        End If

        m_ButtonEnabled = rd.ReadByte
    End Sub

    Public Sub Write(wt As System.IO.BinaryWriter) Implements IReadWrite.Write
        wt.Write(m_ForeColor.ToArgb)
        Dim bHasObj As Boolean = (m_Font IsNot Nothing)
        wt.Write(bHasObj)
        If bHasObj Then m_Font.Write(wt)
        bHasObj = (m_Alignment IsNot Nothing)
        wt.Write(bHasObj)
        If bHasObj Then m_Alignment.Write(wt)
        bHasObj = (m_Interior IsNot Nothing)
        wt.Write(bHasObj)
        If bHasObj Then m_Interior.Write(wt)

        bHasObj = (m_LeftBorder IsNot Nothing)
        wt.Write(bHasObj)
        If bHasObj Then m_LeftBorder.Write(wt)
        bHasObj = (m_TopBorder IsNot Nothing)
        wt.Write(bHasObj)
        If bHasObj Then m_TopBorder.Write(wt)
        bHasObj = (m_RightBorder IsNot Nothing)
        wt.Write(bHasObj)
        If bHasObj Then m_RightBorder.Write(wt)
        bHasObj = (m_BottomBorder IsNot Nothing)
        wt.Write(bHasObj)
        If bHasObj Then m_BottomBorder.Write(wt)

        wt.Write(m_ButtonEnabled)
    End Sub
#End Region

    Public Sub Clear()
        m_Borders = Nothing
        m_Font = Nothing
        m_ForeColor = DefaultForeColor
        m_Alignment = Nothing
        m_Interior = Nothing
        m_LeftBorder = Nothing
        m_TopBorder = Nothing
        m_RightBorder = Nothing
        m_BottomBorder = Nothing
        m_ButtonEnabled = 1
    End Sub
    Public Sub CreateDefaultFont()
        m_Font = New CFont(DEFAULTFont_NAME, DEFAULTFont_SIZE, FontStyle.Regular)
    End Sub
    Public Sub New(ByVal font As CFont, ByVal backColor As System.Drawing.Color, _
                   ByVal alignment As Alignment, ByVal interior As Interior, ByVal format As String, _
                   ByVal leftBorder As Border, ByVal rightBorder As Border, _
                   ByVal topBorder As Border, ByVal bottomBorder As Border, _
                   ByVal diagonalLeftBorder As Border, ByVal diagonalRightBorder As Border, _
                    Optional ByVal notAllocEvent As Byte = 0)
        m_Font = font
        m_ForeColor = Color.Black
        m_FormatText = format
        m_Alignment = alignment
        m_Interior = interior
        m_LeftBorder = leftBorder
        m_RightBorder = rightBorder
        m_TopBorder = topBorder
        m_BottomBorder = bottomBorder
        m_ButtonEnabled = 1
    End Sub

#Region " properties "
    Public ReadOnly Property Alignment() As Alignment
        Get
            Return m_Alignment
        End Get
    End Property

    Public ReadOnly Property Font() As CFont
        Get
            Return m_Font
        End Get
    End Property

    Public Property ForeColor() As System.Drawing.Color
        Get
            Return m_ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_ForeColor = Value
        End Set
    End Property

    Public Property ButtonEnabled() As Byte
        Get
            Return m_ButtonEnabled
        End Get
        Set(ByVal Value As Byte)
            m_ButtonEnabled = Value
        End Set
    End Property

    Public ReadOnly Property Interior() As Interior
        Get
            Return m_Interior
        End Get
    End Property

    Public ReadOnly Property LeftBorder() As Border
        Get
            Return m_LeftBorder
        End Get
    End Property

    Public ReadOnly Property TopBorder() As Border
        Get
            Return m_TopBorder
        End Get
    End Property

    Public ReadOnly Property RightBorder() As Border
        Get
            Return m_RightBorder
        End Get
    End Property

    Public ReadOnly Property BottomBorder() As Border
        Get
            Return m_BottomBorder
        End Get
    End Property

    Public Property FormatText() As String
        Get
            Return m_FormatText
        End Get
        Set(ByVal Value As String)
            m_FormatText = Value
        End Set
    End Property
#End Region

#Region " methods "

    Public Sub SetBorders(Optional ByVal sBorders As String = "111100")
        If Not IsNumeric(sBorders) Then
            Exit Sub
        End If

        Dim i As Integer = 0, values() As String, oBorder As Border
        ReDim values(Len(sBorders) - 1)
        For i = 0 To UBound(values)
            values(i) = Mid(sBorders, (i + 1), 1)
        Next i

        For i = 0 To UBound(values)
            If i = 0 Then
                oBorder = LeftBorder
            ElseIf i = 1 Then
                oBorder = TopBorder
            ElseIf i = 2 Then
                oBorder = RightBorder
            ElseIf i = 3 Then
                oBorder = BottomBorder
            Else
                Exit Sub
            End If

            oBorder.Weight = values(i)
            If oBorder.Weight <> Border.LineWeight.None Then oBorder.Style = Border.LineStyle.Continuous
            If values(i) = "0" Then oBorder.Style = Border.LineStyle.None

        Next i
    End Sub
#End Region
End Class
End Namespace
