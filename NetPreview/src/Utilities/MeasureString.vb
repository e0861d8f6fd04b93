Imports System.Text

Namespace Utilities

    Public Class MeasureString

        ''' <summary>
        ''' One DC, taken from the whole screen when the class is first used,
        ''' serves every call.
        ''' </summary>
        Private Shared s_hdc As IntPtr = Win32API.GetWindowDC(IntPtr.Zero)

        ''' <summary>
        ''' 获取指定字体、大小的字符串的宽度。
        ''' 如果字符串中有回车符号则不行。
        ''' </summary>
        ''' <param name="s">指定的字符串。</param>
        ''' <param name="hfont">要获取字符串宽度的字体及大小的句柄。</param>
        Public Shared Function GetStringSize(ByVal s As String, ByVal hfont As IntPtr) As Drawing.Size
            ' Selects the font, measures and then restores the previous font, so the shared DC
            ' keeps its state between calls.
            Dim hOldFont As IntPtr = Win32API.SelectObject(s_hdc, hfont)
            Dim sb As New StringBuilder(s)
            Dim lpSize As New Win32API.SIZE()

            Win32API.GetTextExtentPoint32(s_hdc, sb, sb.Length, lpSize)

            Win32API.SelectObject(s_hdc, hOldFont)

            Dim size As New Drawing.Size(lpSize.cx, lpSize.cy)

            Return size
        End Function

    End Class
End Namespace
