' Collects messages in memory and exports them. CErrors keeps CError entries in a MyListBase and
' raises ErrorAdded for each one. CLogs keeps CLogItem entries, each stamped with a date and a
' time when it is created, and records them only between StartLog and EndLog. Both classes can
' join their entries into text, write them to a file, or fill a ListBox with them. ChineseSpell
' turns a string into one output string per character: a letter chosen by the character's GB2312
' code, the character itself for one-byte characters, or "*".
Imports System.IO
Imports System.Collections.Generic
Imports System.Text
Imports System.Windows.Forms

Namespace lbDrawEngine.lbnUtilities
#Region " CLogs and CError"
    ''' <summary>
    ''' Both Add overloads go through the overridden AddObject, so ErrorAdded fires once for each
    ''' error added.
    ''' </summary>
    Public Class CErrors
        Inherits MyListBase(Of CError)
        Event ErrorAdded(ByVal oError As CError)
        Private m_isLoging As Boolean = False

        Public Overloads Sub Add(ByVal sErrMsg As String)
            Dim oError As CError = New CError(sErrMsg)

            Me.AddObject(oError)
        End Sub

        Public Overloads Sub Add(ByVal nErrNumber As Integer, ByVal sErrMsg As String)
            Dim oError As CError = New CError(nErrNumber, sErrMsg)

            Me.AddObject(oError)
        End Sub

        ''' <summary>
        ''' The default nInsertAt of -1 is passed to the base list unchanged, and the event is
        ''' raised only after the base add returns.
        ''' </summary>
        Public Overrides Sub AddObject(ByVal vObject As CError, Optional ByVal nInsertAt As Integer = -1)

            MyBase.AddObject(vObject, nInsertAt)

            RaiseEvent ErrorAdded(vObject)
        End Sub

        ''' <summary>
        ''' Every entry ends with a line break, including the last one. An empty list gives an empty
        ''' string.
        ''' </summary>
        Public Function GetAllLines() As String
            Dim sb As New Text.StringBuilder()

            For I As Integer = 0 To Count - 1
                sb.AppendLine(Me(I).FormatedText)
            Next
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' An empty or Nothing path returns without writing, because Len gives 0 for both.
        ''' StreamWriter(path) replaces any existing file.
        ''' </summary>
        Sub SaveTo(ByVal sLogFile As String)
            If Len(sLogFile) < 1 Then Exit Sub
            Dim writer As TextWriter = New StreamWriter(sLogFile)

            For I As Integer = 0 To Count - 1
                writer.WriteLine(Me(I).FormatedText)
            Next

            writer.Close()
            writer.Dispose()
            writer = Nothing
        End Sub

        ''' <summary>
        ''' This is Shadows, not Overrides, so it runs only through a reference typed as this class.
        ''' Entries are joined by CRLF with no trailing break, unlike GetAllLines.
        ''' </summary>
        Public Shadows Function ToString() As String
            Dim sLogs As String = ""

            For I As Integer = 0 To Count - 1
                If I = 0 Then
                    sLogs = Me(I).FormatedText
                Else

                    sLogs = sLogs & vbCrLf & Me(I).FormatedText
                End If

            Next

            Return sLogs
        End Function

        ''' <summary>
        ''' The entry objects themselves are added, so the ListBox shows each one through its
        ''' ToString. BeginUpdate and EndUpdate hold back repainting while the list is refilled.
        ''' </summary>
        Public Sub FillListBox(ByVal oListBox As ListBox)
            Dim nIndex As Integer

            oListBox.BeginUpdate()
            oListBox.Items.Clear()
            For nIndex = 0 To Count - 1
                oListBox.Items.Add(Me(nIndex))
            Next nIndex
            oListBox.EndUpdate()
        End Sub

    End Class

    Public Class CLogItem
        Private m_Text As String

        Private m_LDate As Integer
        Private m_LTime As Integer

        Public Sub New(ByVal sLogText As String)
            ' Date and time both come from one Now reading, so they describe the same instant.
            Dim Today As DateTime = Now

            m_Text = sLogText

            m_LDate = priraRex.lbnFiles.Common.CDateConvert.DateToLong(Today)
            m_LTime = priraRex.lbnFiles.Common.CDateConvert.ShortTimeToLong(Today)
        End Sub

        Public ReadOnly Property Text() As String
            Get
                Return m_Text
            End Get
        End Property

        ''' <summary>
        ''' Gives the text, the date and the time, joined by commas in that order.
        ''' </summary>
        Public Function FormatedText() As String
            Return m_Text & "," & m_LDate & "," & m_LTime
        End Function

        Public Overrides Function ToString() As String
            Return FormatedText()
        End Function

        Public ReadOnly Property LDate() As Integer
            Get
                Return m_LDate
            End Get
        End Property

        Public ReadOnly Property LTime() As Integer
            Get
                Return m_LTime
            End Get
        End Property

    End Class

    Public Class CLogs
        Private m_List As List(Of CLogItem)
        Event StartLogingEvent()
        Event EndLogingEvent()
        Private m_isLoging As Boolean = False
        Event LogAdded(ByVal oLogItem As CLogItem)

        Public Sub New()
            m_List = New List(Of CLogItem)
        End Sub

        Public Function GetAllLines() As String
            Dim sb As New Text.StringBuilder()

            For I As Integer = 0 To Count - 1
                sb.AppendLine(Me(I).FormatedText)
            Next
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Earlier entries are cleared before StartLogingEvent is raised, so each session starts
        ''' empty and handlers see an empty list.
        ''' </summary>
        Public Sub StartLog()
            m_isLoging = True

            Me.Clear()

            RaiseEvent StartLogingEvent()
        End Sub

        ''' <summary>
        ''' Entries are kept. AddLog ignores new lines until StartLog is called again.
        ''' </summary>
        Public Sub EndLog()
            m_isLoging = False

            RaiseEvent EndLogingEvent()
        End Sub

        Public ReadOnly Property isLoging() As Boolean
            Get
                Return m_isLoging
            End Get
        End Property

        Public Sub Clear()
            m_List.Clear()
        End Sub

        ''' <summary>
        ''' While not logging, the line is dropped without notice. LogAdded is raised only after the
        ''' item has been appended.
        ''' </summary>
        Public Sub AddLog(ByVal sLine As String)
            If isLoging = True Then
                Dim oLogItem As New CLogItem(sLine)

                m_List.Add(oLogItem)

                RaiseEvent LogAdded(oLogItem)
            End If
        End Sub

        ''' <summary>
        ''' An index outside 0 to Count-1 throws from the underlying List.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal i As Integer) As CLogItem
            Get
                Return m_List(i)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return m_List.Count
            End Get
        End Property

        Sub SaveTo(ByVal sLogFile As String)
            If Len(sLogFile) < 1 Then Exit Sub
            Dim writer As TextWriter = New StreamWriter(sLogFile)

            For I As Integer = 0 To Count - 1
                writer.WriteLine(Me(I).FormatedText)
            Next

            writer.Close()
            writer.Dispose()
            writer = Nothing
        End Sub

        ''' <summary>
        ''' Same joining as the CErrors version: CRLF between entries, and shadowed rather than
        ''' overridden.
        ''' </summary>
        Public Shadows Function ToString() As String
            Dim sLogs As String = ""

            For I As Integer = 0 To Count - 1
                If I = 0 Then
                    sLogs = Me(I).FormatedText
                Else

                    sLogs = sLogs & vbCrLf & Me(I).FormatedText
                End If

            Next

            Return sLogs
        End Function

        Public Sub FillListBox(ByVal oListBox As ListBox)
            Dim nIndex As Integer

            oListBox.BeginUpdate()
            oListBox.Items.Clear()
            For nIndex = 0 To Count - 1
                oListBox.Items.Add(Me(nIndex))
            Next nIndex
            oListBox.EndUpdate()
        End Sub

    End Class
