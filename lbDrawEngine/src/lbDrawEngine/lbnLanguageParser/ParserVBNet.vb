' Scans VB.NET source line by line and records each member it finds. ParseLine reads a declaration
' line, and Parse turns each result into an RptClassItem added to PropertyList (fields, Dim
' variables and properties) or MethodList (subs and functions). While a Sub, Function, Property,
' Structure or Enum body is open, Parse looks only for that kind's End line, so nothing declared
' inside a body is recorded. Blank and comment lines are skipped throughout. Name is cleared after
' each record, so a declaration is added only once.
Namespace lbDrawEngine.lbnLanguageParser
    Public Class ParserVBNet
        Inherits ParserBase
        Public Overrides Sub Parse(ByVal sText As String)
            Dim sLines() As String = ParseToArray(sText)
            Dim nCount As Integer = sLines.GetUpperBound(0)
            Dim oPropertyItem As dorteVel.Shapes.RptClassItem
            Dim oParseResult As New ParseResult
            Dim sEndText As String
            For i As Integer = 0 To nCount
                Dim sLine As String = Trim(sLines(i))
                If Len(sLine) > 0 Then
                    If Not IsNoteRow(sLine) Then
                        If Not oParseResult.Starting Then
                            ' Each new declaration replaces the previous result, so nothing from a
                            ' closed body carries over.
                            oParseResult = ParseLine(sLine)
                            ' An auto-implemented property has no Get or Set below it and no End Property.
                            If oParseResult.MethodCateg = lbeMethodCateg.Property AndAlso Not OpensAccessor(sLines, i + 1) Then
                                oParseResult.Starting = False
                            End If
                        Else '判断结束
                            ' Matches on the start of the trimmed line, so "End Function" closes a
                            ' Function body while a nested "End Get" or "End If" does not.
                            sEndText = GetMethodEndText(oParseResult.MethodCateg)
                            If Left(sLine, Len(sEndText)) = sEndText Then
                                oParseResult.Reset()
                            End If

                        End If

                        ' IsOK needs both an access keyword and a name. Lines inside a body, Class
                        ' lines, and Structure or Enum headers (whose names are blank) therefore
                        ' add nothing.
                        If oParseResult.IsOK Then
                            oPropertyItem = New dorteVel.Shapes.RptClassItem
                            Select Case oParseResult.VarMethodType
                                Case lbeVarMethodType.Private, lbeVarMethodType.Dim
                                    oPropertyItem.VarMethodType = dorteVel.Shapes.NetRptVarMethodType.IsPrivate
                                Case lbeVarMethodType.Friend
                                    oPropertyItem.VarMethodType = dorteVel.Shapes.NetRptVarMethodType.IsFriend
                                Case lbeVarMethodType.Protected
                                    oPropertyItem.VarMethodType = dorteVel.Shapes.NetRptVarMethodType.IsProtected
                                Case lbeVarMethodType.Public
                                    oPropertyItem.VarMethodType = dorteVel.Shapes.NetRptVarMethodType.IsPublic
                            End Select
                            Select Case oParseResult.MethodCateg
                                Case lbeMethodCateg.Property, lbeMethodCateg.IsVar
                                    oPropertyItem.VarOrMethod = dorteVel.Shapes.NetRptVarOrMethod.IsVar
                                    Me.PropertyList.Add(oPropertyItem)
                                Case lbeMethodCateg.Sub, lbeMethodCateg.Function
                                    oPropertyItem.VarOrMethod = dorteVel.Shapes.NetRptVarOrMethod.IsMethold
                                    Me.MethodList.Add(oPropertyItem)
                            End Select
                            oPropertyItem.Name = oParseResult.Name

                            ' Cleared so that the body lines that follow, which keep this result
                            ' while Starting is set, cannot pass IsOK and add the member again.
                            oParseResult.Name = ""

                        End If
                    End If


                End If
            Next
        End Sub

        ''' <summary>
        ''' True when the first character other than a space is an apostrophe; an empty line is not
        ''' a note.
        ''' </summary>
        Public Overrides Function IsNoteRow(ByVal sLine As String) As Boolean
            Dim sCH As Char
            For i As Integer = 1 To Len(sLine)
                sCH = CChar(Mid(sLine, i, 1))
                If sCH = "'" Then
                    Return True
                ElseIf sCH <> " " Then
                    Return False
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Splits on single spaces, so word positions assume one space between tokens. For example,
        ''' "Dim x As Integer" gives IsVar x, "Public Sub Draw()" gives Sub with Starting set,
        ''' "Private Const Max = 1" gives IsVar Max, and "Public Class Shape" gives no name.
        ''' </summary>
        Public Overrides Function ParseLine(ByVal sLine As String) As ParseResult
            Dim oWord() As String = Split(sLine, " ")
            Dim oMethodCategCurr As lbeMethodCateg = lbeMethodCateg.None
            Dim oParseResCurr As New ParseResult()
            Dim sEndText As String = ""
            oParseResCurr.VarMethodType = Me.GetVarMethodType(oWord(0))
            Select Case oParseResCurr.VarMethodType
                Case lbeVarMethodType.Dim '变量
                    If oWord.GetUpperBound(0) > 0 Then
                        oParseResCurr.Name = oWord(1)
                        oParseResCurr.MethodCateg = lbeMethodCateg.IsVar
                    End If
                Case lbeVarMethodType.None
                    oParseResCurr.Name = ""
                Case Else
                    Dim nCount As Integer = oWord.GetUpperBound(0)
                    ' Stops one word short of the end, since the name is read from the word after
                    ' the keyword.
                    For i As Integer = 1 To nCount - 1
                        oParseResCurr.MethodCateg = Me.FindMethodCateg(oWord(i))
                        Select Case oParseResCurr.MethodCateg
                            Case lbeMethodCateg.Structure, lbeMethodCateg.Enum, lbeMethodCateg.Class
                                oParseResCurr.Name = ""
                                Exit For
                            Case lbeMethodCateg.None
                            Case Else
                                ' The name word still carries any parameter list, such as "Area(r"
                                ' in "Public Function Area(r As Double)", so it goes through
                                ' MdlFunctions.LeftString with "(".
                                oParseResCurr.Name = MdlFunctions.LeftString(oWord(i + 1), "(")
                                Exit For
                        End Select
                    Next
                    Select Case oParseResCurr.MethodCateg
                        Case lbeMethodCateg.Structure, lbeMethodCateg.Enum
                            oParseResCurr.Starting = True
                        Case lbeMethodCateg.Class
                            oParseResCurr.Name = ""
                            oParseResCurr.Starting = False
                        ' No keyword found means a field: "Public Count As Integer" gives Name
                        ' "Count". "Class" is not returned by FindMethodCateg, so it is excluded
                        ' here by its position after any modifiers.
                        Case lbeMethodCateg.None
                            ' nName skips modifiers but stops at the last word, so it never runs
                            ' past the array. "Public Shared ReadOnly Total As Integer" gives
                            ' Total, while "Public Event Changed()" and "Public MustInherit Class
                            ' Shape" are left unnamed.
                            If nCount > 0 Then
                                Dim nName As Integer = 1
                                Do While nName < nCount AndAlso IsModifierWord(oWord(nName))
                                    nName += 1
                                Loop
                                If oWord(nName) = "Class" OrElse oWord(nName) = "Event" OrElse oWord(nName) = "Interface" OrElse IsModifierWord(oWord(nName)) Then

                                Else
                                    oParseResCurr.Name = oWord(nName)
                                    oParseResCurr.MethodCateg = lbeMethodCateg.IsVar
                                End If
                            End If
                            oParseResCurr.Starting = False
                        Case Else
                            ' A MustOverride member, a delegate or a Declare has no body and no End line to wait for.
                            If Array.IndexOf(oWord, "MustOverride") > 0 OrElse Array.IndexOf(oWord, "Delegate") > 0 OrElse Array.IndexOf(oWord, "Declare") > 0 Then
                                oParseResCurr.Starting = False
                            Else
                                oParseResCurr.Starting = True
                            End If
                    End Select
            End Select
            Return oParseResCurr
        End Function

        ''' <summary>
        ''' Lists the words that may stand between the access keyword and a field's name; skipping
        ''' them lets the name be found.
        ''' </summary>
        Private Function IsModifierWord(ByVal sWord As String) As Boolean
            Select Case sWord
                Case "Shared", "ReadOnly", "Const", "WithEvents", "Shadows", "Static", "MustInherit", "NotInheritable", "Partial", "Overloads", "Custom"
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' True when the first line from nLine on that is neither empty nor a note starts with Get or
        ''' Set, after any access keyword.
        ''' </summary>
        Private Function OpensAccessor(ByVal sLines() As String, ByVal nLine As Integer) As Boolean
            For i As Integer = nLine To sLines.GetUpperBound(0)
                Dim sLine As String = Trim(sLines(i))
                If Len(sLine) > 0 AndAlso Not IsNoteRow(sLine) Then
                    Dim oWord() As String = Split(sLine, " ")
                    Dim nWord As Integer = 0
                    ' Skips leading access keywords but stops at the last word, so "Private
                    ' Set(ByVal v As Integer)" is judged by "Set(ByVal" after LeftString with "(".
                    ' A following "Public Sub Draw()" is judged by "Sub" and gives False.
                    Do While nWord < oWord.GetUpperBound(0) AndAlso Me.GetVarMethodType(oWord(nWord)) <> lbeVarMethodType.None
                        nWord += 1
                    Loop
                    Dim sWord As String = MdlFunctions.LeftString(oWord(nWord), "(")
                    Return sWord = "Get" OrElse sWord = "Set"
                End If
            Next
            Return False
        End Function

    End Class

End Namespace
