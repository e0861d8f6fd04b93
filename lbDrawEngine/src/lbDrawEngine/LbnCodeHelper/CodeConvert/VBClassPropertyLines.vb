Namespace lbDrawEngine.LbnCodeHelper.CodeConvert
Public Class VBClassPropertyLines
    Inherits VBCodeLine
    ''' <summary>
    ''' Returns an empty string when the line has neither text nor a note. When VarName is set, the
    ''' result is a function that reads the same-named member from a ReportData argument. For
    ''' example, VarName "Total" gives "Public Function Total(ByVal oReportData As ReportData) As …"
    ''' with the body "Return oReportData.Total".
    ''' </summary>
    Overrides Function GenerateVBCode(ByVal oSourVBLine As VBCodeLine, ByVal oVBCodeConvertor As VBCodeConvertor) As String
        With oSourVBLine
            If Len(.Text) < 1 AndAlso Len(.Note) < 1 Then Return ""
            Dim sCode As String = ""
            If Len(.VarName) > 0 Then
                sCode = "Public Propety " & .VarName & "() As " & .VarType & vbCrLf & _
                    " Get" & vbCrLf & " Return Me." & .VarName & vbCrLf & " End Get" & vbCrLf & " Set(ByVal value As " & _
                    .VarType & ")" & vbCrLf & " Me." & .VarName & " = value " & vbCrLf & " End Set" & _
                    vbCrLf & "End Property "

                sCode = "Public Function " & .VarName & "(ByVal oReportData As ReportData) As " & .VarType & vbCrLf & " Return oReportData." & .VarName & vbCrLf & "End Function "
            End If
            ' The note goes after four spaces, and only when the convertor allows notes.
            If (oVBCodeConvertor.AllowHasNote AndAlso Len(.Note) > 0) Then sCode &= "    " + .GetNote()
            Return sCode
        End With
    End Function
    Overrides Sub Parse(ByVal sLine As String)
        MyBase.Parse(sLine)
        ' The name is the text between the parentheses. If it is dotted, only the part that
        ' RightString returns after the dot is kept, so "(Me.Total)" becomes "Total".
        Dim sName As String = GetBetweenAnd(Text, "(", ")")
        If InStr(sName, ".", CompareMethod.Text) > 0 Then
            sName = RightString(sName, ".")
        End If
        VarName = sName
        ' VarType is reset to empty, and GenerateVBCode writes it after each "As".
        VarType = ""
    End Sub

End Class
End Namespace
