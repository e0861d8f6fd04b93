' Declares the adapter that bound data is read and written through: rows travel as opaque Object
' handles such as those GetRow and AddNew return, while columns are addressed by Integer index.
' Error state is exposed through ErrorID, ErrorMessage and HasErrors, with DataSourceErrorID None
' = 0 meaning no error.
Option Strict On
Option Explicit On

Imports beldeLio.elriRel

Namespace lbnCommon

    Public Enum DataSourceErrorID
        None = 0
        InsertError = 1
        GetBindValueError = 2
        SetBindValueError = 3
        InvalidIndex = 4
    End Enum

    Public Interface IDataSource

        Function GetBindValue(ByVal DataSourceRow As Object, ByVal DataSourceColumnIndex As Integer) As Object

        Sub SetBindValue(ByVal DataSourceRow As Object, ByVal DataSourceColumnIndex As Integer, ByVal value As Object)
        Function FormatBindStyle(ByVal DataSourceRow As Object, ByVal DataSourceColumnIndex As Integer, ByVal oDrawingStyle As Style) As Boolean

        
        'Utility Function
        Function RowsCount() As Integer

        Function ColumnsCount() As Integer

        Function ColumnName(ByVal DataSourceColumnIndex As Integer) As String
        Function ColumnText(ByVal DataSourceColumnIndex As Integer) As String

        Function ColumnMaxLength(ByVal DataSourceColumnIndex As Integer) As Integer

        Function RowName(ByVal DataSourceRowIndex As Integer) As String
        Function RemoveRow(ByVal DataSourceRow As Object) As Boolean

        Function AddNew() As Object


        Function GetRow(ByVal DataSourceRowIndex As Integer) As Object

        Function ErrorID() As DataSourceErrorID
        Function ErrorMessage() As String


        Function ColumnDataType(ByVal DataSourceColumnIndex As Integer) As Type

        Sub ShowErrors()
        Function HasErrors() As Boolean


        ''' <summary>
        ''' Returns Object, not Boolean, so under Option Strict On a caller must convert the result,
        ''' e.g. CBool(a.IsEqual(b)).
        ''' </summary>
        Function IsEqual(ByVal oDataSource As IDataSource) As Object
    End Interface
End Namespace
