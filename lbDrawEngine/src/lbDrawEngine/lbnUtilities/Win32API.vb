' Platform-invoke declarations for GDI, user32 and kernel32 functions, with the structures and
' constants they take. The structures use Visual Basic's default sequential layout, matching the
' Win32 SIZE, POINT and RECT layouts field for field. Declarations marked Auto let the runtime
' choose the ANSI or Unicode entry point.
Imports System.Runtime.InteropServices
Imports System.Text

Namespace lbDrawEngine.lbnUtilities
Public Class Win32API

    ''' <summary>
    ''' Matches the Win32 SIZE structure. GetTextExtentPoint32 fills it through its ByRef parameter.
    ''' </summary>
    Public Structure SIZE
        Public cx As Integer
        Public cy As Integer
    End Structure

    ''' <summary>
    ''' Mix modes for SetROP2. Drawing the same shape twice with R2_NOT or R2_XORPEN restores the
    ''' original pixels.
    ''' </summary>
    Public Const R2_NOT As Int32 = 6
    Public Const R2_XORPEN As Int32 = 7
    Public Const PS_DOT As Int32 = 2
    Public Const PS_SOLID As Int32 = 0
    Public Const TRANSPARENT As Int32 = 1
    '光栅拷贝操作码的常量定义.
    Public Const SRCCOPY As Int32 = &HCC0020 '直接拷贝.
    'GetDeviceCaps函数
    '变体的常数
    Public Const LOGPIXELSX As Int32 = 88
    ''' <summary>
    ''' GetDeviceCaps indexes that return the device's horizontal and vertical dots per inch.
    ''' </summary>
    Public Const LOGPIXELSY As Int32 = 90


    Declare Function GetDeviceCaps Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer

    Public Structure POINTAPI
        Public x As Int32
        Public y As Int32
    End Structure


    Public Structure RECT

        Public Left As Int32
        Public Top As Int32
        Public Right As Int32
        Public Bottom As Int32

    End Structure


    ''' <summary>
    ''' 获取前端窗体的句柄
    ''' </summary>
    ''' <returns>IntPtr</returns>
    ''' <remarks></remarks>
    Declare Function GetForegroundWindow Lib "user32.dll" () As IntPtr

    ''' <summary>
    ''' Milliseconds since system start. The unsigned result is declared Int32, so it reads as
    ''' negative after about 24.8 days and wraps to zero after about 49.7 days.
    ''' </summary>
    Declare Function GetTickCount Lib "kernel32.dll" () As Int32

    ''' <summary>
    ''' GetWindowDC函数检索指定窗口的设备上下文(DC).
    ''' </summary>
    ''' <param name="hWnd">窗口句柄.</param>
    ''' <returns>指向窗口的设备环境的句柄,表示成功,否则为零.</returns>
    ''' <remarks></remarks>
    Declare Auto Function GetWindowDC Lib "user32.dll" _
                Alias "GetWindowDC" (ByVal hWnd As IntPtr) As IntPtr

    ''' <summary>
    '''  ReleaseDC函数释放设备上下文环境(DC)供其他应用程序使用。此函数的效果取决于上下文的设备类型。它释放在缓存的公用DC以
    ''' 使它可用于其他应用程序共享公用的缓存DC,只有一个缓存DC可以在任何时间里拥有缓存DC不需要释放，然而它在每次调用它时
    ''' 必须在应用程序里使用它的设备上下文后
    ''' </summary>
    ''' <param name="hWnd">释放的DC相关的窗口</param>
    ''' <param name="hDC">要释放的设备DC的句柄</param>
    ''' <returns>释放返回1，否则 0</returns>
    ''' <remarks></remarks>
    Declare Auto Function ReleaseDC Lib "user32.dll" (ByVal hWnd As IntPtr, _
        ByVal hDC As IntPtr) As Int32


    ''' <summary>
    ''' The extent is measured with whatever font is selected into hdc. cbString is a character
    ''' count, and the width and height are written into lpSize.
    ''' </summary>
    Declare Auto Function GetTextExtentPoint32 Lib "gdi32.dll" (ByVal hdc As IntPtr, _
        ByVal lpString As StringBuilder, ByVal cbString As Int32, ByRef lpSize As SIZE) As Boolean


    ''' <summary>
    ''' Returns the previously selected object. That object has to be selected back before a created
    ''' pen or brush is passed to DeleteObject.
    ''' </summary>
    Declare Auto Function SelectObject Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal hgdiobj As IntPtr) As IntPtr

    Declare Auto Function DeleteObject Lib "gdi32.dll" (ByVal hObject As IntPtr) As Boolean

    Declare Auto Function GetKeyState Lib "user32.dll" (ByVal nVirtKey As Int32) As Int32

    '在GDI+之前的运算,使用WIN32API，速度比较快
    Declare Function SetROP2 Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal nDrawMode As Int32) As Int32

    ''' <summary>
    ''' MoveToEx sets the current position and writes the old one into lpPoint. LineTo then draws
    ''' from there to x, y without painting the final pixel.
    ''' </summary>
    Declare Function MoveToEx Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal x As Int32, ByVal y As Int32, ByRef lpPoint As POINTAPI) As Int32

    Declare Function LineTo Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal x As Int32, ByVal y As Int32) As Int32

    ''' <summary>
    ''' crColor is a COLORREF with red in the low byte (0x00BBGGRR), the reverse of the byte order
    ''' from Color.ToArgb.
    ''' </summary>
    Declare Function CreatePen Lib "gdi32.dll" (ByVal nPenStyle As Int32, ByVal nWidth As Int32, ByVal crColor As Int32) As IntPtr
    Declare Function CreateSolidBrush Lib "gdi32.dll" (ByVal crColor As Int32) As IntPtr
    Declare Function lstrlen Lib "kernel32.dll" (ByVal lpString As String) As Int32
    ''' <summary>
    ''' Copies a block of pixels from hdcSrc to hdcDest using the raster operation in dwRop, such as
    ''' SRCCOPY.
    ''' </summary>
    Declare Auto Function BitBlt Lib "GDI32.DLL" (ByVal hdcDest As IntPtr, ByVal nXDest As Int32, _
        ByVal nYDest As Int32, ByVal nWidth As Int32, ByVal nHeight As Int32, _
        ByVal hdcSrc As IntPtr, ByVal nXSrc As Int32, _
        ByVal nYSrc As Int32, ByVal dwRop As Int32) As Boolean


End Class
End Namespace