#End Region

#Region "Chinese Spell"
    ''' <summary>
    ''' Keeps no state, so the shared Default instance can serve every caller.
    ''' </summary>
    Public Class ChineseSpell

        Public Shared ReadOnly [Default] As New ChineseSpell()

        ''' <summary>
        ''' Each UTF-16 unit is converted on its own and the results are appended. Empty input gives
        ''' an empty string.
        ''' </summary>
        Public Function GetChsSpell(ByVal strText As String) As String
            Dim chrLength As Integer = strText.Length
            Dim strRemain As String = ""

            For i As Integer = 0 To chrLength - 1
                strRemain += getSpell(strText.Substring(i, 1))
            Next

            Return strRemain
        End Function

        Private Function getSpell(ByVal cnChar As String) As String
            ' GB2312 is used whatever the system code page, as the ranges below are GB2312 codes.
            ' Characters that encode to one byte are returned unchanged.
            Dim arrCN As Byte() = Encoding.GetEncoding("gb2312").GetBytes(cnChar)
            If arrCN.Length > 1 Then
                Dim i As Integer = CInt(arrCN(0))
                Dim j As Integer = CInt(arrCN(1))
                ' The lead byte becomes the high byte. For example, bytes B0 and C5 give &HB0C5.
                Dim cnCharInt As Integer = (i << 8) + j
                ' Holds 26 ascending lower bounds. The index k of the matching range picks the
                ' letter 65+k, so index 0 gives "A" and index 25 gives "Z".
                Dim arr As Integer() = New Integer(25) {}

                arr(0) = &HB0A1
                arr(1) = &HB0C5
                arr(2) = &HB2C1
                arr(3) = &HB4EE
                arr(4) = &HB6EA
                arr(5) = &HB7A2
                arr(6) = &HB8C1
                arr(7) = &HB9FE
                arr(8) = &HBBF7
                ' This equals arr(8), so range 8 is empty and no code yields "I". Ranges 20 and 21
                ' are empty in the same way, so "U" and "V" never appear.
                arr(9) = &HBBF7
                arr(10) = &HBFA6
                arr(11) = &HC0AC
                arr(12) = &HC2E8
                arr(13) = &HC4C3
                arr(14) = &HC5B6
                arr(15) = &HC5BE
                arr(16) = &HC6DA
                arr(17) = &HC8BB
                arr(18) = &HC8F6
                arr(19) = &HCBFA
                arr(20) = &HCDDA
                arr(21) = &HCDDA
                arr(22) = &HCDDA
                arr(23) = &HCEF4
                arr(24) = &HD1B9
                arr(25) = &HD4D1

                Dim endP As Integer = 25

                Dim k As Integer = 0
                ' Linear scan where range k is arr(k) up to but not including arr(k+1). For
                ' &HB0C5, k=0 fails because the end is exclusive, and k=1 matches, giving "B".
                While k <= endP
                    ' Only the last range, k=25, keeps this fixed upper bound.
                    Dim end_ As Integer = 55290
                    If k <> endP Then
                        end_ = arr(k + 1)
                    End If
                    If arr(k) <= cnCharInt AndAlso cnCharInt < end_ Then
                        Return Encoding.Default.GetString(New Byte() {CByte(65 + k)})
                    End If
                    k += 1
                End While
                ' A code below &HB0A1, or at or above 55290, matches no range.
                Return "*"
            End If

            Return cnChar
        End Function
    End Class
#End Region

End Namespace
