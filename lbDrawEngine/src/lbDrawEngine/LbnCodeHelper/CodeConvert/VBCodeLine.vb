' Models one row of VB source as a parsed object and turns parsed rows into new statements. The
' base Parse splits a row at its first apostrophe into Text and Note. Each subclass's Parse then
' pulls a variable name, and sometimes a type, out of Text for its own statement pattern.
' GenerateVBCode runs on a destination object with a source row and builds its pattern from the
' source row's VarName, VarType and Note, so any source kind can feed any destination kind. Option
' Compare Text makes the InStr searches in this file ignore letter case.
Option Compare Text

Namespace lbDrawEngine.LbnCodeHelper.CodeConvert

    Public MustInherit Class VBCodeLine
        ''' <summary>
        ''' The raw row exactly as given to Parse; VBNormalCodeLine outputs only this.
        ''' </summary>
        Public SourLine As String = ""
        ''' <summary>
        ''' The comment text after the first apostrophe, trimmed and without that apostrophe.
        ''' </summary>
        Public Note As String = ""
        ''' <summary>
        ''' The code part before the apostrophe, trimmed.
        ''' </summary>
        Public Text As String = ""
        Public VarName As String = ""
        ''' <summary>
        ''' VarType and VarDefault stay Nothing until a subclass Parse sets them; Len of Nothing is
        ''' 0, so the generators treat them as empty.
        ''' </summary>
        Public VarType As String
        Public VarDefault As String

        ''' <summary>
        ''' Puts back the apostrophe that Parse removed. For the row '' x, Parse stores ' x as Note,
        ''' which already starts with an apostrophe and is returned unchanged, while a Note of count
        ''' becomes 'count. An empty Note gives an empty string.
        ''' </summary>
        Public Function GetNote() As String
            If Len(Note) > 0 Then
                If StrComp(Left(Note, 1), "'", CompareMethod.Binary) = 0 Then
                    Return Note
                Else
                    Return "'" & Note
                End If
            End If
            Return ""
        End Function

        Public Overridable Sub Parse(ByVal sLine As String)
            Dim nBracketIndex As Integer
            SourLine = sLine
            Text = sLine
            ' The first apostrophe starts the note. For Dim x As Integer ' count it sits at 18, so
            ' Note is the trimmed last 24 - 18 = 6 characters, count, and Text is the trimmed
            ' first 17, Dim x As Integer.
            nBracketIndex = Me.MyInStr(sLine, "'", True)
            If nBracketIndex > 0 Then
                Note = Trim(Right(sLine, Len(sLine) - nBracketIndex))
                Text = Trim(Left(sLine, nBracketIndex - 1))
            Else
                Note = ""
                Text = Trim(sLine)
            End If
        End Sub

        ''' <summary>
        ''' Left keeps the space it found and Trim then drops it, so the result is the trimmed row
        ''' up to its first space; a row without spaces is returned whole.
        ''' </summary>
        Public Overridable Function FirstWord() As String
            Dim sResult As String
            Dim nSpaceIndex As Integer
            sResult = Trim(SourLine)
            nSpaceIndex = InStr(sResult, " ")
            If nSpaceIndex > 0 Then
                Return Trim(Left(sResult, nSpaceIndex))
            End If
            Return sResult
        End Function

        ''' <summary>
        ''' Returns the first listed type name found anywhere in sText, ignoring case, or an empty
        ''' string. The order settles overlaps: Bytes is tested before Byte, so it is not reported
        ''' as Byte, and System.Int32 gives Int32. A call text such as br.ReadInt32() also gives
        ''' Int32, which is how reader rows find their type.
        ''' </summary>
        Protected Function GetVarType(ByVal sText As String) As String

            Select Case True

                Case InStr(sText, "Single") > 0
                    Return "Single"
                Case InStr(sText, "Integer") > 0
                    Return "Integer"
                Case InStr(sText, "Int16") > 0
                    Return "Int16"

                Case InStr(sText, "Int32") > 0
                    Return "Int32"

                Case InStr(sText, "Int64") > 0
                    Return "Int64"

                Case InStr(sText, "Long") > 0
                    Return "Long"

                Case InStr(sText, "Boolean") > 0
                    Return "Boolean"

                Case InStr(sText, "String") > 0
                    Return "String"

                Case InStr(sText, "Char") > 0
                    Return "Char"

                Case InStr(sText, "Single") > 0
                    Return "Single"

                Case InStr(sText, "Double") > 0
                    Return "Double"

                Case InStr(sText, "Bytes") > 0
                    Return "Bytes"
                Case InStr(sText, "Byte") > 0
                    Return "Byte"

                Case InStr(sText, "Date") > 0
                    Return "Date"

                Case InStr(sText, "Image") > 0
                    Return "Image"

                Case InStr(sText, "Bytes") > 0
                    Return "Bytes"
                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' Maps a type name from GetVarType to the literal that resets it. Numeric types give 0 or
        ''' 0.0, Boolean gives False, and Bytes, Date and Image give Nothing. String, Char and any
        ''' empty or unknown type give two quote characters, an empty string literal.
        ''' </summary>
        Protected Function GetVarEmptyText(ByVal sVarType As String) As String

            Select Case True

                Case InStr(sVarType, "Single") > 0
                    Return "0.0"
                Case InStr(sVarType, "Integer") > 0
                    Return "0"
                Case InStr(sVarType, "Int16") > 0
                    Return "0"

                Case InStr(sVarType, "Int32") > 0
                    Return "0"

                Case InStr(sVarType, "Int64") > 0
                    Return "0"

                Case InStr(sVarType, "Long") > 0
                    Return "0"

                Case InStr(sVarType, "String") > 0
                    Return """"""

                Case InStr(sVarType, "Char") > 0
                    Return """"""

                Case InStr(sVarType, "Single") > 0
                    Return "0.0"

                Case InStr(sVarType, "Double") > 0
                    Return "0.0"

                Case InStr(sVarType, "Boolean") > 0
                    Return "False"

                Case InStr(sVarType, "Bytes") > 0
                    Return "Nothing"
                Case InStr(sVarType, "Byte") > 0
                    Return "0"

                Case InStr(sVarType, "Date") > 0
                    Return "Nothing"

                Case InStr(sVarType, "Image") > 0
                    Return "Nothing"

                Case InStr(sVarType, "Bytes") > 0
                    Return "Nothing"

                Case Else
                    Return """"""
            End Select

        End Function

        ''' <summary>
        ''' Gives the 1-based position of sFind, ignoring case; left to right it returns the first
        ''' match. Unlike InStr, it returns -1 rather than 0 when nothing matches, and callers still
        ''' reject that with a &gt; 0 test.
        ''' </summary>
        Protected Function MyInStr(ByVal sText As String, ByVal sFind As String, ByVal bLeftToRight As Boolean) As Integer
            Dim i, nFindLen, nTextLen As Integer

            nFindLen = Len(sFind)

            If bLeftToRight = True Then
                For i = 1 To Len(sText) - nFindLen + 1
                    If StrComp(Mid(sText, i, nFindLen), sFind, CompareMethod.Text) = 0 Then
                        Return i
                    End If
                Next
            Else
                nTextLen = Len(sText) - nFindLen
                For i = nTextLen To 1 Step -1
                    If StrComp(Mid(sText, i, nFindLen), sFind, CompareMethod.Text) = 0 Then
                        Return i
                    End If
                Next
            End If
            Return -1
        End Function

        ''' <summary>
        ''' Applies RightString with sBetweenChar and then LeftString with sAndChar to that result.
        ''' The writer, table-field and variant parsers use it to take a name out of parentheses or
        ''' quotes.
        ''' </summary>
        Protected Function GetBetweenAnd(ByVal sText As String, ByVal sBetweenChar As String, ByVal sAndChar As String) As String
            Dim s As String
            s = RightString(sText, sBetweenChar)
            s = LeftString(s, sAndChar)
            Return s
        End Function

        ''' <summary>
        ''' Called on the destination object with a parsed source row; the source supplies the
        ''' fields and the convertor supplies AllowHasNote.
        ''' </summary>
        Public MustOverride Function GenerateVBCode(ByVal oSourVBLine As VBCodeLine, ByVal oVBCodeConvertor As VBCodeConvertor) As String

    End Class

    ''' <summary>
    ''' A pass-through line: as a source it keeps only the raw row, and as a destination it returns
    ''' the source row's raw text, note included.
    ''' </summary>
    Public Class VBNormalCodeLine
        Inherits VBCodeLine

        ''' <summary>
        ''' Skips the base split, so Text and Note stay empty strings.
        ''' </summary>
        Public Overrides Sub Parse(ByVal sLine As String)
            SourLine = sLine
        End Sub

        Public Overrides Function GenerateVBCode(ByVal oSourVBLine As VBCodeLine, ByVal oVBCodeConvertor As VBCodeConvertor) As String
            Return oSourVBLine.SourLine
        End Function

    End Class

    Public Class VBDeclareLine
        Inherits VBCodeLine

        Public Overrides Function GenerateVBCode(ByVal oSourVBLine As VBCodeLine, ByVal oVBCodeConvertor As VBCodeConvertor) As String
            Dim oLine As VBCodeLine = oSourVBLine
            Dim sCode As String

            ' A row with neither code nor comment becomes an empty string, which
            ' RemoveAllEmptyLines can then drop. If VarName is empty but a note exists, only the
            ' spaced note is returned.
            If Len(oLine.Text) < 1 AndAlso Len(oLine.Note) < 1 Then
                Return ""
            End If

            sCode = ""

            If Len(oLine.VarName) > 0 Then
                ' The scope is always written as Public, whatever the source row used; VarName
                ' Width with VarType Single gives Public Width As Single.
                sCode = "Public " & oLine.VarName & " As " & oLine.VarType
            End If


            ' Four spaces separate the code from the comment, and GetNote restores the leading
            ' apostrophe.
            If oVBCodeConvertor.AllowHasNote = True AndAlso Len(oLine.Note) > 0 Then
                sCode = sCode & "    " & oLine.GetNote()
            End If


            Return sCode
        End Function

        Public Overrides Sub Parse(ByVal sLine As String)

            MyBase.Parse(sLine)

            Dim sText As String
            Dim sScope As String
            ' Only the first ten characters are searched for a scope word, so Private mSize As
            ' Int32 is checked as Private mS and gets Private. A row without a scope word gets an
            ' empty scope.
            sText = Left(Me.Text, 10)
            sScope = "Public"

            Select Case True
                Case InStr(sText, "Public") > 0
                    sScope = "Public"
                Case InStr(sText, "Private") > 0
                    sScope = "Private"
                Case InStr(sText, "Dim") > 0
                    sScope = "Dim"
                Case InStr(sText, "Protected") > 0
                    sScope = "Protected"
                Case InStr(sText, "Friend") > 0
                    sScope = "Friend"
                Case Else
                    sScope = ""
            End Select

            Dim sSecond As String
            ' The type comes from the part after As, cut at = when there is an initializer, so As
            ' Single = 1 gives Single; without As, VarType is not set and stays Nothing.
            If InStr(Text, " As ") > 0 Then
                sText = Trim(LeftString(Text, " As "))
                sSecond = RightString(Text, " As ")
                If InStr(sSecond, "=") > 0 Then
                    VarType = Trim(GetVarType(LeftString(sSecond, "=")))
                Else
                    VarType = Trim(GetVarType(sSecond))
                End If
            Else
                sText = Me.Text
            End If

            ' The name is the trimmed text that RightString leaves after the scope word.
            VarName = Trim(RightString(sText, sScope))

            ' VarDefault keeps RightString's result on = without trimming it; it is empty when the
            ' row has no =.
            If InStr(Text, "=") > 0 Then
                VarDefault = RightString(Text, "=")
            Else
                VarDefault = ""
            End If
        End Sub

    End Class

    Public Class VBBinaryReaderLine
        Inherits VBCodeLine

        Public Overrides Function GenerateVBCode(ByVal oSourVBLine As VBCodeLine, ByVal oVBCodeConvertor As VBCodeConvertor) As String
            Dim oLine As VBCodeLine = oSourVBLine
            Dim sCode As String

            If Len(oLine.Text) < 1 AndAlso Len(oLine.Note) < 1 Then
                Return ""
            End If

            sCode = ""

            If Len(oLine.VarName) > 0 Then
                ' The leading dot only compiles inside a With block. For example, Count of type
                ' Int32 gives Count = .ReadInt32(). BinaryReader names Integer and Long by their
                ' sizes, and the writer line's .Write stores a Date as its text, read as a String.
                Dim sReadType As String = oLine.VarType
                If sReadType = "Integer" Then sReadType = "Int32"
                If sReadType = "Long" Then sReadType = "Int64"
                If sReadType = "Date" Then sReadType = "String"
                sCode = oLine.VarName & " = .Read" & sReadType & "()"
            End If

            If oVBCodeConvertor.AllowHasNote = True AndAlso Len(oLine.Note) > 0 Then
                sCode = sCode & "    " & oLine.GetNote()
            End If


            Return sCode
        End Function

        ''' <summary>
        ''' Expects an assignment such as Me.Count = .ReadInt32(). The left side gives the name,
        ''' with any object prefix cut at the dot, and GetVarType finds the type in the right side,
        ''' here Int32. Without =, the whole Text becomes the name and VarType is empty.
        ''' </summary>
        Public Overrides Sub Parse(ByVal sLine As String)
            MyBase.Parse(sLine)

            Dim sValue As String = ""
            Dim sDefault As String = ""


            If InStr(Text, "=") > 0 Then
                sValue = Trim(LeftString(Text, "="))
                sDefault = Trim(RightString(Text, "="))
            Else
                sValue = Text
                sDefault = ""
            End If

            If InStr(sValue, ".") > 0 Then
                sValue = RightString(sValue, ".")
            End If

            VarName = sValue
            VarType = GetVarType(sDefault)
        End Sub
    End Class

    Public Class VBBinaryWriterLine
        Inherits VBCodeLine

        Public Overrides Function GenerateVBCode(ByVal oSourVBLine As VBCodeLine, ByVal oVBCodeConvertor As VBCodeConvertor) As String
            Dim oLine As VBCodeLine = oSourVBLine
            Dim sCode As String

            If Len(oLine.Text) < 1 AndAlso Len(oLine.Note) < 1 Then
                Return ""
            End If

            sCode = ""

            If Len(oLine.VarName) > 0 Then
                ' Emits a call for use inside a With block, such as .Write(Count); the Write
                ' overload is picked from the variable's declared type.
                sCode = ".Write(" & oLine.VarName & ")"
            End If


            If oVBCodeConvertor.AllowHasNote = True AndAlso Len(oLine.Note) > 0 Then
                sCode = sCode & "    " & oLine.GetNote()
            End If


            Return sCode
        End Function

        ''' <summary>
        ''' Reads the argument of a call like .Write(Me.Count) and keeps the member name. No type is
        ''' recorded, so a reader row generated from these rows gets nothing after .Read, as in
        ''' Count = .Read().
        ''' </summary>
        Public Overrides Sub Parse(ByVal sLine As String)
            MyBase.Parse(sLine)

            Dim sValue As String = GetBetweenAnd(Text, "(", ")")

            If InStr(sValue, ".") > 0 Then
                sValue = RightString(sValue, ".")
            End If

            VarName = sValue
            VarType = ""
        End Sub
    End Class

    Public Class VBObjCopyFromLine
        Inherits VBCodeLine

        Public Overrides Function GenerateVBCode(ByVal oSourVBLine As VBCodeLine, ByVal oVBCodeConvertor As VBCodeConvertor) As String
            Dim oLine As VBCodeLine = oSourVBLine
            Dim sCode As String

            If Len(oLine.Text) < 1 AndAlso Len(oLine.Note) < 1 Then
                Return ""
            End If

            sCode = ""

            If Len(oLine.VarName) > 0 Then
                ' Copies one member between objects named oDest and oSour; Width gives oDest.Width
                ' = oSour.Width, so those two names must exist where the text is used.
                sCode = "oDest." & oLine.VarName & " = oSour." & oLine.VarName
            End If


            If oVBCodeConvertor.AllowHasNote = True AndAlso Len(oLine.Note) > 0 Then
                sCode = sCode & "    " & oLine.GetNote()
            End If


            Return sCode
        End Function

        Public Overrides Sub Parse(ByVal sLine As String)
            MyBase.Parse(sLine)

            ' Takes the assignment target, so oDest.Width = oSour.Width parses back to Width.
            Dim sValue As String = Trim(LeftString(Text, "="))

            If InStr(sValue, ".") > 0 Then
                sValue = RightString(sValue, ".")
            End If

            VarName = sValue
            VarType = ""
        End Sub
    End Class

    Public Class VBTableFieldsAddLine
        Inherits VBCodeLine

        Public Overrides Function GenerateVBCode(ByVal oSourVBLine As VBCodeLine, ByVal oVBCodeConvertor As VBCodeConvertor) As String
            Dim oLine As VBCodeLine = oSourVBLine
            Dim sCode As String

            If Len(oLine.Text) < 1 AndAlso Len(oLine.Note) < 1 Then
                Return ""
            End If

            sCode = ""

            If Len(oLine.VarName) > 0 Then
                ' Emits the name as a quoted string argument, as in .Add("Width").
                sCode = ".Add(""" & oLine.VarName & """)"
            End If


            If oVBCodeConvertor.AllowHasNote = True AndAlso Len(oLine.Note) > 0 Then
                sCode = sCode & "    " & oLine.GetNote()
            End If

            Return sCode
        End Function

        Public Overrides Sub Parse(ByVal sLine As String)
            MyBase.Parse(sLine)

            Dim sValue As String = GetBetweenAnd(Text, "(", ")")

            ' The name is read between double quotes, so .Add("Width") gives Width; a dotted name
            ' inside the quotes keeps only the part after the dot.
            sValue = GetBetweenAnd(Text, """", """")

            If InStr(sValue, ".") > 0 Then
                sValue = RightString(sValue, ".")
            End If

            VarName = sValue
            VarType = ""
        End Sub
    End Class

    Public Class VBVariantToEmptyLine
        Inherits VBCodeLine
        Public Overrides Function GenerateVBCode(ByVal oSourVBLine As VBCodeLine, ByVal oVBCodeConvertor As VBCodeConvertor) As String
            Dim oLine As VBCodeLine = oSourVBLine
            Dim sCode As String

            If Len(oLine.Text) < 1 AndAlso Len(oLine.Note) < 1 Then
                Return ""
            End If

            sCode = ""

            If Len(oLine.VarName) > 0 Then
                ' Resets a member inside a With block to the literal for its type, so Width with
                ' VarType Single gives .Width = 0.0. VarType comes from the source row:
                ' DeclareLine rows supply it, while rows parsed by this class leave it empty and
                ' so get the empty string literal.
                sCode = "." & oLine.VarName & " = " & Me.GetVarEmptyText(oLine.VarType)
            End If


            If oVBCodeConvertor.AllowHasNote = True AndAlso Len(oLine.Note) > 0 Then
                sCode = sCode & "    " & oLine.GetNote()
            End If


            Return sCode
        End Function


        ''' <summary>
        ''' Takes the name from the parentheses, as the writer line does, and records no type.
        ''' </summary>
        Public Overrides Sub Parse(ByVal sLine As String)
            MyBase.Parse(sLine)

            Dim sValue As String = GetBetweenAnd(Text, "(", ")")

            If InStr(sValue, ".") > 0 Then
                sValue = RightString(sValue, ".")
            End If

            VarName = sValue
            VarType = ""
        End Sub
    End Class

End Namespace
