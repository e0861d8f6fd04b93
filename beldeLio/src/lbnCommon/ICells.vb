' Declares the contract of the grid's cell collection: indexed access to ExportedCell objects,
' clearing, merging, searches for visible or editable neighbours, ranges and binding to a data
' source.
Option Strict On
Option Explicit On

Imports beldeLio.Enums
Imports beldeLio.lbnCommon


Namespace lbnCommon
    Public Interface ICells
        ''' <summary>
        ''' Row and column are typed Object, so which key kinds are accepted is left to the
        ''' implementer.
        ''' </summary>
        Default ReadOnly Property Item(ByVal vRow As Object, ByVal vColumn As Object) As ExportedCell

        Property DataSource() As Object

        Sub Clear()

        Sub ClearValue()

        ''' <summary>
        ''' Returns Long while the row and column indexes are Integer, so the total can exceed
        ''' Integer.MaxValue (2,147,483,647).
        ''' </summary>
        Function Count() As Long
        Function CellIsValid(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean

        ''' <summary>
        ''' Under VB overload resolution, an argument whose static type is IDataSource binds here;
        ''' any other static type, including DataTable, binds to the Object overload below.
        ''' </summary>
        Overloads Sub InsertDataSource(ByVal oDatasource As IDataSource, ByVal nInsertAtRow As Integer, ByVal nInsertAtColumn As Integer)
        Overloads Sub InsertDataSource(ByVal oDatasource As Object, ByVal nInsertAtRow As Integer, ByVal nInsertAtColumn As Integer) 'Support for: DataTable and DataView

        Function CellInVisibleArea(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean


        Function CellIsMerged(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Boolean

        Sub Merge(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer, ByVal MergeRowsCount As Integer, ByVal MergeColumnsCount As Integer)

        '------------------------------------------------------------------------------------
        Function NextVisibleCell(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As ExportedCell
        Function NextEditableCell(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As ExportedCell

        '---------------------------------------------------
        ReadOnly Property IDataSource() As IDataSource
        Function IsBindingToDataSource() As Boolean
        Function DataSourceHasErrors() As Boolean
        ReadOnly Property Range(ByVal vStartRow As Object, ByVal vStartColumn As Object, ByVal vEndRow As Object, ByVal vEndColumn As Object) As ExportedCells
        ReadOnly Property All() As ExportedCells

    End Interface

End Namespace
