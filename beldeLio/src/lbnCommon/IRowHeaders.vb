' Declares the row-header column: per-row items and text by Integer index, width settings, display
' style, default style, visibility and caption type.
Option Explicit On
Option Strict On

Imports beldeLio.lbnCommon
Imports beldeLio.elriRel
Imports beldeLio.Enums

Namespace lbnCommon
    Public Interface IRowHeaders
        Default ReadOnly Property Item(ByVal RowIndex As Integer) As ExportedRowHeader
        ReadOnly Property Count() As Integer
        Property Width() As Integer
        Function DefaultWidth() As Integer
        ''' <summary>
        ''' The settable Width sits beside the DefaultWidth and GetWidth functions, so three
        ''' separate members report a width.
        ''' </summary>
        Function GetWidth() As Integer

        Property DisplayStyle() As RowHeaderDisplayStyle
        ReadOnly Property DefaultCellStyle() As Style

        Property Text(ByVal RowIndex As Integer) As String

        Property AllowUserToShowPopupIcon() As Boolean
        Property Visible() As Boolean
        Property CaptionType() As Enums.RowCaptionType

    End Interface
End Namespace
