' Declares the grid's column collection: lookup by Object or index, adding, inserting and
' removing, moving and swapping, frozen counts on both sides, bounds, default width and counts of
' special columns.
Option Strict On
Option Explicit On

Imports beldeLio.lbnCommon

Namespace lbnCommon
    Public Interface IColumns

        Property Count() As Integer
        Default ReadOnly Property Item(ByVal vColumnIndex As Object) As ExportedColumn
        Function IndexOf(ByVal vColumn As Object) As Integer

        Overloads Function Add(ByVal ColumnName As String) As ExportedColumn
        Overloads Function Add(ByVal ColumnName As String, ByVal Text As String, ByVal Width As Integer) As ExportedColumn
        Overloads Function Add() As ExportedColumn

        ''' <summary>
        ''' An argument typed ColumnInfo binds to this overload; any other argument binds to the
        ''' Object overload below.
        ''' </summary>
        Function Remove(ByVal oColumn As ColumnInfo) As Boolean
        Function Remove(ByVal vColumnIndex As Object) As Boolean

        Function Insert(ByVal ColumnName As String, Optional ByVal nInsertAt As Integer = -1) As ExportedColumn

        Sub Clear()
        Sub ClearProperties()

        Property CurrentColumnIndex() As Integer

        Overloads ReadOnly Property All() As ExportedColumns

        ''' <summary>
        ''' ParamArray lets callers list any number of columns, e.g. Range(0, 2, 5), which arrive as
        ''' one Object array.
        ''' </summary>
        ReadOnly Property Range(ByVal ParamArray vFieldArray() As Object) As ExportedColumns

        Sub ExchangeTwoColumns(ByVal ColumnA As Integer, ByVal ColumnB As Integer)

        Function LastUsedColumnIndex() As Integer

        Property FrozenCount() As Integer
        Property RightFrozenCount() As Integer

        Function UBound() As Integer
        Function LBound() As Integer

        Property DefaultColumnWidth() As Integer

        Function PrimaryColumnsCount() As Integer
        Function IdenfityColumnsCount() As Integer
        Function MustValueCount() As Integer
        '--------------------------------------------
        Sub Swap(ByVal vColumnA As Object, ByVal vColumnB As Object)
        Sub MoveTo(ByVal MoveColumnIndex As Integer, ByVal DestColumnIndex As Integer)

        Function Contains(ByVal sColumnName As String) As Boolean

        'Debug Used Only
        Property LeftColumnIndex() As Integer

    End Interface
End Namespace
