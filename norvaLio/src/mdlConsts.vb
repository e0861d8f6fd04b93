''' <summary>
''' Shared dialog filters, a day count and a seller address, plus converters that never throw on bad
''' input but return fixed fallbacks.
''' </summary>
Public Module mdlConsts
    Public Const C_UserInfoFilter = "User files(*.uif)|*.uif"
    Public Const C_UserPwdInfoFilter = "PWD info files(*.pwd)|*.pwd"
    Public Const C_TestDays = 30
    Public g_Seller_Email As String = "seller@shop.example"


    Function TxtToNum(ByVal sText As String) As Double
        If IsNumeric(sText) = True Then
            Return CDbl(sText)
        Else
            ' Non-numeric text such as "" or "abc" yields 0.
            Return 0
        End If
    End Function

    Public Function NZD(ByVal v As Object) As Date
        If IsDate(v) Then
            NZD = CDate(v)
        Else
            NZD = CDate("01/01/1990")
        End If
    End Function


End Module
