' Represents one SQL keyword known to the parser: it stores the keyword trimmed and lowercased,
' with an optional alias. GetKeyWords returns the alias when the parser's provider is Access and
' the keyword otherwise, each with one trailing space. KeywordLength counts that text including
' the space.
Imports VB = Microsoft.VisualBasic
Namespace lbnDB
Public Class lbcKeyword
    Public ID As Integer = 0
    Protected m_KeyWord As String = ""
    Public Text As String = ""
    Private m_KeyWordAlias As String = ""
    Public StartPos As Integer = 0
    Public Value As String = ""
    Public TopCountOfSelect As Integer = -1

    Public AliasPattern As String = ""
    Public RegularPattern As String = ""
    Public ReadOnly Property SQLParser As lbcSQLParser

    Public Property KeyWordAlias As String
        Get
            ' An alias that was never set falls back to the keyword itself, so Access output still
            ' has text.
            If VB.Len(m_KeyWordAlias) < 1 Then
                Return Me.m_KeyWord
            Else
                Return m_KeyWordAlias
            End If
        End Get
        Set(value As String)
            m_KeyWordAlias = value
        End Set
    End Property
    
    ReadOnly Property Keyword As String
        Get
            Return Me.m_KeyWord
        End Get
    End Property
    Public Function GetKeyWords() As String
        If SQLParser.ProviderType = lbeProviderType.PT_AccessDB Then
            Return Me.KeyWordAlias & " "
        Else
            Return Me.m_KeyWord & " "
        End If
    End Function
    Public Function KeywordLength() As Integer
        Return VB.Len(GetKeyWords())
    End Function
    Public Sub New(oSQLParser As lbcSQLParser,nID As Integer, sKeyWords As String)
        Me.SQLParser = oSQLParser
        Me.ID = nID
        ' For example, "  SELECT " is stored as "select", so GetKeyWords returns "select " and
        ' KeywordLength returns 7.
        m_KeyWord = VB.LCase(VB.Trim(sKeyWords))
    End Sub
    Public Sub ChangeKeyWords(sNewKeyWords As String)
        ' Stored without the trimming and lowercasing that the constructor applies.
        m_KeyWord = sNewKeyWords
    End Sub
End Class
End Namespace
