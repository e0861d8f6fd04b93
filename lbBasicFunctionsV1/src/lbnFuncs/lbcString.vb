' Cuts and splits text around separators. LeftString and RightString cut at the first or last
' match, and ParseColList uses both to expand ranges in a bracketed list. MultiParse and
' ParseLeftRight share one character scanner that treats blanks, one-character separators and
' blank-bounded separator words differently. Every method is shared and keeps no state between
' calls.
Namespace lbnFuncs
Public Class lbcString

    ''' <summary>
    ''' Cuts at the first match, compared case-insensitively, so ("4-10", "-") gives "4". With no
    ''' match the whole text is returned, and an empty separator matches at position 1 and gives "".
    ''' </summary>
    Public Shared Function LeftString(ByVal sText As String, ByVal SepChars As String) As String
        Dim iPos As Integer
        iPos = InStr(1, sText, SepChars, CompareMethod.Text)
        If iPos > 0 Then
            LeftString = Left(sText, iPos - 1)
        Else
            LeftString = sText
        End If
    End Function

    ''' <summary>
    ''' Scans back from the last character, so it cuts at the last match. It compares with = rather
    ''' than the text comparison LeftString uses.
    ''' </summary>
    Public Shared Function RightString(ByVal sText As String, ByVal SepChars As String) As String
        Dim I As Integer
        Dim iTempn As Integer
        Dim iSepPos As Integer
        iSepPos = 0
        iTempn = Len(SepChars)
        I = Len(sText)
        Do Until I < 1
            If Mid(sText, I, iTempn) = SepChars Then
                iSepPos = I
                Exit Do
            End If
            I = I - 1
        Loop

        If iSepPos > 0 Then
            ' This keeps the characters after the match: in "4-10" the match is at 2, so 4 - 2 - 1
            ' + 1 = 2 characters, giving "10".
            RightString = Microsoft.VisualBasic.Right(sText, Len(sText) - iSepPos - iTempn + 1)
        Else
            RightString = sText
        End If
    End Function

    ''' <summary>
    ''' Example: "(1, 2, 4-6) rest" gives arrRT 1,2,4,5,6 and rtRemain "rest". arrRT is resized only
    ''' when an item is added, so when nothing is added the caller's array stays as it was.
    ''' </summary>
    Public Shared Function ParseColList(ByVal sText As String, ByRef arrRT() As String, ByRef rtRemain As String) As Boolean
        ' Parse a column list and then assign to arrRT  
        ' ex. With text is: 1, 2, 3, 4-10 
        ' the arrRT will be a list: {1,2,3,4,5,6,7,8,9,10}
        ' input  - sText: text to parse
        ' output - arrRT: list of text
        '          True/False: return true if success, else if error (without any bracket delimiters)
        '          False: if error.
        Dim i As Integer
        Dim j As Integer
        Dim index As Integer
        Dim vLeft As String
        Dim vRight As String
        Dim posLeft As Integer
        Dim posRight As Integer
        Dim rtInside As String
        Dim arrTemp() As String
        Dim NbCurrentCol As Integer

        'Init variables
        rtInside = ""
        vLeft = "" : vRight = ""
        posLeft = 0 : posRight = 0
        index = 0 : j = 0 : NbCurrentCol = 0
        rtRemain = ""

        ' Find the left and right bracket
        posLeft = InStr(sText, "(", CompareMethod.Text)
        posRight = InStr(sText, ")", CompareMethod.Text)

        ' incase we find the brackes, we will parse
        If posLeft > 0 And posRight > 0 Then
            'Return the remain string (not in bracket)
            rtRemain = Trim(Right(sText, Len(sText) - posRight))
            ' Get the string inside bracket
            If (posRight > posLeft And posLeft > 0) Then rtInside = Mid(sText, posLeft + 1, posRight - posLeft - 1)
            ' Get the string inside bracket, and split string by ','
            If (Len(rtInside)) Then
                arrTemp = rtInside.Split(",")
                index = arrTemp.GetUpperBound(0)
                For i = 0 To index
                    arrTemp(i) = Trim(arrTemp(i))
                    ' Get range column, ex: 4-10
                    If InStr(arrTemp(i), "-", CompareMethod.Text) > 0 Then
                        ' The bounds come from the first and last "-". An item such as "-5" has an
                        ' empty left bound, fails IsNumeric and adds nothing.
                        vLeft = LeftString(arrTemp(i), "-")
                        vRight = RightString(arrTemp(i), "-")
                        If IsNumeric(vLeft) And IsNumeric(vRight) Then
                            ' Both bounds are converted to Integer. When the left bound is larger,
                            ' as in "10-4", the loop adds nothing.
                            For j = vLeft To vRight
                                ' The first add makes a new one-element array that replaces what
                                ' the caller passed in. Each later add grows it by one and keeps
                                ' the earlier entries.
                                If NbCurrentCol = 0 Then
                                    ReDim arrRT(NbCurrentCol)
                                Else
                                    ReDim Preserve arrRT(NbCurrentCol)
                                End If
                                NbCurrentCol = NbCurrentCol + 1
                                arrRT(NbCurrentCol - 1) = j
                            Next
                        End If
                    ElseIf Len(arrTemp(i)) > 0 Then
                        If NbCurrentCol = 0 Then
                            ReDim arrRT(NbCurrentCol)
                        Else
                            ReDim Preserve arrRT(NbCurrentCol)
                        End If
                        ' Numeric items go through CInt before they are stored as text, so "07" is
                        ' stored as "7".
                        If IsNumeric(arrTemp(i)) Then
                            NbCurrentCol = NbCurrentCol + 1
                            arrRT(NbCurrentCol - 1) = CInt(arrTemp(i))
                        Else
                            NbCurrentCol = NbCurrentCol + 1
                            arrRT(NbCurrentCol - 1) = arrTemp(i)
                        End If
                    End If
                Next i
            End If
            ' True only means both brackets were found. When ")" comes before "(", nothing inside
            ' is read.
            ParseColList = True
        Else
            ParseColList = False
        End If

    End Function

    ''' <summary>
    ''' One-character separators split wherever they appear, while longer separator words count only
    ''' as a whole non-blank run closed by a blank. With {";;", ","} and "one ;; two,three", the
    ''' blank after ";;" stores "one", the "," stores "two", and the end stores "three".
    ''' </summary>
    Public Shared Function MultiParse(ByVal sText As String, ByVal arrSepWords() As String) As String()
        ' Split string base on Array of separate WORDS
        ' for example: 
        '   Input: arrSepWords= {";;", ",", "."} 
        '          sText="one;;two,three.four;;five"
        '   Output: [one, two, three, four, five]
        ' sText: string to be split.
        ' arrSepWords: array of separate words to split. 
        Dim UpperBound As Integer
        Dim i As Integer
        Dim j As Integer
        Dim iNumWords As Integer
        Dim sChar As String
        Dim sSepWords As String
        Dim bInWords As Boolean
        Dim bSepFound As Boolean
        Dim sTempn As String
        Dim sLastWords As String
        Dim bFoundSep As Boolean
        Dim arrRT() As String

        UpperBound = arrSepWords.GetUpperBound(0)
        ' sSepWords is the non-blank run since the last blank or separator, and sTempn is the
        ' current word including any inner blanks. bInWords says whether a blank belongs to that
        ' word, and bSepFound says whether the run is non-empty.
        sSepWords = "" : bInWords = False : bSepFound = False
        iNumWords = 0 : j = 0 : sTempn = "" : sLastWords = ""
        bFoundSep = False
        ' When no word is found, this one-element array is returned with its element never
        ' assigned.
        ReDim arrRT(0)
        For i = 1 To Len(sText)
            sChar = Mid(sText, i, 1)
            bFoundSep = False
            Select Case sChar
                Case Constants.vbTab, Constants.vbCr, Constants.vbLf, Constants.vbCrLf, " "
                    If bSepFound Then
                        For j = 0 To UpperBound
                            If StrComp(arrSepWords(j), sSepWords, CompareMethod.Text) = 0 Then
                                'ignore last words
                                sLastWords = Trim(Left(sTempn, Len(sTempn) - Len(arrSepWords(j))))
                                If Len(sLastWords) > 0 Then
                                    iNumWords = iNumWords + 1
                                    ReDim Preserve arrRT(iNumWords - 1)
                                    arrRT(iNumWords - 1) = sLastWords
                                End If
                                sTempn = ""
                                bInWords = False
                                bFoundSep = True
                                Exit For
                            End If
                        Next
                    End If
                    sSepWords = ""
                    bSepFound = False
                    ' Blanks inside a word are kept. Blanks before a word or after a separator are
                    ' dropped because bInWords is False there.
                    If bInWords Then sTempn = sTempn & sChar

                Case Else
                    bSepFound = True
                    bInWords = True
                    For j = 0 To UpperBound
                        If StrComp(arrSepWords(j), sChar, CompareMethod.Text) = 0 Then
                            If Len(sTempn) > 0 Then
                                iNumWords = iNumWords + 1
                                ReDim Preserve arrRT(iNumWords - 1)
                                ' Words ended by a one-character separator are stored untrimmed,
                                ' so "two ,x" stores "two ".
                                arrRT(iNumWords - 1) = sTempn
                                sTempn = ""
                            End If
                            bInWords = False
                            bSepFound = False
                            sSepWords = ""
                            bFoundSep = True
                            Exit For
                        End If
                    Next
                    If bFoundSep Then
                        GoTo nextloop
                    End If
                    sSepWords = sSepWords & sChar
                    sTempn = sTempn & sChar
            End Select
nextloop:
        Next
        ' A separator word at the very end has no closing blank, so it stays part of this last
        ' word.
        If Len(sTempn) > 0 Then
            iNumWords = iNumWords + 1
            ReDim Preserve arrRT(iNumWords - 1)
            arrRT(iNumWords - 1) = sTempn
        End If
        MultiParse = arrRT
    End Function

    ''' <summary>
    ''' Uses the same scan as MultiParse but stops at the first separator that has text before it,
    ''' so "key = value" with {"="} gives "key", "value" and "=". Separators with nothing before
    ''' them are passed over.
    ''' </summary>
    Public Shared Sub ParseLeftRight(ByVal sText As String, ByVal arrSepWords() As String, ByRef rtLeft As String, ByRef rtRight As String, ByRef rtUsedSepWord As String)
        '  Name: ParseLeftRight
        'Inputs:
        '       sText - string to be parsed
        ' arrSepWords - array of spliting words
        'Return:
        '      rtLeft - left of String
        '     rtRight - right of String
        ' rtUsedSepWord - which separate word been used (if any)
        ' Note: Spliting words not inlude line feed, etc ... (because these wps_DoneBy line feed ...)
        Dim UpperBound As Integer
        Dim i As Integer
        Dim j As Integer
        Dim iNumWords As Integer
        Dim sChar As String
        Dim sSepWords As String
        Dim bInWords As Boolean
        Dim bSepFound As Boolean
        Dim sTempn As String
        Dim sLastWords As String
        Dim bFoundSep As Boolean
        Dim arrRT() As String

        UpperBound = arrSepWords.GetUpperBound(0)
        sSepWords = "" : bInWords = False : bSepFound = False
        iNumWords = 0 : j = 0 : sTempn = "" : sLastWords = ""
        bFoundSep = False
        ReDim arrRT(0)
        For i = 1 To Len(sText)
            sChar = Mid(sText, i, 1)
            bFoundSep = False
            Select Case sChar
                Case Constants.vbTab, Constants.vbCr, Constants.vbLf, Constants.vbCrLf, " "
                    If bSepFound Then
                        For j = 0 To UpperBound
                            If StrComp(arrSepWords(j), sSepWords, CompareMethod.Text) = 0 Then
                                'ignore last words
                                sLastWords = Trim(Left(sTempn, Len(sTempn) - Len(arrSepWords(j))))
                                If Len(sLastWords) > 0 Then
                                    'return values
                                    rtLeft = Trim(sLastWords) : rtRight = Trim(Right(sText, Len(sText) - i))
                                    'reset sTempn
                                    sTempn = ""
                                    rtUsedSepWord = arrSepWords(j)
                                    Exit Sub
                                Else
                                    sTempn = ""
                                End If ' End if sLastWords ...
                                bInWords = False : bFoundSep = True
                                Exit For
                            End If
                        Next
                    End If
                    sSepWords = "" : bSepFound = False
                    If bInWords Then sTempn = sTempn & sChar
                Case Else
                    bSepFound = True : bInWords = True
                    For j = 0 To UpperBound
                        If StrComp(arrSepWords(j), sChar, CompareMethod.Text) = 0 Then
                            If Len(sTempn) > 0 Then
                                'save values
                                rtLeft = Trim(sTempn) : rtRight = Trim(Right(sText, Len(sText) - i))
                                'reset sTempn
                                sTempn = ""
                                rtUsedSepWord = arrSepWords(j)
                                Exit Sub
                            End If
                            bInWords = False : bSepFound = False : bFoundSep = True
                            Exit For
                        End If
                    Next
                    If bFoundSep Then GoTo nextloop
                    sSepWords = sSepWords & sChar
                    sTempn = sTempn & sChar
            End Select
