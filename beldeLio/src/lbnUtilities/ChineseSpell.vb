Namespace lbnUtilities
Public Class ChineseSpell
    ''' <summary>
    ''' The class keeps no state, so one shared instance can serve all callers.
    ''' </summary>
    Public Shared ReadOnly [Default] As New ChineseSpell

    ''' <summary>
    ''' Converts each character on its own and joins the results. An empty string returns empty, and
    ''' Nothing throws on Length.
    ''' </summary>
    Public Function GetChsSpell(ByVal strText As String) As String
        Dim i As Integer
        Dim v As Integer = strText.Length
        Dim result As String = ""
        For i = 0 To v - 1
            result &= getSpell(strText.Substring(i, 1))
        Next i
        Return result
    End Function

    Private Function getSpell(ByVal cnChar As String) As String
        ' Only characters that GB2312 encodes in two bytes are looked up. A one-byte result
        ' returns the character unchanged.
        Dim codeBytes As Byte() = System.Text.Encoding.GetEncoding("gb2312").GetBytes(cnChar)
        If codeBytes.Length > 1 Then
            'convert 16-bit binary to uint
            Dim hByte As Integer = codeBytes(0)
            Dim lByte As Integer = codeBytes(1)
            ' The high byte is shifted left 8 and combined with the low byte, so the bytes &HB0
            ' and &HC5 give &HB0C5.
            Dim ascode As Integer = hByte << 8 Or lByte

            Dim codema(25) As Integer
            Dim maxval As Integer

            codema(0) = &HB0A1    'A 	45217
            codema(1) = &HB0C5    'B 	45253
            codema(2) = &HB2C1    'C 	45761
            codema(3) = &HB4EE    'D	    46318
            codema(4) = &HB6EA    'E 	46826
            codema(5) = &HB7A2    'F 	47010
            codema(6) = &HB8C1    'G 	47297
            codema(7) = &HB9FE    'H 	47614
            codema(8) = &HBBF7    'J 	48119
            codema(9) = &HBBF7    'J	    48119
            codema(10) = &HBFA6   'K 	49062
            codema(11) = &HC0AC   'L 	49324
            codema(12) = &HC2E8   'M 	49896
            codema(13) = &HC4C3   'N 	50371
            codema(14) = &HC5B6   'O 	50614
            codema(15) = &HC5BE   'P 	50622
            codema(16) = &HC6DA   'Q 	50906
            codema(17) = &HC8BB   'R 	51387
            codema(18) = &HC8F6   'S 	51446
            codema(19) = &HCBFA   'T 	52218
            codema(20) = &HCDDA   'W 	52698
            codema(21) = &HCDDA   'X 	52698
            codema(22) = &HCDDA   'Y 	52698
            codema(23) = &HCEF4   'Z 	52980
            codema(24) = &HD1B9   'origin = 53689 
            codema(25) = &HD4D1   'origin = 54481

            ' Scans half-open ranges from codema(i) up to codema(i+1), with the last range ending
            ' at &HD7FA. A match returns the character with code 65+i, so index 2 yields "C".
            ' Equal neighbouring entries make empty ranges, so only the last of them can match,
            ' and codes outside every range return "*".
            For i As Integer = 0 To 25
                If (i = 25) Then
                    maxval = &HD7FA   '55290
                Else
                    maxval = codema(i + 1)
                End If
                If (codema(i) <= ascode And ascode < maxval) Then
                    Return System.Text.Encoding.Default.GetString(New Byte() {CByte(65 + i)})
                End If
            Next i
            '
            Return "*"
        Else
            Return cnChar
        End If
    End Function

End Class
End Namespace
