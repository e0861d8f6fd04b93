' Provides string and byte helpers for parsing SQL-like text. They trim a single character from
' either end, cut text at a separator, convert text to numbers, set and read bits in a byte,
' expand a parenthesised column list, and split text on separator characters or words. MultiParse
' and ParseLeftRight share one scanning scheme: single-character separators act as soon as they
' are seen, while word separators act only when whitespace follows them. LBGetNetUser returns the
' current Windows account name with its backslashes replaced.
Namespace lbnDB
Module mdlFuncs
    ''' <summary>
    ''' Removes at most one leading TrimChar, since the loop exits on its first pass either way:
    ''' LTrimChar("xxab", "x") returns "xab". Empty text, or a TrimChar longer than one character,
    ''' returns sText unchanged.
    ''' </summary>
    Public Function LTrimChar(ByVal sText As String, ByVal TrimChar As String) As String
        Dim nIdx As Integer
        Dim nStartPos As Integer = 0
        For nIdx = 1 To Len(sText)
            If Mid(sText, nIdx, 1) = TrimChar Then
                nStartPos = nIdx
                Exit For
            Else
                Exit For
            End If
        Next nIdx
        If nStartPos > 0 Then
            Return Right(sText, Len(sText) - nStartPos)
        Else
            Return sText
        End If
    End Function
    ''' <summary>
    ''' Mirror of LTrimChar for the end: RTrimChar("abyy", "y") returns "aby", removing only one
    ''' trailing character.
    ''' </summary>
    Public Function RTrimChar(ByVal sText As String, ByVal TrimChar As String) As String
        Dim nIdx As Integer
        Dim nStartPos As Integer = 0
        For nIdx = Len(sText) To 1 Step -1
            If Mid(sText, nIdx, 1) = TrimChar Then
                nStartPos = nIdx
                Exit For
            Else
                Exit For
            End If
        Next nIdx
        If nStartPos > 0 Then
            Return Left(sText, nStartPos - 1)
        Else
            Return sText
        End If
    End Function
    ''' <summary>
    ''' Returns the text before the first occurrence of SepChars, matched case-insensitively, or the
    ''' whole text when it is absent: LeftString("1-2-3", "-") gives "1".
    ''' </summary>
    Public Function LeftString(ByVal sText As String, ByVal SepChars As String) As String
        Dim Index As Integer
        Index = InStr(1, sText, SepChars, CompareMethod.Text)
        If Index > 0 Then
            Return Left(sText, Index - 1)
        Else
            Return sText
        End If
    End Function
    ''' <summary>
    ''' Unlike LeftString, searches from the end for the last occurrence and returns what follows
    ''' it. For "1-2-3" and "-", Index stops at 4 and Right takes 5 - 4 - 1 + 1 = 1 character,
    ''' giving "3". When the separator is absent, the whole text is returned.
    ''' </summary>
    Public Function RightString(ByVal sText As String, ByVal SepChars As String) As String
        Dim Index As Integer
        Dim nChars As Integer = Len(SepChars)
        Dim nRetPos As Integer = 0
        For Index = Len(sText) To 1 Step -1
            ' Near the end of the text Mid returns fewer than nChars characters, so a partial
            ' separator there does not match.
            If Mid(sText, Index, nChars) = SepChars Then
                nRetPos = Index
                Exit For
            End If
        Next Index
        If nRetPos > 0 Then
            Return Right(sText, Len(sText) - nRetPos - nChars + 1)
        Else
            Return sText
        End If
    End Function
    ''' <summary>
    ''' Non-numeric text, including an empty string, yields 0 instead of raising an error.
    ''' </summary>
    Public Function TxtToNum(ByVal sText As String) As Double
        If IsNumeric(sText) Then
            Return CDbl(sText)
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' BitIndex is 1-based: index 1 is mask 1 and index 8 is mask 128. Clearing uses the
    ''' complement, for example index 3 gives 255 - 4 = 251. Indexes above 8 overflow CByte.
    ''' </summary>
    Public Sub SetBitValue(ByRef BitValue As Byte, ByVal bTrue As Boolean, ByVal BitIndex As Byte)
        Dim nMask As Byte
        If bTrue Then
            nMask = CByte(Math.Pow(2, (BitIndex - 1)))
            BitValue = BitValue Or nMask
        Else
            nMask = CByte(255 - Math.Pow(2, (BitIndex - 1)))
            BitValue = BitValue And nMask
        End If
    End Sub
    ''' <summary>
    ''' Uses the same 1-based indexing as SetBitValue. The test is true when the masked result is
    ''' nonzero; an index above 8 gives a mask outside the byte, so the result is False.
    ''' </summary>
    Public Function GetBitValue(ByVal bValue As Byte, ByVal BitIndex As Byte) As Boolean
        Dim sglCheckBit As Long
        sglCheckBit = Math.Pow(2, (BitIndex - 1))
        If (bValue And sglCheckBit) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Parses text like "(1, 3-5, Name) ORDER BY x". It returns True when both "(" and ")" occur,
    ''' with arrRT set to "1", "3", "4", "5", "Name" and rtRemain set to "ORDER BY x". Without both
    ''' brackets it returns False and leaves both outputs untouched.
    ''' </summary>
    Public Function ParseColList(ByVal sText As String, ByRef arrRT() As String, ByRef rtRemain As String) As Boolean
        Dim bExec As Boolean
        bExec = (InStr(sText, "(", CompareMethod.Text) > 0 AndAlso InStr(sText, ")", CompareMethod.Text) > 0)
        If bExec Then
            Dim nSepStart As Integer
            Dim nSepEnd As Integer
            Dim sBetween As String
            Dim arrCols() As String
            Dim nEndIndex As Integer
            Dim nIdx As Integer
            Dim nIdx1 As Integer
            Dim sRTIdx As Integer
            Dim sRD1 As String
            Dim sRD2 As String
            Dim nNumIdx As Integer
            Dim nFrom As Integer
            Dim nTo As Integer

            nSepStart = InStr(sText, "(", CompareMethod.Text)
            nSepEnd = InStr(sText, ")", CompareMethod.Text)
            sBetween = ""
            nEndIndex = 0
            nIdx = 0
            nIdx1 = 0
            nNumIdx = 0
            sRTIdx = 0
            ' rtRemain is everything after the first ")", trimmed, and it is taken even when that
            ' ")" comes before the first "(".
            rtRemain = Trim(Right(sText, Len(sText) - nSepEnd))

            ' The list is read only when the first ")" follows the first "(". Otherwise sBetween
            ' stays empty and the function still returns True with arrRT unchanged.
            If nSepEnd > nSepStart AndAlso nSepStart > 0 Then
                sBetween = Mid(sText, nSepStart + 1, nSepEnd - nSepStart - 1)
            End If
            If Len(sBetween) > 0 Then
                ' Items are comma-separated and trimmed; empty items, as in "1,,2", are skipped.
                arrCols = sBetween.Split(New Char() {","c})
                nEndIndex = arrCols.GetUpperBound(0)
                For nIdx = 0 To nEndIndex
                    arrCols(nIdx) = Trim(arrCols(nIdx))
                    If InStr(arrCols(nIdx), "-", CompareMethod.Text) > 0 Then
                        'range formt like 3-6
                        '1. check IsNumeric()
                        sRD1 = LeftString(arrCols(nIdx), "-")
                        sRD2 = RightString(arrCols(nIdx), "-")

                        ' A range expands only when both ends are numeric, taking the text before
                        ' the first "-" and after the last. "3-6" adds 3, 4, 5, 6, while a
                        ' reversed range like "6-3" adds nothing. A non-numeric end, as in "-5" or
                        ' "a-b", drops the item entirely.
                        If IsNumeric(sRD1) AndAlso IsNumeric(sRD2) Then
                            nFrom = CInt(sRD1)
                            nTo = CInt(sRD2)
                            For nIdx1 = nFrom To nTo
                                ' arrRT is re-dimensioned from scratch when the first item is
                                ' added, which discards whatever the caller passed in; if no item
                                ' is added, the caller's array is kept.
                                If nNumIdx = 0 Then
                                    ReDim arrRT(nNumIdx)
                                Else
                                    ReDim Preserve arrRT(nNumIdx)
                                End If
                                sRTIdx = nNumIdx
                                nNumIdx = nNumIdx + 1
                                arrRT(sRTIdx) = nIdx1
                            Next
                        End If
                    Else
                        If Len(arrCols(nIdx)) > 0 Then
                            If nNumIdx = 0 Then
                                ReDim arrRT(nNumIdx)
                            Else
                                ReDim Preserve arrRT(nNumIdx)
                            End If
                            ' Numeric items go through CInt before landing in the String array, so
                            ' "07" is stored as "7"; other items are kept as written.
                            If IsNumeric(arrCols(nIdx)) Then
                                sRTIdx = nNumIdx
                                nNumIdx = nNumIdx + 1
                                arrRT(sRTIdx) = CInt(arrCols(nIdx))
                            Else
                                sRTIdx = nNumIdx
                                nNumIdx = nNumIdx + 1
                                arrRT(sRTIdx) = arrCols(nIdx)
                            End If
                        End If
                    End If
                Next nIdx
            End If
            Return True
        Else
            Return False
        End If
    End Function
    '****************************************************************************************************
    '*  Func: MultiParse()
    '****************************************************************************************************
    Public Function MultiParse(ByVal sText As String, ByVal arrSepWords() As String) As String()
        ' Splits sText into pieces at separators, comparing case-insensitively. A one-character,
        ' non-whitespace entry in arrSepWords splits wherever it appears. A longer entry splits
        ' only when it forms a whole word followed by whitespace, so one at the very end of the
        ' text stays in the last piece. For "a = 1 AND b = 2" with {"AND"}, the result is "a = 1"
        ' and "b = 2". When no piece is collected, the result is a one-element array holding
        ' Nothing.
        Dim ParseResult() As String
        Dim bInserted As Boolean
        Dim bFoundOne As Boolean
        Dim bInner As Boolean
        Dim nIdx As Integer
        Dim nSepIdx As Integer
        Dim nRetIndex As Integer
        Dim sChar As String
        Dim sParsed As String
        Dim rtLeft As String
        Dim sKeyWord As String
        Dim nEndIdx As Integer
        '*--------------------------------------------------------------------------------------
        '*  initialize members
        '*--------------------------------------------------------------------------------------
        nEndIdx = arrSepWords.GetUpperBound(0)
        sKeyWord = ""
        bInner = False
        bFoundOne = False
        nRetIndex = 0
        nSepIdx = 0
        sParsed = ""
        rtLeft = ""
        bInserted = False
        ReDim ParseResult(0)
        '*--------------------------------------------------------------------------------------
        '*  loop through every characters
        '*--------------------------------------------------------------------------------------
        For nIdx = 1 To Len(sText)
            ' sKeyWord holds only the current run of non-whitespace characters, so "BAND" does not
            ' match "AND".
            sChar = Mid(sText, nIdx, 1)
            bInserted = False
            Select Case sChar
                ' vbCrLf is two characters and never equals the single sChar; tab, CR, LF and
                ' space are what end a word here.
                Case vbTab, vbCr, vbLf, vbCrLf, " "
                    '*--------------------------------------------------------------------------------------
                    '*  Insert
                    '*--------------------------------------------------------------------------------------
                    If bInner Then
                        For nSepIdx = 0 To nEndIdx
                            If StrComp(arrSepWords(nSepIdx), sKeyWord, CompareMethod.Text) = 0 Then
                                ' The keyword has already been appended to sParsed, so its length
                                ' is cut off the end before trimming: "a = 1 AND" minus 3
                                ' characters gives "a = 1".
                                rtLeft = Trim(Left(sParsed, Len(sParsed) - Len(arrSepWords(nSepIdx))))
                                If Len(rtLeft) > 0 Then
                                    nRetIndex = nRetIndex + 1
                                    ReDim Preserve ParseResult(nRetIndex - 1)
                                    ParseResult(nRetIndex - 1) = rtLeft
                                End If
                                sParsed = ""
                                bFoundOne = False
                                bInserted = True
                                Exit For
                            End If
                        Next nSepIdx
                    End If
                    '*--------------------------------------------------------------------------------------
                    '*  Clear
                    '*--------------------------------------------------------------------------------------
                    sKeyWord = ""
                    bInner = False
                    ' Whitespace is kept inside a piece only after some character has been
                    ' collected, which drops whitespace at the start of each piece.
                    If bFoundOne Then
                        sParsed = sParsed + sChar
                    End If
                Case Else
                    bInner = True
                    bFoundOne = True
                    For nSepIdx = 0 To nEndIdx
                        If StrComp(arrSepWords(nSepIdx), sChar, CompareMethod.Text) = 0 Then
                            If Len(sParsed) > 0 Then
                                nRetIndex = nRetIndex + 1
                                ReDim Preserve ParseResult(nRetIndex - 1)
                                ' Pieces ended by a single-character separator are stored
                                ' untrimmed, as is the final piece. So "a ,b" with {","} gives "a
                                ' " and "b"; only pieces ended by a word separator are trimmed.
                                ParseResult(nRetIndex - 1) = sParsed
                                sParsed = ""
                            End If
                            '*--------------------------------------------------------------------------------------
                            '*  Clear position infomation and FoundOne flag
                            '*--------------------------------------------------------------------------------------
                            bFoundOne = False
                            bInner = False
                            sKeyWord = ""
                            bInserted = True
                            Exit For
                        End If
                    Next nSepIdx
                    If bInserted = False Then
                        sKeyWord = sKeyWord & sChar
                        sParsed = sParsed & sChar
                    End If
            End Select
        Next nIdx
        If Len(sParsed) > 0 Then
            nRetIndex = nRetIndex + 1
            ReDim Preserve ParseResult(nRetIndex - 1)
            ParseResult(nRetIndex - 1) = sParsed
        End If
        '*--------------------------------------------------------------------------------------
        '*  Return ParseResult
        '*--------------------------------------------------------------------------------------
        Return ParseResult
    End Function
    '****************************************************************************************************
    '*  Func: ParseLeftRight()
    '****************************************************************************************************
    Public Sub ParseLeftRight(ByVal sText As String, ByVal arrSepWords() As String, ByRef rtLeft As String, ByRef rtRight As String, ByRef rtUsedSepWord As String)
        ' Runs the same scan as MultiParse but stops at the first separator that has non-empty
        ' text before it. That text, trimmed, goes to rtLeft; the rest of sText after the current
        ' position, trimmed, goes to rtRight; the separator goes to rtUsedSepWord. For "Name LIKE
        ' 'x%'" with {"LIKE", "="}, rtLeft is "Name", rtRight is "'x%'" and rtUsedSepWord is
        ' "LIKE".
        Dim ParseResult() As String
        Dim bInserted As Boolean
        Dim bFoundOne As Boolean
        Dim bInner As Boolean
        Dim nIdx As Integer
        Dim nSepIdx As Integer
        Dim nRetIndex As Integer
        Dim sChar As String
        Dim sParsed As String
        Dim sLeft As String
        Dim sKeyWord As String
        Dim nEndIdx As Integer

        '*--------------------------------------------------------------------------------------
        '*  initialize members
        '*--------------------------------------------------------------------------------------
        nEndIdx = arrSepWords.GetUpperBound(0)
        sKeyWord = ""
        bInner = False
        bFoundOne = False
        nRetIndex = 0
        nSepIdx = 0
        sParsed = ""
        sLeft = ""
        bInserted = False
        '*--------------------------------------------------------------------------------------
        '*  Touch the storage space
        '*--------------------------------------------------------------------------------------
        ReDim ParseResult(0)
        '*--------------------------------------------------------------------------------------
        '*  loop through every characters
        '*--------------------------------------------------------------------------------------
        For nIdx = 1 To Len(sText)
            sChar = Mid(sText, nIdx, 1)
            bInserted = False
            '*--------------------------------------------------------------------------------------
            '*  check if is the sep word.
            '*--------------------------------------------------------------------------------------
            Select Case sChar
                Case vbTab, vbCr, vbLf, vbCrLf, " "
                    '*--------------------------------------------------------------------------------------
                    '*  Insert
                    '*--------------------------------------------------------------------------------------
                    If bInner Then
                        For nSepIdx = 0 To nEndIdx
                            If StrComp(arrSepWords(nSepIdx), sKeyWord, CompareMethod.Text) = 0 Then
                                sLeft = Trim(Left(sParsed, Len(sParsed) - Len(arrSepWords(nSepIdx))))
                                If Len(sLeft) > 0 Then
                                    rtLeft = Trim(sLeft)
                                    ' For a word separator, nIdx is the whitespace after it, so
                                    ' rtRight starts past both the separator and that space; here
                                    ' 14 - 10 leaves the 4 characters "'x%'".
                                    rtRight = Trim(Right(sText, Len(sText) - nIdx))
                                    sParsed = ""
                                    rtUsedSepWord = arrSepWords(nSepIdx)
                                    Exit Sub
                                Else
                                    sParsed = ""
                                    bFoundOne = False
                                    bInserted = True
                                    Exit For
                                End If
                            End If
                        Next nSepIdx
                    End If
                    '*--------------------------------------------------------------------------------------
                    '*  Clear
                    '*--------------------------------------------------------------------------------------
                    sKeyWord = ""
                    bInner = False
                    If bFoundOne Then
                        sParsed = sParsed + sChar
                    End If
                Case Else
                    ' ", " case: The first char is not a seperator.
                    bInner = True
                    bFoundOne = True
                    For nSepIdx = 0 To nEndIdx
                        ' A single-character separator splits at once: "a=1" with {"="} gives
                        ' rtLeft "a" and rtRight "1".
                        If StrComp(arrSepWords(nSepIdx), sChar, CompareMethod.Text) = 0 Then
                            If Len(sParsed) > 0 Then
                                rtLeft = Trim(sParsed)
                                rtRight = Trim(Right(sText, Len(sText) - nIdx))
                                sParsed = ""
                                rtUsedSepWord = arrSepWords(nSepIdx)
                                Exit Sub
                            Else
                                '*--------------------------------------------------------------------------------------
                                '*  Clear position infomation and FoundOne flag
                                '*--------------------------------------------------------------------------------------
                                bFoundOne = False
                                bInner = False
                                bInserted = True
                                Exit For
                            End If
                        End If
                    Next nSepIdx
                    If bInserted = False Then
                        sKeyWord = sKeyWord & sChar
                        sParsed = sParsed & sChar
                    End If
            End Select
        Next nIdx
        ' When no qualifying separator was found, rtLeft gets the text collected after the last
        ' skipped separator, trimmed, and the other two outputs become empty strings. When nothing
        ' was collected, as for empty text, all three outputs keep the caller's values.
        If Len(sParsed) > 0 Then
            rtLeft = Trim(sParsed)
            rtRight = ""
            rtUsedSepWord = ""
        End If
    End Sub
    Public Function LBGetNetUser() As String
        Dim sRet As String
        sRet = System.Security.Principal.WindowsIdentity.GetCurrent.Name
        sRet = Replace(sRet, "\", "_")
        Return sRet
    End Function
End Module

End Namespace