nextloop:
        Next
        ' If the text is empty or holds only blanks and separators, none of the ByRef results is
        ' assigned.
        If Len(sTempn) > 0 Then
            rtLeft = Trim(sTempn) : rtRight = "" : rtUsedSepWord = ""
        End If
    End Sub

    ''' <summary>
    ''' Empty or non-numeric text returns 0, so a parsed 0 and a failure give the same result.
    ''' </summary>
    Public Shared Function TxtToNum(ByVal sText As String) As Double
        ' Convert the text to Number, if any. Else return 0
        If IsNumeric(sText) Then
            TxtToNum = CDbl(sText)
        Else
            TxtToNum = 0
        End If
    End Function

    ''' <summary>
    ''' Cuts the text or pads it with spaces on the right: ("abc", 5) gives "abc  ".
    ''' </summary>
    Public Shared Function SameWidthText(ByVal sText As String, ByVal nWidth As Integer) As String
        ' Get the same width text, based on nWidth.
        If Len(sText) > nWidth Then ' Get the inside part of the sText
            SameWidthText = Microsoft.VisualBasic.Left(sText, nWidth)
        ElseIf Len(sText) = nWidth Then
            SameWidthText = sText
        Else ' If Len(sText) < nWidth Then
            SameWidthText = sText & Space(nWidth - Len(sText))
        End If
    End Function

End Class
End Namespace
