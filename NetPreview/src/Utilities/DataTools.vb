' Converts typographic points to screen pixels and declares the Win32 GDI, user and kernel calls,
' constants and structures used for raw drawing. UnitConverter's shared constructor runs once,
' before the class is first used. It caches the horizontal and vertical logical DPI of the device
' context of whichever window is in the foreground at that moment. Both conversions then scale by
' those cached values. Win32API holds only constants, declarations and structures that bind to the
' system DLLs.
Imports System.Text
Namespace Utilities
    Public Class UnitConverter
        Public Shared ReadOnly PixelsPerInchY As Single
        Public Shared ReadOnly PixelsPerInchX As Single
        ''' <summary>
        ''' Gets the foreground window's DC, asks GetDeviceCaps for logical pixels per inch on each
        ''' axis, then hands the DC back to ReleaseDC together with the same window handle it came
        ''' from.
        ''' </summary>
        Shared Sub New()
            Dim tHW As IntPtr
            Dim tHDC As IntPtr 'dc
            tHW = Win32API.GetForegroundWindow
            tHDC = Win32API.GetWindowDC(tHW)
            PixelsPerInchX = Win32API.GetDeviceCaps(tHDC, Win32API.LOGPIXELSX)
            PixelsPerInchY = Win32API.GetDeviceCaps(tHDC, Win32API.LOGPIXELSY)
            Win32API.ReleaseDC(tHW, tHDC)
        End Sub
        ' convert from points to pixels
        Public Shared Function GetPixelsX(ByVal points As Integer) As Integer
            ' 72 points make an inch, so at 96 DPI, 12 points give 12 / 72 * 96 = 16 pixels, and
            ' 10 points give 13.33, which CInt rounds to 13 (ties go to the even number).
            Return CInt(CSng(points / 72.0F * UnitConverter.PixelsPerInchX))
        End Function

        ''' <summary>
        ''' Same scaling on the vertical axis; at 120 DPI, 9 points give 9 / 72 * 120 = 15 pixels.
        ''' </summary>
        Public Shared Function GetPixelsY(ByVal points As Integer) As Integer
            Return CInt(CSng(points / 72.0F * UnitConverter.PixelsPerInchY))
        End Function
    End Class
    Public Class Win32API
        ''' <summary>
        ''' Raster-operation modes for SetROP2. Drawing the same line twice with R2_NOT or R2_XORPEN
        ''' restores the original pixels, which lets a line be erased by redrawing it.
        ''' </summary>
        Public Const R2_NOT As Integer = 6 'Inverts the pixels of the destination rectangle.
        Public Const R2_XORPEN As Integer = 7 'Combines the colors that are in pen and on the screen, but not in both.
        ''' <summary>
        ''' Pen styles passed as nPenStyle to CreatePen.
        ''' </summary>
        Public Const PS_DOT As Integer = 2
        Public Const PS_SOLID As Integer = 0
        Public Const TRANSPARENT As Integer = 1
        Public Const SRCCOPY As Integer = &HCC0020 'copy source to dest
        'get aspect ratio of the device (constants)
        Public Const LOGPIXELSX As Integer = 88 'Logical pixels/inch in X
        ''' <summary>
        ''' LOGPIXELSX and this index are the nIndex values UnitConverter's shared constructor
        ''' passes to GetDeviceCaps.
        ''' </summary>
        Public Const LOGPIXELSY As Integer = 90 'Logical pixels/inch in Y

        Public Declare Function GetDeviceCaps Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer

        Public Declare Function GetForegroundWindow Lib "user32.dll" () As IntPtr

        Public Declare Function GetTickCount Lib "kernel32.dll" () As Integer

        ' ReleaseDC() - The file user32.dll exports ReleaseDC() to release * the DC with HDC parameter. We declare the API function ReleaseDC() to VB.NET programming environment. 
        Declare Auto Function GetWindowDC Lib "user32.dll" (ByVal hWnd As IntPtr) As IntPtr

        Declare Auto Function ReleaseDC Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Integer

        ''' <summary>
        ''' With Auto, the runtime binds to the A or W export. cbString counts characters, and
        ''' lpSize receives the text's width and height in logical units of the DC's selected font.
        ''' </summary>
        Declare Auto Function GetTextExtentPoint32 Lib "gdi32.dll" Alias "GetTextExtentPoint32" (ByVal hdc As IntPtr, ByVal lpString As Text.StringBuilder, ByVal cbString As Integer, ByRef lpSize As SIZE) As Boolean

        ''' <summary>
        ''' Returns the object it replaced in the DC. That object should be selected back before the
        ''' new one is freed with DeleteObject.
        ''' </summary>
        Declare Auto Function SelectObject Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal hgdiobj As IntPtr) As IntPtr

        Declare Auto Function DeleteObject Lib "gdi32.dll" (ByVal hObject As IntPtr) As Boolean

        Declare Auto Function GetKeyState Lib "user32.dll" (ByVal nVirtKey As Integer) As Integer

        Declare Function SetROP2 Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal nDrawMode As Integer) As Integer

        ''' <summary>
        ''' lpPoint receives the previous current position. LineTo then draws from the current
        ''' position to x, y and moves the current position there.
        ''' </summary>
        Declare Function MoveToEx Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal x As Integer, ByVal y As Integer, ByRef lpPoint As POINTAPI) As Integer

        Declare Function LineTo Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal x As Integer, ByVal y As Integer) As Integer

        ''' <summary>
        ''' crColor is a COLORREF with red in the low byte and blue in the third, which is not the
        ''' order returned by Color.ToArgb. Pens and brushes created here are GDI objects released
        ''' with DeleteObject.
        ''' </summary>
        Declare Function CreatePen Lib "gdi32.dll" (ByVal nPenStyle As Integer, ByVal nWidth As Integer, ByVal crColor As Integer) As IntPtr

        Declare Function CreateSolidBrush Lib "gdi32.dll" (ByVal crColor As Integer) As IntPtr

        Declare Function lstrlen Lib "kernel32" (ByVal lpString As String) As Integer

        ''' <summary>
        ''' Copies an nWidth by nHeight block from hdcSrc to hdcDest, combining pixels according to
        ''' dwRop, such as SRCCOPY.
        ''' </summary>
        Declare Auto Function BitBlt Lib "GDI32.DLL" (ByVal hdcDest As IntPtr, _
            ByVal nXDest As Integer, _
            ByVal nYDest As Integer, _
            ByVal nWidth As Integer, _
            ByVal nHeight As Integer, _
            ByVal hdcSrc As IntPtr, _
            ByVal nXSrc As Integer, _
            ByVal nYSrc As Integer, _
            ByVal dwRop As Integer) _
        As Boolean
        ''' <summary>
        ''' POINTAPI, RECT and SIZE mirror the Win32 POINT, RECT and SIZE layouts: sequential
        ''' Integer fields in declaration order, so the field order must stay as it is for
        ''' marshalling.
        ''' </summary>
        Public Structure POINTAPI
            Dim x As Integer
            Dim y As Integer
        End Structure
        Public Structure RECT
            Dim Left As Integer
            Dim Top As Integer
            Dim Right As Integer
            Dim Bottom As Integer
        End Structure
        Public Structure SIZE
            Dim cx As Integer
            Dim cy As Integer
        End Structure
    End Class
End Namespace
