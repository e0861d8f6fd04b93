' Converts a block of VB source text, row by row, from one statement pattern into another. Parse
' splits the text and builds one line object of the source kind per row, keeping them in mList.
' ConvertTo then asks a single object of the destination kind to produce text for each stored row
' and joins the results with CRLF. ConvertByUserFuncEx joins results the same way, but gets each
' row's text from compiled user code instead of a destination line object. Parse has to run before
' either conversion, since both read only mList.
Namespace lbDrawEngine.LbnCodeHelper.CodeConvert
    Public Class VBCodeConvertor
        ''' <summary>
        ''' When True, both conversions drop every empty result after the first one; the first
        ''' result is taken as it is, even when empty.
        ''' </summary>
        Public RemoveAllEmptyLines As Boolean = False
        ''' <summary>
        ''' The line generators read this through their convertor argument; when it is False they
        ''' leave out the trailing comment.
        ''' </summary>
        Public AllowHasNote As Boolean = True
        ''' <summary>
        ''' The kind of line object Parse creates for each input row, which decides how that row's
        ''' fields are filled.
        ''' </summary>
        Public SoureLineType As VBCodeLineType
        ''' <summary>
        ''' The destination kind used by the parameterless ConvertTo.
        ''' </summary>
        Public DestinationLineType As VBCodeLineType
        ''' <summary>
        ''' Parsed rows in input order; each Parse call replaces them, and both conversions read
        ''' them.
        ''' </summary>
        Private mList As New List(Of VBCodeLine)
        ''' <summary>
        ''' CreateVBCodeLine maps these values to line classes; any other Byte value falls back to a
        ''' pass-through line.
        ''' </summary>
        Public Enum VBCodeLineType As Byte
            DeclareLine = 0
            BinaryReader_Read = 1
            BinaryWriter_Write = 2
            ObjectCopyFrom = 3
            TableFields_Add = 4
            VariantToEmpty = 5

            ClassProperty = 6
        End Enum

        Public Sub Parse(ByVal sLines As String, ByVal sRowChars As String)
            ' Square brackets are removed everywhere, so an escaped name such as [Date] is read as
            ' Date, and brackets inside string literals go too.
            sLines = Replace(sLines, "[", "")
            sLines = Replace(sLines, "]", "")
            Dim sList() As String
            Dim oLine As VBCodeLine

            ' Only vblf, in any letter case, selects a bare LF separator; every other value,
            ' including an empty one, splits on CRLF, so a trailing CRLF yields a final empty row.
            Select Case LCase(sRowChars)
                Case "vbcrlf"
                    sRowChars = vbCrLf
                Case "vblf"
                    sRowChars = vbLf
                Case ""
                    sRowChars = vbCrLf
                Case Else
                    sRowChars = vbCrLf
            End Select

            ' Split on an empty string returns one empty element, so mList holds at least one row
            ' after Parse.
            sList = Split(sLines, sRowChars)
            mList.Clear()
            For i As Integer = 0 To sList.GetUpperBound(0)
                ' Each row needs its own object, because the object keeps that row's parsed
                ' fields.
                oLine = CreateVBCodeLine(SoureLineType)
                oLine.Parse(sList(i))
                mList.Add(oLine)
            Next
        End Sub

        Public Function ConvertTo(ByVal eDestLineType As VBCodeLineType) As String
            Dim oLine_Dest As VBCodeLine
            Dim oLine_Sour As VBCodeLine

            Dim sAll As String = ""
            Dim sText As String = ""
            ' One destination object is reused for every row; each GenerateVBCode call is handed
            ' the source row and this convertor.
            oLine_Dest = CreateVBCodeLine(eDestLineType)

            Dim i As Integer
            For i = 0 To mList.Count - 1
                oLine_Sour = mList(i)
                If oLine_Dest Is Nothing Then
                    oLine_Dest = CreateVBCodeLine(eDestLineType)
                End If
                sText = oLine_Dest.GenerateVBCode(oLine_Sour, Me)

                ' Rows are joined with CRLF whatever separator Parse split on.
                If i = 0 Then
                    sAll = sText
                Else
                    If RemoveAllEmptyLines = True Then
                        If Len(sText) > 0 Then
                            sAll = sAll & vbCrLf & sText
                        End If
                    Else
                        sAll = sAll & vbCrLf & sText
                    End If
                End If
            Next

            Return sAll
        End Function

        Public Function ConvertByUserFunc(ByVal sUserFuncText As String) As String
            Dim sClassText As String

            ' The user text becomes the body of DoWithLine inside a complete class source.
            sClassText = VBCodeHelperBase.gGetClassText(sUserFuncText)

            Return ConvertByUserFuncEx(sClassText)

        End Function


        Public Function ConvertByUserFuncEx(ByVal sClassText As String) As String
            Dim oLine As VBCodeLine
            ' Each stored row is passed to Call_DoWithLine, and the texts are joined by the same
            ' rules as in ConvertTo before the compiler object is cleared.
            Dim oCompiler As New CVBCompiler

            oCompiler.Compile(sClassText, False)
            Dim sText As String
            Dim sAll As String = ""
            sText = ""

            For i As Integer = 0 To mList.Count - 1
                oLine = mList(i)
                sText = oCompiler.Call_DoWithLine(oLine)

                If i = 0 Then
                    sAll = sText
                Else
                    If RemoveAllEmptyLines = True Then
                        If Len(sText) > 0 Then
                            sAll = sAll & vbCrLf & sText
                        End If
                    Else
                        sAll = sAll & vbCrLf & sText
                    End If
                End If
            Next

            oCompiler.Clear()
            oCompiler = Nothing

            Return sAll

        End Function

        Public Function ConvertTo() As String
            ' Uses the destination kind set on the instance.
            Return ConvertTo(DestinationLineType)
        End Function

        ''' <summary>
        ''' Parse uses this for source rows and ConvertTo uses it for the destination; an unlisted
        ''' value gives VBNormalCodeLine, which copies the source row's raw text.
        ''' </summary>
        Public Shared Function CreateVBCodeLine(ByVal e As VBCodeLineType) As VBCodeLine
            Select Case e
                Case VBCodeLineType.BinaryReader_Read
                    Return New VBBinaryReaderLine
                Case VBCodeLineType.BinaryWriter_Write
                    Return New VBBinaryWriterLine
                Case VBCodeLineType.DeclareLine
                    Return New VBDeclareLine
                Case VBCodeLineType.ObjectCopyFrom
                    Return New VBObjCopyFromLine
                Case VBCodeLineType.TableFields_Add
                    Return New VBTableFieldsAddLine
                Case VBCodeLineType.VariantToEmpty
                    Return New VBVariantToEmptyLine
                Case VBCodeLineType.ClassProperty
                    Return New VBClassPropertyLines
                Case Else
                    Return New VBNormalCodeLine
            End Select

        End Function

    End Class

End Namespace
