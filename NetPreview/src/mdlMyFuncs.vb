' Module-level helpers for splitting text at separators, converting text to numbers, and setting
' and testing single bits in a byte. It also parses a parenthesised column list such as "(1, 3-5)"
' into separate numbers and returns the Windows user name in a form without backslashes.
' ParseColList builds on LeftString and RightString to split each range item; the other helpers
' stand alone.
Option Strict On
Option Explicit On 

Imports System.Security.Principal

Module mdlMyFuncs

    ''' <summary>
    ''' 将字符串按照分隔符隔开，并返回第一个分隔符前的字符串
    ''' </summary>
    ''' <param name="sText">要分离的字符串</param>
    ''' <param name="SepChars">分隔符</param>
    Function LeftString(ByVal sText As String, ByVal SepChars As String) As String
        Dim p As Integer
        ' The search is case-insensitive. For example, LeftString("3-7", "-") gives "3", and text
        ' without the separator comes back whole.
        p = InStr(1, sText, SepChars, CompareMethod.Text)
        If p > 0 Then
            Return Left(sText, p - 1)
        Else
            Return sText
        End If
    End Function

    ''' <summary>
    ''' 将字符串按照最后一个分隔符隔开，并返回最后一个分隔符后的字符串
    ''' </summary>
    ''' <param name="sText">要分离的字符串</param>
    ''' <param name="SepChars">分隔符</param>
    Function RightString(ByVal sText As String, ByVal SepChars As String) As String
        Dim i As Integer = 0
        Dim nLen As Integer = Len(SepChars)
        Dim nPos As Integer = 0
        ' Scans backward so the last occurrence wins. RightString("a-b-c", "-") finds the
        ' separator at position 4 and returns the remaining 1 character, "c".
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

    'Specified a string to number'
    ''' <summary>
    ''' 将文本型的数字文本转换为数值型
    ''' </summary>
    Function TxtToNum(ByVal sText As String) As Double
        If IsNumeric(sText) Then
            Return CDbl(sText)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' BitIndex counts from 1 at the lowest bit. Only 1 to 8 fit in a byte, because 9 makes 2 ^ 8 =
    ''' 256, which CByte rejects with an OverflowException.
    ''' </summary>
    Sub SetBitValue(ByRef BitValue As Byte, ByVal bTrue As Boolean, ByVal BitIndex As Byte)
        '例如BitValue=00000011, 设置第三位(bTrue为False)为 00000 0 11
        Dim bt As Byte
        If bTrue Then
            bt = CByte(2 ^ (BitIndex - 1))  ' 00000100 
            BitValue = BitValue Or bt       ' 00000011 | 00000100 = 00000 1 11
        Else
            bt = CByte(255 - 2 ^ (BitIndex - 1)) ' 00000100 -> 11111011
            BitValue = BitValue And bt           ' 00000011 & 11111011 = 00000 0 11
        End If
    End Sub

    ''' <summary>
    ''' BitIndex counts from 1 at the lowest bit, as in SetBitValue. With bValue 00000101, index 3
    ''' tests the value 4 and returns True.
    ''' </summary>
    Function GetBitValue(ByVal bValue As Byte, ByVal BitIndex As Byte) As Boolean
        '例如bValue=00000011, 获得第三位的值
        If (bValue And CLng(2 ^ (BitIndex - 1))) <> 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Expands the list between the first "(" and first ")" into arrRT and puts the trimmed text
    ''' after ")" into rtRemain. For example, "(1, 3-5) rest" gives {"1","3","4","5"} and "rest". It
    ''' returns True whenever both parentheses exist, even if nothing was parsed, and False
    ''' otherwise, leaving the outputs untouched.
    ''' </summary>
    Function ParseColList(ByVal sText As String, _
            ByRef arrRT() As String, _
            ByRef rtRemain As String) As Boolean
        If InStr(sText, "(", CompareMethod.Text) > 0 _
            AndAlso InStr(sText, ")", CompareMethod.Text) > 0 Then
            Dim pp1, pp2 As Integer
            Dim sList As String
            Dim arr() As String
            Dim nMax As Integer
            Dim value1, value2 As String
            Dim j As Integer
            Dim i1, i2 As Integer
            Dim p As Integer
            pp1 = InStr(sText, "(", CompareMethod.Text)
            pp2 = InStr(sText, ")", CompareMethod.Text)
            sList = ""
            nMax = 0
            j = 0
            i2 = 0
            p = 0
            i1 = 0
            ' rtRemain is set from the first ")" even when the parentheses are out of order and no
            ' list is taken.
            rtRemain = Trim(Right(sText, Len(sText) - pp2))
            If pp2 > pp1 AndAlso pp1 > 0 Then
                sList = Mid(sText, pp1 + 1, pp2 - pp1 - 1)
            End If
            If Len(sList) > 0 Then
                arr = sList.Split(","c)
                nMax = arr.GetUpperBound(0)
                For j = 0 To nMax
                    arr(j) = Trim(arr(j))
                    If InStr(arr(j), "-", CompareMethod.Text) > 0 Then
                        value1 = LeftString(arr(j), "-")
                        value2 = RightString(arr(j), "-")
                        If IsNumeric(value1) AndAlso IsNumeric(value2) Then
                            ' A range runs from the part before the first "-" to the part after
                            ' the last "-". A reversed range such as "5-3" adds nothing, and a
                            ' range with a non-numeric end is skipped.
                            For i2 = CInt(value1) To CInt(value2)
                                If p = 0 Then
                                    ' The array is created fresh on the first item, so arrRT
                                    ' always starts from the first parsed number. Later items grow
                                    ' it by one slot while keeping earlier entries.
                                    ReDim arrRT(p)
                                Else
                                    ReDim Preserve arrRT(p)
                                End If
                                i1 = p
                                p += 1
                                arrRT(i1) = CStr(i2)
                            Next
                        End If

                    ElseIf IsNumeric(arr(j)) Then
                        If p = 0 Then
                            ReDim arrRT(p)
                        Else
                            ReDim Preserve arrRT(p)
                        End If
                        i1 = p
                        p += 1
                        ' CStr(CInt(...)) normalises each entry, so " 07" is stored as "7".
                        arrRT(i1) = CStr(CInt(arr(j)))
                    End If
                Next
            End If
            Return True
        End If
        Return False
    End Function

    Function LBGetNetUser() As String
        Dim sUser As String
        sUser = WindowsIdentity.GetCurrent.Name
        sUser = Replace(sUser, "\", "_")

        Return sUser

    End Function

End Module
