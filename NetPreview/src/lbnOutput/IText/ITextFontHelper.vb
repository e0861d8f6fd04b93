Imports System.Windows.Forms
Imports iTextSharp.text.pdf

Namespace lbnOutput.IText
Public Class ITextFontHelper
    ''' <summary>
    ''' Used only until the constructor replaces it with the derived path.
    ''' </summary>
    Const C_SysFontPath As String = "c:\windows\fonts\"
    Dim m_SysFontPath As String = C_SysFontPath

    Public Sub New()
        m_SysFontPath = GetFontsPath()
    End Sub
    ''' <summary>
    ''' Takes the parent of the system directory. For example, C:\Windows\System32 gives
    ''' C:\Windows\fonts\.
    ''' </summary>
    Function GetFontsPath() As String
        Dim sSysPath As String = GetSystemPath()
        Dim sFontPath As String = sSysPath
        Dim nLen As Integer = Len(sSysPath)
        For nPos As Integer = nLen To 1 Step -1
            If Mid(sSysPath, nPos, 1) = "\" Then
                sFontPath = Left(sSysPath, nPos)
                Exit For
            End If
        Next
        If Right(sFontPath, 1) = "\" Then
            Return sFontPath & "fonts\"
        Else
            Return sFontPath & "\fonts\"
        End If
    End Function
    Function CreateChinaFont() As BaseFont
        Dim sfile As String = m_SysFontPath & "simsun.ttc"
        ' Dir returns an empty string when the file is missing.
        If Len(Dir(sfile)) < 1 Then
            Err.Raise(1002, "CreateChinaFont()", sfile & " not exist.")
        End If
        iTextSharp.text.FontFactory.Register(sfile)
        ' The ",1" suffix selects the font at index 1 inside the .ttc collection. This font is
        ' referenced but not embedded in the PDF.
        Return iTextSharp.text.pdf.BaseFont.CreateFont(sfile & ",1", BaseFont.IDENTITY_H, BaseFont.NOT_EMBEDDED)

    End Function
    Function CreateTaiWanFont() As BaseFont
        Dim sfile As String = m_SysFontPath & "mingliu.ttc"
        If Len(Dir(sfile)) < 1 Then
            Err.Raise(1002, "CreateTaiWanFont()", sfile & " not exist.")
        End If
        Return BaseFont.CreateFont(sfile & ",1", BaseFont.Identity_H, BaseFont.EMBEDDED)

    End Function
    Function CreateTtfFont(ByVal sTtfFontFile As String) As BaseFont
        Dim sfile As String = m_SysFontPath & sTtfFontFile
        If Len(Dir(sfile)) < 1 Then
            Err.Raise(1002, "CreateTtfFont()", sfile & " not exist.")
        End If
        Return iTextSharp.text.pdf.BaseFont.CreateFont(sfile, BaseFont.Identity_H, BaseFont.EMBEDDED)

    End Function
    Function CurrentLogonUser() As String
        Return SystemInformation.UserName.ToString
    End Function
    Function GetSystemPath() As String
        Return System.Environment.SystemDirectory
    End Function
    Function CreateEnglishFont() As BaseFont
        ' Courier is a built-in PDF font, so no font file is needed.
        Return iTextSharp.text.pdf.BaseFont.CreateFont("Courier", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
    End Function
End Class

End Namespace
