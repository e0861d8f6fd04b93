' Base class and source templates for user-written line converters. gGetClassText wraps a
' user-supplied function body into a full VB source declaring VBCodeHelper, derived from this
' class. That class's DoWithLine receives each parsed VBCodeLine and returns the text to emit for
' it. gDefaultClassText yields a starter version of the same source. AddQ, MidString, LeftString
' and RightString are string helpers for that user code, and Option Compare Text makes the InStr
' searches here ignore letter case.
Option Compare Text

Imports System.Collections.Generic

Namespace lbDrawEngine.LbnCodeHelper.CodeConvert
    Public MustInherit Class VBCodeHelperBase
        ''' <summary>
        ''' Called once for each parsed row; the returned string becomes that row's output text.
        ''' </summary>
        Public MustOverride Function DoWithLine(ByVal oLine As VBCodeLine) As String

        ''' <summary>
        ''' Quote characters inside the text are left as they are; for the text Width the result is
        ''' seven characters, Width with a quote on each side.
        ''' </summary>
        Public Function AddQ(ByVal sText As String) As String
            '增加引号
            Return """" & sText & """"
        End Function

        Public Function MidString(ByVal sLine As String, Optional ByVal sBegin As String = "(", Optional ByVal sEnd As String = ")") As String
            '截取"("和 ")"内的内容
            Dim nBraBegin, nBraEnd As Integer
            nBraBegin = InStr(sLine, sBegin)
            nBraEnd = InStr(nBraBegin + 1, sLine, sEnd)
            If nBraBegin > 0 AndAlso nBraEnd > 0 Then
                ' For "Read(x)", "(" is at 5 and ")" at 7, so Mid from 6 for 1 character gives x.
                ' The end is searched for after the start, so the length passed to Mid is never
                ' negative.
                Return Trim(Mid(sLine, nBraBegin + 1, nBraEnd - nBraBegin - 1))
            End If
            ' Also reached when either delimiter is absent, so the result is then an empty string.
            Return ""
        End Function

        ''' <summary>
        ''' Returns the text before the first SepChars, or all of sText when SepChars is absent; for
        ''' "a = b" with "=" it gives "a " with its trailing space.
        ''' </summary>
        Public Function LeftString(ByVal sText As String, ByVal SepChars As String) As String
            Dim nIndex As Integer
            '取<'>左边的内容
            nIndex = InStr(1, sText, SepChars)
            If nIndex > 0 Then
                Return Left(sText, nIndex - 1)
            Else
                Return sText
            End If
        End Function

        ''' <summary>
        ''' Searches backwards, so the last occurrence counts: for "x.y.z" with "." the match is at
        ''' 4, and Right takes 5 - 4 - 1 + 1 = 1 character, z. Without a match the whole text comes
        ''' back.
        ''' </summary>
        Public Function RightString(ByVal sText As String, ByVal SepChars As String) As String
            Dim i As Integer
            i = 0
            Dim nLenSepChars As Integer
            Dim nIndex As Integer
            '取左边最后那个<'>右边的内容
            nLenSepChars = Len(SepChars)
            nIndex = 0
            For i = Len(sText) To 1 Step -1
                If StrComp(Mid(sText, i, nLenSepChars), SepChars, CompareMethod.Text) = 0 Then
                    nIndex = i
                    Exit For
                End If
            Next
            If nIndex > 0 Then
                Return Microsoft.VisualBasic.Right(sText, Len(sText) - nIndex - nLenSepChars + 1)
            Else
                Return sText
            End If
        End Function

        ''' <summary>
        ''' The user text sits between the DoWithLine header and End Function, so it must be
        ''' statements ending in a Return. CRLF is put before every entry, including the first, so
        ''' the result begins with a line break.
        ''' </summary>
        Public Shared Function gGetClassText(ByVal sUserFunc As String) As String
            Dim sList As New List(Of String)
            sList.Add("Imports System")
            sList.Add("Imports System.Text")
            sList.Add("Imports System.Math")

            sList.Add("Imports Microsoft.VisualBasic")

            sList.Add("Imports System.Data")

            sList.Add("Imports lbDrawEngine.lbnUtilities")
            sList.Add("Imports lbDrawEngine.LbnCodeHelper.CodeConvert")

            sList.Add("")
            sList.Add("Namespace lbnMyCodeConvert")

            sList.Add("Public Class VBCodeHelper")
            sList.Add("Inherits VBCodeHelperBase")

            sList.Add("Public Overrides Function DoWithLine(ByVal oLine As VBCodeLine) As String")

            sList.Add(sUserFunc)

            sList.Add("End Function")
            sList.Add("")
            sList.Add("End Class")
            sList.Add("")
            sList.Add("End Namespace")


            Dim sText As String = ""
            For i As Integer = 0 To sList.Count - 1
                sText = sText & vbCrLf & sList(i)
            Next

            Return sText
        End Function

        ''' <summary>
        ''' Has the same imports and class shape as gGetClassText. Its body just returns an empty
        ''' string, and comment lines name the helpers and line fields that user code can use.
        ''' </summary>
        Public Shared Function gDefaultClassText() As String
            Dim sList As New List(Of String)
            sList.Add("Imports System")
            sList.Add("Imports System.Text")
            sList.Add("Imports System.Math")

            sList.Add("Imports Microsoft.VisualBasic")

            sList.Add("Imports System.Data")

            sList.Add("Imports lbDrawEngine.lbnUtilities")
            sList.Add("Imports lbDrawEngine.LbnCodeHelper.CodeConvert")

            sList.Add("")
            sList.Add("Namespace lbnMyCodeConvert")

            sList.Add("Public Class VBCodeHelper")
            sList.Add("    Inherits VBCodeHelperBase")
            sList.Add("    '函数: Me.AddQ,Me.MidString,Me.LeftString,Me.RightString")
            sList.Add("    '参数属性: oLine.SourLine,oLine.Text,oLine.VarName,oLine.VarType,oLine.VarDefault")
            sList.Add("")
            sList.Add("    Public Overrides Function DoWithLine(ByVal oLine As VBCodeLine) As String")
            sList.Add("   ")
            sList.Add("    Return """"")
            sList.Add("    End Function")
            sList.Add("")
            sList.Add("End Class")
            sList.Add("")
            sList.Add("End Namespace")

            Dim sText As String = ""
            For i As Integer = 0 To sList.Count - 1
                sText = sText & vbCrLf & sList(i)
            Next

            Return sText
        End Function

    End Class

End Namespace
