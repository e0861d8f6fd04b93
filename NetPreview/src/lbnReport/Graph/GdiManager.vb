' Caches GDI+ drawing objects by the values that define them, so that repeated requests for the
' same color, fill, border, font or alignment get one shared instance and do not create a new one
' each time. Each Get method builds a string key and looks it up in its own Hashtable. On a miss
' it creates the object, either directly or through the Interior, Border or CFont object's
' factory, and stores it. The manager owns every pooled object, so callers share instances and
' must not dispose them. The font pool is flushed whenever it grows past 100 entries.
Imports System.Drawing.Drawing2D
Imports NetPreview.Utilities.Win32API

Namespace lbnReport.Graph

Public Class GdiManager
    Protected _textBrushPool As Hashtable
    Protected _borderPenPool As Hashtable
    Protected _fontPool As Hashtable
    ''' <summary>
    ''' Native font handles are keyed by the Font object rather than by a string, and are freed with
    ''' DeleteObject rather than Dispose.
    ''' </summary>
    Protected _hfontPool As Hashtable
    Protected _stringFormatPool As Hashtable
    Protected _interiorBrushPool As Hashtable

    Public Sub New()
        MyBase.New()
        Initialize()
    End Sub

    ''' <summary>
    ''' Every Get method assumes that all six tables already exist, so this runs from the
    ''' constructor before any lookup.
    ''' </summary>
    Private Sub Initialize()
        _textBrushPool = New Hashtable
        _borderPenPool = New Hashtable
        _interiorBrushPool = New Hashtable
        _fontPool = New Hashtable
        _hfontPool = New Hashtable
        _stringFormatPool = New Hashtable
    End Sub
    ''' <summary>
    ''' Disposes every pooled object and sets each table to Nothing, so no Get call may follow it.
    ''' </summary>
    Private Sub Terminate()
        Dim obj As Brush
        For Each obj In _textBrushPool.Values
            obj.Dispose()
        Next
        _textBrushPool = Nothing

        Dim pen As Pen
        For Each pen In _borderPenPool.Values
            pen.Dispose()
        Next
        _borderPenPool = Nothing

        For Each obj In _interiorBrushPool.Values
            obj.Dispose()
        Next
        _interiorBrushPool = Nothing

        Dim font As Font
        For Each font In _fontPool.Values
            font.Dispose()
        Next
        _fontPool = Nothing

        ' The handles are plain IntPtr values with no Dispose, so each one is released through the
        ' Win32 DeleteObject call.
        For Each hfont As IntPtr In _hfontPool.Values
            DeleteObject(hfont)
        Next
        _hfontPool = Nothing

        Dim sform As StringFormat
        For Each sform In _stringFormatPool.Values
            sform.Dispose()
        Next
        _stringFormatPool = Nothing
    End Sub
    Public Function GetTextBrush(ByVal cForeColor As Color) As Brush
        Dim foreBrush As Brush
        Dim sKey As String
        ' The key is the ARGB integer as text, e.g. opaque red gives -65536 and so the key
        ' "-65536".
        sKey = cForeColor.ToArgb.ToString

        ' The Hashtable indexer returns Nothing for an absent key instead of throwing, so a miss
        ' falls through to creation.
        foreBrush = CType(_textBrushPool(sKey), Brush)
        If foreBrush Is Nothing Then
            foreBrush = New SolidBrush(cForeColor)
            _textBrushPool.Add(sKey, foreBrush)
        End If
        Return foreBrush
    End Function
    Public Function GetInteriorBrush(ByVal interior As Interior) As Brush
        Dim brush As Brush
        Dim key As String
        ' The "|" separators keep the three numbers apart in the key, e.g. fill -1, pattern 2 and
        ' pattern color -16777216 give "-1|2|-16777216".
        key = interior.Color.ToArgb & "|" & CInt(interior.Pattern) & "|" & interior.PatternColor.ToArgb
        brush = CType(_interiorBrushPool(key), Brush)
        If brush Is Nothing Then
            brush = interior.GetBrush()
            _interiorBrushPool.Add(key, brush)
        End If
        Return brush
    End Function

    Public Function GetBorderPen(ByVal border As Border) As Pen
        Dim borderPen As Pen
        Dim sKey As String
        ' The color ARGB, style number and weight number are joined with no separator, e.g.
        ' -16777216, 1 and 2 give "-1677721612".
        sKey = CStr(border.Color.ToArgb) & CInt(border.Style) & CInt(border.Weight)
        borderPen = CType(_borderPenPool(sKey), Pen)
        If borderPen Is Nothing Then
            borderPen = border.GetPen()
            _borderPenPool.Add(sKey, borderPen)
        End If
        Return borderPen
    End Function

    Public Function GetFont(ByVal ofont As CFont) As Font
        Dim font As Font
        Dim sFontKey As String
        sFontKey = ofont.FontKey
        font = CType(_fontPool(sFontKey), Font)
        If font Is Nothing Then
            ' The flush happens when a new font is needed while more than 100 are cached, i.e. on
            ' the 102nd distinct key, so the pool holds at most 101 fonts. Every cached Font is
            ' disposed, both tables are cleared and a collection is forced before the new font is
            ' added.
            If _fontPool.Count > 100 Then
                For Each font In _fontPool.Values()
                    font.Dispose()
                Next
                _fontPool.Clear()
                ' The native handles are keyed by the Font objects that were just disposed, so
                ' they are deleted together with them.
                For Each hfont As IntPtr In _hfontPool.Values()
                    DeleteObject(hfont)
                Next
                _hfontPool.Clear()
                GC.Collect()
            End If
            font = ofont.GetFont()
            _fontPool.Add(sFontKey, font)
        End If
        Return font
    End Function
    Friend Function GetStringFormat(ByVal hAlign As System.Drawing.StringAlignment, ByVal vAlign As System.Drawing.StringAlignment) As StringFormat
        Dim sformat As StringFormat
        Dim key As String
        ' The two alignment values are concatenated as text, e.g. Center (1) and Far (2) give
        ' "12".
        key = hAlign & vAlign
        sformat = CType(_stringFormatPool(key), StringFormat)
        If sformat Is Nothing Then
            ' The code clones the shared GenericTypographic instance so that setting flags and
            ' alignment does not change the static one; Clone returns Object, hence the CType.
            sformat = CType(StringFormat.GenericTypographic.Clone, StringFormat)
            ' These flags replace the typographic defaults: glyph overhangs are not clipped,
            ' trailing spaces count in measurement, and only whole lines are laid out.
            sformat.FormatFlags = StringFormatFlags.FitBlackBox _
                                   Or StringFormatFlags.MeasureTrailingSpaces _
                                   Or StringFormatFlags.LineLimit
            sformat.Alignment = hAlign
            sformat.LineAlignment = vAlign
            _stringFormatPool.Add(key, sformat)
        End If
        Return sformat
    End Function
    
    ''' <summary>
    ''' Returns the cached native handle for a Font, calling ToHfont only on the first request for
    ''' that Font object.
    ''' </summary>
    Private Function APIHFont(ByVal font As Font) As IntPtr
        Dim hFont As IntPtr
        If Not _hfontPool.ContainsKey(font) Then
            hFont = font.ToHfont()
            _hfontPool.Add(font, hFont)
        Else
            hFont = CType(_hfontPool(font), IntPtr)
        End If
        Return hFont
    End Function

End Class

End Namespace
