' Static helpers that turn database values which may be Nothing or DBNull into strings, numbers
' and dates with fixed fallbacks. They also build quoted SQL literals and "K"-prefixed keys, pad
' text to a fixed width, and format dates as month/day/year. Each function stands alone, and none
' keeps state between calls.
Option Strict On
Option Explicit On 

Namespace Utilities

    ''' <summary>
    ''' Summary description for BasicFuncs.
    ''' </summary>
    Public Class BasicFuncs
        ''' <summary>
        ''' Nothing and DBNull both become an empty string. Any other value goes through CStr, so a
        ''' value CStr cannot convert still throws.
        ''' </summary>
        Public Shared Function NZZ(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then
                Return ""
            Else
                Return CStr(value)
            End If
        End Function

        ''' <summary>
        ''' Nothing, DBNull and any value IsNumeric rejects all come back as 0, so a caller cannot
        ''' tell a real zero from a missing or bad value.
        ''' </summary>
        Public Shared Function NZN(ByVal value As Object) As Double
            If value Is Nothing OrElse IsDBNull(value) Then
                Return CDbl(0)
            Else
                If IsNumeric(value) Then
                    Return CDbl(value)
                Else
                    Return CDbl(0)
                End If
            End If
        End Function

        ''' <summary>
        ''' Missing or non-date values give DateTime.MinValue, which callers can test for as the "no
        ''' date" marker.
        ''' </summary>
        Public Shared Function NZD(ByVal value As Object) As DateTime
            If value Is Nothing OrElse IsDBNull(value) Then
                Return DateTime.MinValue
            Else
                If IsDate(value) Then
                    Return CDate(value)
                Else
                    Return DateTime.MinValue
                End If
            End If
        End Function

        ''' <summary>
        ''' Makes a non-empty path end in exactly one added backslash: "C:\data" gives "C:\data\",
        ''' and "C:\data\" is returned unchanged. An empty or Nothing path gives "", not "\".
        ''' </summary>
        Public Shared Function SafePath(ByVal sPath As String) As String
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

        ''' <summary>
        ''' Wraps the text in single quotes so it can sit in SQL text as a string literal. The text
        ''' itself is passed through as given.
        ''' </summary>
        Public Shared Function AddC(ByVal sText As String) As String
            Return "'" & sText & "'"
        End Function

        ''' <summary>
        ''' Same as AddC but with the N prefix that marks a Unicode string literal in SQL Server.
        ''' </summary>
        Public Shared Function AddNC(ByVal sText As String) As String
            Return "N'" & sText & "'"
        End Function

        ''' <summary>
        ''' Builds a key such as "K12" from 12. GetID reverses it.
        ''' </summary>
        Public Shared Function GetKey(ByVal ID As Integer) As String
            Return "K" & ID
        End Function

        ''' <summary>
        ''' Drops the first character, whatever it is, and parses the rest: "K12" gives 12. An empty
        ''' key, or a remainder that is not numeric such as "Kx", gives 0.
        ''' </summary>
        Public Shared Function GetID(ByVal sKey As String) As Integer
            If Len(sKey) > 0 Then
                Dim sID As String
                sID = Right(sKey, Len(sKey) - 1)
                If IsNumeric(sID) Then
                    Return CInt(sID)
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        End Function

        Public Shared Function TextToNum(ByVal sText As String) As Double
            If IsNumeric(sText) Then
                Return CDbl(sText)
            Else
                Return 0
            End If
        End Function

        ''' <summary>
        ''' A zero divisor gives 0 instead of Infinity or NaN, so SafeDiv(5, 0) is 0.
        ''' </summary>
        Public Shared Function SafeDiv(ByVal A As Double, _
              ByVal B As Double) As Double
            If B = 0 Then
                Return 0
            Else
                Return A / B
            End If
        End Function

        ''' <summary>
        ''' Forces the text to exactly nWidth characters: ("abcde", 3) gives "abc", and ("ab", 4)
        ''' gives "ab" plus two spaces. This keeps columns aligned in fixed-width output.
        ''' </summary>
        Public Shared Function SameWidthText(ByVal sText As String, _
            ByVal nWidth As Integer) As String
            If Len(sText) > nWidth Then
                Return Left(sText, nWidth)
            Else
                If Len(sText) = nWidth Then
                    Return sText
                Else
                    Dim i As Integer
                    Dim sAddText As String
                    sAddText = ""
                    ' Adds one space for each missing position from Len(sText)+1 up to nWidth.
                    For i = Len(sText) + 1 To nWidth
                        sAddText = sAddText & " "
                    Next
                    Return sText & sAddText
                End If
            End If
        End Function

        ''' <summary>
        ''' Produces "MM/dd/yyyy HH:mm" on a 24-hour clock, so 5 March 2024 14:07:09 gives
        ''' "03/05/2024 14:07" and the seconds are dropped.
        ''' </summary>
        Public Shared Function FormatDateTime(ByVal dDate As Date) As String
            Dim y, m, d, hh, nn, ss As Integer
            y = dDate.Year
            m = dDate.Month
            d = dDate.Day
            hh = dDate.Hour
            nn = dDate.Minute
            ss = dDate.Second
            Return Format(m, "00") & "/" & Format(d, "00") & "/" & Format(y, "0000") & " " & Format(hh, "00") & ":" & Format(nn, "00")
        End Function

        ''' <summary>
        ''' In a .NET custom format the "/" becomes the current culture's date separator, so the
        ''' output can differ from FormatDateTime, which always writes a literal "/".
        ''' </summary>
        Public Shared Function FormatDate(ByVal dDate As Date) As String
            Return Format(dDate, "MM/dd/yyyy")
        End Function

    End Class


End Namespace
