' Shared helpers for building SQL literals, turning database values that may be Nothing or DBNull
' into strings, numbers and dates, and handling text, paths and date integers. The functions keep
' no state and can be called in any order. Each returns a fallback on bad input instead of
' raising: an empty string, 0, a fixed 1989 date, or the input unchanged. GetKey and GetID are
' inverses for "K"-prefixed keys, and DateToLng and LngToDate are inverses for YYYYMMDD integers.
Imports lbDataAccessHelper

Module mdlConstVars
    Public Const C_Debug As Boolean = False

    Public Const C_DefDateFmt As String = "yyyy/MM/dd"      ' DO NOT MODIFY THIS !
    Public Const C_DefDateTimeFmt As String = "yyyy/MM/dd HH:mm"

    Public Const C_FirebirdBlockStart As String = "/*BlockStart*/"
    Public Const C_FirebirdBlockEnd As String = "/*BlockEnd*/"
End Module

Module mdlFuncs
    Function AddC(ByVal sText As String) As String
        ' Wraps the text as it stands; RemoveInvalidChars is the helper that strips apostrophes.
        AddC = "'" & sText & "'"
    End Function

    Function AddNC(ByVal sText As String) As String
        AddNC = "N'" & sText & "'"
    End Function

    Function AddQ(ByVal sText As String) As String
        AddQ = """" & sText & """"
    End Function

    Function GetKey(ByVal ID As Integer) As String
        GetKey = "K" & ID
    End Function

    ''' <summary>
    ''' Asc gives a code outside 0..255 (possibly negative, hence Abs) for a double-byte character,
    ''' so any such character makes this True; otherwise the function falls through to its default
    ''' False.
    ''' </summary>
    Function IfExistChinaWord(ByVal sText As String) As Boolean
        Dim i As Integer, s As String
        For i = 1 To Len(sText)
            s = Mid(sText, i, 1)
            If Math.Abs(Asc(s)) > 255 Then Return True
        Next
    End Function

    Function GetID(ByVal sKey As String) As Integer
        Dim s As String

        If Len(sKey) > 0 Then
            ' Drops the first character, so "K12" gives 12 and an empty or non-numeric remainder
            ' gives 0.
            s = Right(sKey, Len(sKey) - 1)
            If IsNumeric(s) Then
                Return CInt(s)
            Else
                Return 0
            End If
        Else
            Return 0
        End If
    End Function

    Function TxtToNum(ByVal sText As String) As Double
        If IsNumeric(sText) Then
            Return CDbl(sText)
        Else
            Return 0
        End If
    End Function

    Function ValueIsEmpty(ByVal value As Object) As Boolean
        If value Is Nothing OrElse IsDBNull(value) Then Return True
        If TypeOf value Is String Then
            If Len(value) = 0 Then
                Return True
            End If
        End If
        Return False
    End Function

    Function CalcStockLastChar(ByVal IEStockCode As String) As String
        Dim sCode As String = ""
        Dim sCheckDigit As String
        Dim i As Integer

        Dim nWeight As Integer = 0
        Dim nLen As Integer = 0
        Dim bValid As Boolean = False
        ' Only 6-character codes, or 8-character codes containing a dash, get a check digit; any
        ' other input is returned unchanged.
        Select Case Len(IEStockCode)
            Case 6
                sCode = IEStockCode
                bValid = True
            Case 8
                If InStr(IEStockCode, "-", CompareMethod.Text) > 0 Then
                    sCode = Replace(IEStockCode, "-", "")
                    bValid = True
                End If
            Case Else
                Return IEStockCode
        End Select
        If Not bValid Then Return IEStockCode

        ' Digits weigh their value and letters weigh 10..35, each times its 1-based position; for
        ' "ABC123" that is 10+22+36+4+10+18 = 100.
        For i = 1 To Len(sCode)
            Dim ch As String = UCase(Mid(sCode, i, 1))
            Select Case Asc(ch)
                Case 48 To 57
                    nWeight += CInt(ch) * i
                Case 65 To 90
                    nWeight += (10 + Asc(ch) - 65) * i
            End Select

        Next

        ' Finds the smallest multiple of 11 not below the weight and takes the difference (0..10),
        ' with 10 written as "0": weight 100 gives 110-100 = 10, so "ABC123" becomes "ABC1230".
        ' Weights above 1100 find no multiple and return the input unchanged.
        For i = 1 To 100
            If 11 * i >= nWeight Then
                sCheckDigit = 11 * i - nWeight
                If sCheckDigit = "10" Then sCheckDigit = "0"
                ' The digit is appended to the original code, so an 8-character code keeps its
                ' dash.
                Return IEStockCode & sCheckDigit
            End If
        Next
        Return IEStockCode
    End Function

    Function SafePath(ByVal sPath As String) As String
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

    '取值是一定要返回一个可以转化的值
    Function NZZ(ByVal value As Object) As String
        ' Always returns something CStr can yield, never Nothing, so callers can concatenate
        ' without checks.
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        Else
            Return CStr(value)
        End If
    End Function
    Function NZN(ByVal value As Object) As Double
        If value Is Nothing OrElse IsDBNull(value) Then Return 0
        If IsNumeric(value) Then
            Return CDbl(value)
        Else
            Return 0
        End If
    End Function
    Function NZD(ByVal value As Object) As Date
        ' 1989/01/01 is the fallback for missing or unparsable dates; callers can compare against
        ' it to detect no value.
        If value Is Nothing OrElse IsDBNull(value) Then Return CDate("1989/01/01")
        If IsDate(value) Then
            Return value
        Else
            Return CDate("1989/01/01")
        End If
    End Function
    Function SafeDiv(ByVal A As Double, ByVal B As Double) As Double
        If B = 0 Then
            Return 0
        Else
            Return A / B
        End If
    End Function

    '获得相同宽度的文本,在多列表格处理中需要用到
    Function SameWidthText(ByVal sText As String, ByVal nWidth As Integer) As String
        ' Truncates longer text or right-pads with spaces, so columns line up in multi-column
        ' output.
        Dim sS As String = ""
        Dim i As Integer

        If Len(sText) > nWidth Then
            Return Left(sText, nWidth)
        ElseIf Len(sText) = nWidth Then
            Return sText
        Else
            For i = Len(sText) + 1 To nWidth
                sS = sS & " "
            Next
            Return sText & sS
        End If
    End Function

    Function RemoveInvalidChars(ByVal sText As String) As String
        Dim sSrc As String = "'"

        If InStr(sText, sSrc, CompareMethod.Text) > 0 Then
            Return Replace(sText, sSrc, "")
        Else
            Return sText
        End If
    End Function

    Function MyRound(ByVal dValue As Double, ByVal digits As Integer) As Double
        ' AwayFromZero rounds 2.5 to 3, where Math.Round's default banker's rounding would give 2.
        Return Math.Round(dValue, digits, MidpointRounding.AwayFromZero)
    End Function

    Function DateToLng(ByVal dDateTime As Date) As Integer
        ' Packs the date as YYYYMMDD digits: Year*10000 + Month*100 + Day.
        Return dDateTime.Year * 10000 + dDateTime.Month * 100 + dDateTime.Day
    End Function
    Function LngToDate(ByVal nLng As Integer) As Date
        Dim sLng As String = CStr(nLng)
        ' Slices the decimal string as 4+2+2 digits, so the value must have exactly eight digits.
        Return DateSerial(CInt(Left(sLng, 4)), CInt(Mid(sLng, 5, 2)), CInt(Mid(sLng, 7, 2)))
    End Function

    Sub SafeCreatePath(ByVal sPath As String)
        If Not IO.Directory.Exists(sPath) Then
            MkDir(sPath)
        End If
    End Sub

    Function LeftString(ByVal sText As String, ByVal SepChars As String) As String
        Dim i As Integer = InStr(1, sText, SepChars, CompareMethod.Text)

        If i > 0 Then
            Return Left(sText, i - 1)
        Else
            Return sText
        End If
    End Function

    Function RightString(ByVal sText As String, ByVal SepChars As String) As String
        Dim i As Integer = 0
        Dim nLen As Integer = Len(SepChars)
        Dim nPos As Integer = 0

        ' Scans backwards, so the last occurrence is used: "a:b:c" with ":" gives nPos 4 and
        ' returns 5-4-1+1 = 1 character, "c".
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

End Module
