Option Explicit On
Option Strict On

Imports System
Imports beldeLio.lbnCommon
Imports beldeLio.elriRel
Imports beldeLio.Enums

Namespace lbnCommon
    ''' <summary>
    ''' Declares the column-header contract: integer-indexed access to each ExportedColumnHeader, a
    ''' count, and header-wide settings for height, caption type, format string, word wrapping,
    ''' default cell style, visibility and style syncing with columns.
    ''' </summary>
    Public Interface IColumnHeaders
        ''' <summary>
        ''' Unlike ICells.Item, which takes Object row and column, headers are indexed by Integer
        ''' column only.
        ''' </summary>
        Default ReadOnly Property Item(ByVal ColumnIndex As Integer) As ExportedColumnHeader
        ReadOnly Property Count() As Integer
        Property SyncStyleWithColumns() As Boolean

        Property WordwrapChars() As String

        Property Height() As Integer
        '------------------------
        Property DefaultHeight() As Integer
        ReadOnly Property DefaultCellStyle() As Style


        ''' <summary>
        ''' GetHeight sits beside Height and DefaultHeight; the interface does not say how they
        ''' relate.
        ''' </summary>
        Function GetHeight() As Integer
        ''' <summary>
        ''' CaptionType selects NormalCaption, ColumnIndex or ColumnChars from
        ''' Enums.ColumnCaptionType; FormatString is a separate setting.
        ''' </summary>
        Property CaptionType() As Enums.ColumnCaptionType
        Property FormatString() As String
        Property Visible() As Boolean
    End Interface
End Namespace
