Imports System.Runtime.InteropServices

Namespace Common
''' <summary>
''' win32的API调用
''' </summary>
Public Class Win32API

    ''' <summary>
    ''' Used with LOGPIXELSX or LOGPIXELSY, this gives the device's dots per inch.
    ''' </summary>
    Public Declare Function GetDeviceCaps Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer

    Public Declare Function GetForegroundWindow Lib "user32.dll" () As IntPtr
    ' Used for getting current window.

    Public Declare Function GetTickCount Lib "kernel32.dll" Alias "GetTickCount" () As Integer
    ' Used for getting the time.
    Public Declare Auto Function GetWindowDC Lib "user32.dll" Alias "GetWindowDC" (ByVal hWnd As IntPtr) As IntPtr
    ' Used for getting a handle to the windows DC.
    Public Declare Auto Function ReleaseDC Lib "user32.dll" Alias "ReleaseDC" (ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Integer
    ' Used for releasing a handle to the windows on-screen DC.

    <StructLayout(LayoutKind.Sequential)> _
    Structure SIZE
        Dim cx As Integer
        Dim cy As Integer
    End Structure

    ''' <summary>
    ''' cbString is the number of characters of lpString to measure, not the number of bytes.
    ''' </summary>
    <DllImport("gdi32.dll", CharSet:=CharSet.Auto)> _
    Public Shared Function GetTextExtentPoint32( _
    ByVal hdc As IntPtr, _
    ByVal lpString As System.Text.StringBuilder, _
    ByVal cbString As Integer, _
    ByRef lpSize As SIZE) As Boolean
    End Function

    ' This is the function used to get the length (in pixels) of a text string.

    Public Declare Auto Function SelectObject Lib "gdi32.dll" Alias "SelectObject" (ByVal hdc As IntPtr, ByVal hgdiobj As IntPtr) As IntPtr
    ' This is the function that selects an object into a device-context.
    Public Declare Auto Function DeleteObject Lib "gdi32.dll" Alias "DeleteObject" (ByVal hObject As IntPtr) As Boolean
    ' This is the function that destroys a created GDI object (must be done when no longer needed).

    Public Declare Auto Function GetKeyState Lib "user32.dll" Alias "GetKeyState" (ByVal nVirtKey As Integer) As Integer
    ''' <summary>
    ''' Returns the previous mix mode, which must be restored afterwards. Drawing the same line
    ''' twice with R2_XORPEN or R2_NOT restores the original pixels.
    ''' </summary>
    Public Declare Function SetROP2 Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal nDrawMode As Integer) As Integer
    Public Declare Function MoveToEx Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal x As Integer, ByVal y As Integer, ByRef lpPoint As POINTAPI) As Integer
    Public Declare Function LineTo Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal x As Integer, ByVal y As Integer) As Integer
    ''' <summary>
    ''' crColor is a COLORREF laid out as 0x00BBGGRR, not a .NET ARGB value; pure red is &amp;HFF.
    ''' Pens and brushes must be selected out and then freed with DeleteObject.
    ''' </summary>
    Public Declare Function CreatePen Lib "gdi32.dll" (ByVal nPenStyle As Integer, ByVal nWidth As Integer, ByVal crColor As Integer) As IntPtr
    Public Declare Function CreateSolidBrush Lib "gdi32.dll" (ByVal crColor As Integer) As IntPtr
    Public Declare Auto Function BitBlt Lib "GDI32.DLL" (ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean

    Public Declare Function lstrlen Lib "kernel32.dll" (ByVal lpString As String) As Integer

    ''' <summary>
    ''' Field order must match the native POINT layout, x then y.
    ''' </summary>
    Public Structure POINTAPI
        Public x As Integer
        Public y As Integer
    End Structure

    Public Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    Public Const R2_NOT As Integer = 6
    Public Const R2_XORPEN As Integer = 7
    Public Const PS_DOT As Integer = 2
    Public Const PS_SOLID As Integer = 0
    Public Const TRANSPARENT As Integer = 1
    Public Const SRCCOPY As Integer = &HCC0020


    Public Const LOGPIXELSX As Integer = 88    '  Logical pixels/inch in X                 
    Public Const LOGPIXELSY As Integer = 90    '  Logical pixels/inch in Y 

End Class
End Namespace
