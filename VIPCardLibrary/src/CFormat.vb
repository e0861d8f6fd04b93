''' <summary>
''' Number and date formats shown in the forms, and the date bounds of enquiries.
''' </summary>
Public Class CFormat
    ''' <summary>Dates at or before this one mean "not set" (e.g. a cut-off date that never expires).</summary>
    Public Shared ReadOnly MinUsedDate As Date = #1/1/2000#

    Public Shared Function FormatNumber1(ByVal oValue As Object) As String
        Return Format(Val(NzNum(oValue)), "0.0")
    End Function

    Public Shared Function FormatNumber2(ByVal oValue As Object) As String
        Return Format(Val(NzNum(oValue)), "0.00")
    End Function

    Public Shared Function FormatNumber3(ByVal oValue As Object) As String
        Return Format(Val(NzNum(oValue)), "0.000")
    End Function

    Public Shared Function FormatMoney(ByVal oValue As Object) As String
        Return Format(Val(NzNum(oValue)), "#,##0.00")
    End Function

    Public Shared Function FormatScoreQty(ByVal oValue As Object) As String
        Return Format(Val(NzNum(oValue)), "0.##")
    End Function

    Public Shared Function FormatDate(ByVal dValue As Date) As String
        Return Format(dValue, "yyyy-MM-dd")
    End Function

    Public Shared Function FormatDateTime(ByVal dValue As Date) As String
        Return Format(dValue, "yyyy-MM-dd HH:mm:ss")
    End Function

    Public Shared Function CurrentDate() As Date
        Return Today
    End Function

    ''' <summary>Start of the day: an enquiry from this date includes the whole day.</summary>
    Public Shared Function GetEnquiryStartDate(ByVal dValue As Date) As Date
        Return dValue.Date
    End Function

    ''' <summary>Last second of the day: an enquiry up to this date includes the whole day.</summary>
    Public Shared Function GetEnquiryEndDate(ByVal dValue As Date) As Date
        Return dValue.Date.AddDays(1).AddSeconds(-1)
    End Function

    Private Shared Function NzNum(ByVal oValue As Object) As String
        If oValue Is Nothing OrElse IsDBNull(oValue) Then Return "0"
        Return CDbl(oValue).ToString(Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
