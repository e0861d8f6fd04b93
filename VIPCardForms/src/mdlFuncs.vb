' String, null and number helpers for the whole module. They quote text as SQL literals, build and
' parse "K"-prefixed keys, and split text at separators. They turn Nothing or DBNull into
' defaults, pad, divide and round, and add a check character to stock codes. GetKey and GetID are
' inverses, for example 12 and "K12". LeftString splits at the first separator and RightString at
' the last.
Imports VIPCardLibrary.Sales

Module mdlFuncs

    ''' <summary>
    ''' Doubles each embedded single quote so the value stays one SQL string literal: it's becomes
    ''' 'it''s'.
    ''' </summary>
    Public Function AddC(ByVal sText As String) As String
        Return "'" & Replace(sText, "'", "''") & "'"
    End Function

    ''' <summary>
    ''' Same escaping with the N prefix that marks a national-character literal, so non-ASCII text
    ''' keeps its characters.
    ''' </summary>
    Public Function AddNC(ByVal sText As String) As String
        Return "N'" & Replace(sText, "'", "''") & "'"
    End Function

    ''' <summary>
    ''' Wraps the text in double quotes with no escaping, so an embedded double quote is left as it
    ''' is.
    ''' </summary>
    Public Function AddQ(ByVal sText As String) As String
        Return Chr(34) & sText & Chr(34)
    End Function

    Public Function GetKey(ByVal ID As Integer) As String
        Return "K" & ID
    End Function

    Public Function IfExistChinaWord(ByVal sText As String) As Boolean
        Dim i As Integer, a_Chr As String
        For i = 1 To Len(sText)
            a_Chr = Mid(sText, i, 1)
            ' Asc converts through the system ANSI code page: single-byte characters give 0 to
            ' 255, while double-byte characters give a combined value that can be negative, hence
            ' Abs. An empty string returns False.
            If Math.Abs(Asc(a_Chr)) > 255 Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Function MyLeft(ByVal sText As String, ByVal nLength As Integer) As String
        Return Left(sText, nLength)
    End Function

    Public Function MyRight(ByVal sText As String, ByVal nLength As Integer) As String
        Return Right(sText, nLength)
    End Function

    Public Function RightString(ByVal sText As String, ByVal SepChars As String) As String
        Dim i As Integer = 0
        Dim nLen As Integer = Len(SepChars)
        Dim nPos As Integer = 0

        ' Scans backwards for the last occurrence. For ("a.b.c", ".") it matches at 4 and returns
        ' Right(s, 5 - 4 - 1 + 1) = "c". With no match the whole text is returned.
        For i = Len(sText) To 1 Step -1
            If Mid(sText, i, nLen) = SepChars Then
                nPos = i
                Exit For
            End If
        Next

        If nPos > 0 Then
            Return Right(sText, Len(sText) - nPos - nLen + 1)
        Else
            Return sText
        End If
    End Function

    Public Function LeftString(ByVal sText As String, ByVal SepChars As String) As String
        ' Finds the first occurrence and compares case-insensitively; ("a.b.c", ".") gives "a".
        Dim nPos As Integer = InStr(1, sText, SepChars, CompareMethod.Text)

        If nPos > 0 Then
            Return Left(sText, nPos - 1)
        Else
            Return sText
        End If
    End Function

    Public Function GetID(ByVal sKey As String) As Integer
        Dim sNewKey As String
        If Len(sKey) > 0 Then
            ' Drops the one-character prefix that GetKey writes: "K12" gives 12, while an empty or
            ' non-numeric remainder gives 0.
            sNewKey = Right(sKey, Len(sKey) - 1)
            If IsNumeric(sNewKey) Then
                Return CInt(sNewKey)
            Else
                Return 0
            End If
        Else
            Return 0
        End If
    End Function

    Public Function TxtToNum(ByVal sText As String) As Double
        If IsNumeric(sText) Then
            Return CDbl(sText)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Only Nothing, DBNull and zero-length strings count as empty; a string of spaces or a numeric
    ''' 0 does not.
    ''' </summary>
    Public Function ValueIsEmpty(ByVal value As Object) As Boolean
        If value Is Nothing OrElse IsDBNull(value) Then
            Return True
        End If
        If TypeOf value Is String Then
            If Len(value) = 0 Then
                Return True
            End If
        End If
        Return False
    End Function

    Public Function CalcStockLastChar(ByVal IEStockCode As String) As String
        Dim no As Integer = 0, bEx As Boolean

        Dim sLastChar As String
        Dim nCharValue As Integer
        Dim sLastChars As String = ""
        Dim tCheckNo As Integer = 0
        Dim bSpecialCode As Boolean = False

        ' Only 6-character codes, or 8-character codes that contain a hyphen, get a check
        ' character. Hyphens are removed before weighting, and every other input comes back
        ' unchanged.
        Select Case Len(IEStockCode) - 6
            Case 0
                sLastChars = IEStockCode
                bSpecialCode = True
            Case 2
                If InStr(IEStockCode, "-", CompareMethod.Text) > 0 Then
                    sLastChars = Replace(IEStockCode, "-", "")
                    bSpecialCode = True
                End If
            Case Else
                Return IEStockCode
        End Select
        If Not bSpecialCode Then Return IEStockCode

        For no = 1 To Len(sLastChars)
            sLastChar = UCase(Mid(sLastChars, no, 1))
            nCharValue = Asc(sLastChar)
            ' Each digit counts its value and each letter A to Z counts 10 to 35, times its
            ' 1-based position. Other characters add nothing but still use up a position.
            If nCharValue >= 48 AndAlso nCharValue <= 57 Then
                tCheckNo = tCheckNo + CInt(sLastChar) * (no)
            ElseIf nCharValue >= 65 AndAlso nCharValue <= 90 Then
                tCheckNo = tCheckNo + (10 + Asc(sLastChar) - 65) * (no)
            Else
                Continue For
            End If
        Next

        ' Finds the smallest multiple of 11 not below the sum, and the gap is the check digit,
        ' with 10 written as 0. For "123456" the sum is 91 and 99 is the first multiple, so
        ' "1234568" is returned. At most seven weighted characters of up to 35 each sum to 980, so
        ' 100 steps always suffice.
        For no = 1 To 100
            If 11 * no >= tCheckNo Then
                sLastChar = CStr(11 * no - tCheckNo)
                If sLastChar = "10" Then
                    sLastChar = "0"
                End If
                Return IEStockCode & sLastChar
            End If

        Next
        Return IEStockCode

    End Function

    ''' <summary>
    ''' Appends a backslash only when it is missing; empty input stays empty rather than becoming
    ''' "\".
    ''' </summary>
    Public Function SafePath(ByVal sPath As String) As String
        If Len(sPath) > 0 Then
            If Right(sPath, 1) = "\" Then
                Return sPath
            Else
                Return sPath & "\"
            End If
        Else
            Return ""
        End If
    End Function

    Public Function NZZ(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value)
    End Function

    Public Function NZN(ByVal value As Object) As Double

        If value Is Nothing OrElse IsDBNull(value) Then Return 0

        ' Non-numeric input such as "abc" gives 0 instead of an exception from CDbl.
        If IsNumeric(value) Then
            Return CDbl(value)
        Else
            Return 0
        End If
    End Function

    Public Function NZD(ByVal value As Object) As Date

        ' Missing or unparsable dates fall back to 1989/01/01, so a caller can detect absence only
        ' by comparing with that date.
        If value Is Nothing OrElse IsDBNull(value) Then
            Return CDate("1989/01/01")
        End If

        If IsDate(value) Then
            Return CDate(value)
        Else
            Return CDate("1989/01/01")
        End If
    End Function

    ''' <summary>
    ''' A zero divisor returns 0, so SafeDiv(5, 0) = 0 rather than Infinity or NaN.
    ''' </summary>
    Public Function SafeDiv(ByVal A As Double, ByVal B As Double) As Double
        If B = 0 Then
            Return 0
        Else
            Return A / B
        End If
    End Function

    Public Function MyRepeat(ByVal sText As String, ByVal nRepeatCount As Integer) As String
        Dim s As String = "", i As Integer
        ' A count of 0 or less leaves the result empty.
        For i = 1 To nRepeatCount
            s = s & sText
        Next
        Return s
    End Function

    ''' <summary>
    ''' Truncates to nWidth or right-pads with one copy of sFillChar per missing position: ("ab", 5,
    ''' "*") gives "ab***".
    ''' </summary>
    Public Function SameWidthText(ByVal sText As String, ByVal nWidth As Integer, Optional ByVal sFillChar As String = " ") As String
        If Len(sText) > nWidth Then Return Left(sText, nWidth)
        If Len(sText) = nWidth Then Return sText

        Dim s As String = "", i As Integer
        For i = Len(sText) + 1 To nWidth
            s = s & sFillChar
        Next

        Return sText & s

    End Function

    ''' <summary>
    ''' Removes only the single quote, so "it's" becomes "its"; every other character passes
    ''' through.
    ''' </summary>
    Public Function RemoveInvalidChars(ByVal sText As String) As String
        Dim sInvalidChar As String = "'"
        If InStr(sText, sInvalidChar, CompareMethod.Text) > 0 Then
            Return Replace(sText, sInvalidChar, "")
        Else
            Return sText
        End If
    End Function

    ''' <summary>
    ''' Rounds halves away from zero, so 2.5 gives 3 where Math.Round's default rounding to even
    ''' gives 2.
    ''' </summary>
    Public Function MyRound(ByVal dValue As Double, ByVal digits As Integer) As Double
        Return Math.Round(dValue, digits, MidpointRounding.AwayFromZero)
    End Function
End Module
