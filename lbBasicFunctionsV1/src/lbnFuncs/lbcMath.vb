' Packs and reads single bits in a Byte, and packs a date or a time of day into one decimal
' Integer whose digit groups read as year, month and day, or hour, minute and second.
Namespace lbnFuncs
Public Class lbcMath

    ''' <summary>
    ''' BitIndex counts from 1, so index 3 gives mask 4. Setting ORs that mask in, and clearing ANDs
    ''' with 255 minus it, which is 251.
    ''' </summary>
    Public Shared Sub SetBitValue(ByRef BitValue As Byte, ByVal bTrue As Boolean, ByVal BitIndex As Byte)
        Dim vTranBit As Byte
        If bTrue = True Then
            vTranBit = 2 ^ (BitIndex - 1)
            BitValue = BitValue Or vTranBit
        Else
            vTranBit = (255 - 2 ^ (BitIndex - 1))
            BitValue = BitValue And vTranBit
        End If
    End Sub

    Public Shared Function GetBitValue(ByVal bValue As Byte, ByVal BitIndex As Byte) _
    As Boolean
        Dim vTranBit As Long
        vTranBit = 2 ^ (BitIndex - 1)
        ' Any nonzero masked value counts as True here.
        If (bValue And vTranBit) Then
            GetBitValue = True
        Else
            GetBitValue = False
        End If
    End Function

    Public Shared Function DateToLong(ByVal vDate As Date) As Integer
        ' Convert the Date to Instger
        ' For example: 20080126 -> January 26, 2008
        DateToLong = Year(vDate) * 10000 + Month(vDate) * 100 + Day(vDate)
    End Function

    Public Shared Function TimeToLong(ByVal vTime As Date) As Integer
        ' Convert time to Integer
        ' For example, 170336 -> 5h03pm and 36seconds. (24 hours systems)
        TimeToLong = Hour(vTime) * 10000 + Minute(vTime) * 100 + Second(vTime)
    End Function
End Class
End Namespace
