' Base for source parsers that collect a class's members into two lists, PropertyList and
' MethodList, which a subclass fills. Subclasses supply Parse, IsNoteRow and ParseLine. The
' keyword tables here map a line's words to an access level, a member kind, and the End text that
' closes that kind.
Imports System.Windows.Forms

Namespace lbDrawEngine.lbnLanguageParser
    Public MustInherit Class ParserBase
        Protected m_MethodList As New dorteVel.Shapes.RptListItems
        Protected m_PropertyList As New dorteVel.Shapes.RptListItems

        Public MustOverride Sub Parse(ByVal sText As String)
        Public MustOverride Function IsNoteRow(ByVal sLine As String) As Boolean
        Public MustOverride Function ParseLine(ByVal sLine As String) As ParseResult

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Empties both lists; Parse only appends, so call this before parsing another text.
        ''' </summary>
        Public Sub Clear()
            PropertyList.Clear()
            MethodList.Clear()
        End Sub

        Public ReadOnly Property PropertyList() As dorteVel.Shapes.RptListItems
            Get
                Return (Me.m_PropertyList)
            End Get
        End Property

        Public ReadOnly Property MethodList() As dorteVel.Shapes.RptListItems
            Get
                Return (Me.m_MethodList)
            End Get
        End Property

        Public Overridable ReadOnly Property ShapeFullName() As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>
        ''' Splits only on CR LF pairs, so text with bare LF line ends comes back as one element; an
        ''' empty text gives one empty element.
        ''' </summary>
        Public Function ParseToArray(ByVal sText As String) As String()
            Dim sLines() As String = Split(sText, vbCrLf)
            Return sLines
        End Function

        ''' <summary>
        ''' Gives the line that ends a body of the given kind. Any other kind gives "", which the
        ''' caller's prefix test matches on every line.
        ''' </summary>
        Public Overridable Function GetMethodEndText(ByVal eMethodCateg As lbeMethodCateg) As String
            Select Case eMethodCateg
                Case lbeMethodCateg.Sub
                    Return "End Sub"
                Case lbeMethodCateg.Function
                    Return "End Function"
                Case lbeMethodCateg.Property
                    Return "End Property"
                Case lbeMethodCateg.Class
                    Return "End Class"
                Case lbeMethodCateg.Enum
                    Return "End Enum"
                Case lbeMethodCateg.Structure
                    Return "End Structure"
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Maps a line's first word to its access level. "Dim" counts as its own level, and any
        ''' other word, including "Shared" alone, gives None.
        ''' </summary>
        Public Overridable Function GetVarMethodType(ByVal sWord As String) As lbeVarMethodType
            Select Case sWord
                Case "Public"
                    Return lbeVarMethodType.Public
                Case "Protected"
                    Return lbeVarMethodType.Protected
                Case "Private"
                    Return lbeVarMethodType.Private
                Case "Friend"
                    Return lbeVarMethodType.Friend
                Case "Dim"
                    Return lbeVarMethodType.Dim
                Case Else
                    Return lbeVarMethodType.None
            End Select
        End Function

        ''' <summary>
        ''' Only these five keywords are recognised; "Class" is not among them and comes back as
        ''' None.
        ''' </summary>
        Public Overridable Function FindMethodCateg(ByVal sWord As String) As lbeMethodCateg
            Select Case sWord
                Case "Sub"
                    Return lbeMethodCateg.Sub
                Case "Function"
                    Return lbeMethodCateg.Function
                Case "Property"
                    Return lbeMethodCateg.Property
                Case "Structure"
                    Return lbeMethodCateg.Structure
                Case "Enum"
                    Return lbeMethodCateg.Enum
                Case Else
                    Return lbeMethodCateg.None
            End Select
        End Function

    End Class
End Namespace
