' Declares gdi32, user32 and kernel32 functions, with matching constants and structures, for
' drawing lines with raster operations, creating pens and brushes, getting and releasing device
' contexts, copying bitmaps with BitBlt, measuring text, reading screen DPI, key state and tick
' counts.
Option Explicit On 

Imports System.Runtime.InteropServices
Namespace lbnUtilities
Public Class Win32API
    ''' <summary>
    ''' Used with SetROP2: drawing the same line twice with R2_NOT or R2_XORPEN restores the
    ''' original pixels.
    ''' </summary>
    Public Const R2_NOT As Integer = 6
    Public Const R2_XORPEN As Integer = 7
    Public Const PS_DOT As Integer = 2
    Public Const PS_SOLID As Integer = 0
    Public Const TRANSPARENT As Integer = 1
    ''' <summary>
    ''' Raster operation for BitBlt that copies the source directly.
    ''' </summary>
    Public Const SRCCOPY As Integer = &HCC0020


    Public Declare Function GetDeviceCaps Lib "gdi32.dll" _
   (ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer


    ''' <summary>
    ''' Indexes for GetDeviceCaps that return pixels per logical inch horizontally and vertically.
    ''' </summary>
    Public Const LOGPIXELSX As Integer = 88
    Public Const LOGPIXELSY As Integer = 90

    Public Declare Function GetForegroundWindow Lib "user32.dll" _
     Alias "GetForegroundWindow" () As IntPtr

    ''' <summary>
    ''' Milliseconds since system start; as an Integer it turns negative after about 24.8 days and
    ''' wraps after about 49.7.
    ''' </summary>
    Public Declare Function GetTickCount Lib "kernel32.dll" _
     Alias "GetTickCount" () As Integer

    ''' <summary>
    ''' Each DC obtained here must be given back with ReleaseDC on the same window.
    ''' </summary>
    Public Declare Auto Function GetWindowDC Lib "user32.dll" _
     ( _
     ByVal hWnd As IntPtr _
     ) As IntPtr

    Public Declare Auto Function ReleaseDC Lib "user32.dll" _
     ( _
     ByVal hWnd As IntPtr, _
     ByVal hDC As IntPtr _
     ) As Integer

    Public Declare Auto Function GetTextExtentPoint32 Lib "gdi32.dll" _
   Alias "GetTextExtentPoint32" ( _
   ByVal hdc As IntPtr, _
   ByVal lpString As System.Text.StringBuilder, _
   ByVal cbString As Integer, _
   ByRef lpSize As SIZE _
 ) As Boolean

    ''' <summary>
    ''' Returns the previously selected object, which should be selected back before the new one is
    ''' freed with DeleteObject.
    ''' </summary>
    Public Declare Auto Function SelectObject Lib "gdi32.dll" _
   (ByVal hdc As IntPtr, _
    ByVal hgdiobj As IntPtr) As IntPtr

    Public Declare Auto Function DeleteObject Lib "gdi32.dll" _
    (ByVal hObject As IntPtr) As Boolean


    ''' <summary>
    ''' The high bit of the result is set while the key is down, and the low bit reflects its toggle
    ''' state.
    ''' </summary>
    Public Declare Auto Function GetKeyState Lib "user32.dll" _
      (ByVal nVirtKey As Integer) As Integer

    Public Declare Function SetROP2 Lib "gdi32.dll" _
   (ByVal hdc As IntPtr, ByVal nDrawMode As Integer) As Integer
    Public Declare Function MoveToEx Lib "gdi32.dll" _
       (ByVal hdc As IntPtr, ByVal x As Integer, _
        ByVal y As Integer, ByRef lpPoint As POINTAPI) As Integer

    Public Declare Function LineTo Lib "gdi32.dll" _
   (ByVal hdc As IntPtr, ByVal x As Integer, _
    ByVal y As Integer) As Integer

    ''' <summary>
    ''' crColor is a COLORREF, packed as 0x00BBGGRR.
    ''' </summary>
    Public Declare Function CreatePen Lib "gdi32.dll" _
   (ByVal nPenStyle As Integer, ByVal nWidth As Integer, _
    ByVal crColor As Integer) As IntPtr

    Public Declare Function CreateSolidBrush Lib "gdi32.dll" _
      (ByVal crColor As Integer) As IntPtr

    Public Declare Auto Function BitBlt Lib "GDI32.DLL" _
     ( _
     ByVal hdcDest As IntPtr, _
     ByVal nXDest As Integer, _
     ByVal nYDest As Integer, _
     ByVal nWidth As Integer, _
     ByVal nHeight As Integer, _
     ByVal hdcSrc As IntPtr, _
     ByVal nXSrc As Integer, _
     ByVal nYSrc As Integer, _
     ByVal dwRop As Integer _
     ) As Boolean


    Public Declare Function lstrlen Lib "kernel32.dll" (ByVal lpString As String) As Integer

    ''' <summary>
    ''' These structures use sequential layout, matching the Win32 POINT, RECT and SIZE structures
    ''' field for field.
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
