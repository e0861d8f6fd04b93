' Declares the grid's row collection: lookup by Object or index, adding, inserting and removing
' rows, moving and swapping, frozen count, bounds, default height, name lookups and an optional
' validation trigger.
Option Strict On
Option Explicit On

Namespace lbnCommon
    Public Interface IRows

        Property Count() As Integer
        Default ReadOnly Property Item(ByVal vRowIndex As Object) As ExportedRow
        Function IndexOf(ByVal vRow As Object) As Integer

        Function Add(ByVal RowName As String) As ExportedRow

        Function Add() As ExportedRow
        ''' <summary>
        ''' nInsertAt is optional and defaults to -1 when omitted.
        ''' </summary>
        Function Insert(Optional ByVal nInsertAt As Integer = -1) As ExportedRow


        Function Remove(ByVal vRowIndex As Object) As Boolean

        Sub Clear()
        Sub ClearProperties()


        Property CurrentRowIndex() As Integer
        Function LastUsedRowIndex() As Integer

        ReadOnly Property Range(ByVal ParamArray vFieldArray() As Object) As ExportedRows

        ReadOnly Property All() As ExportedRows

        Sub ExchangeTwoRows(ByVal RowA As Integer, ByVal RowB As Integer)
        Property FrozenCount() As Integer


        Function UBound() As Integer
        Function LBound() As Integer
        '------------------------
        Property DefaultRowHeight() As Integer

        Sub MoveTo(ByVal MoveRowIndex As Integer, ByVal DestRowIndex As Integer)

        Sub Swap(ByVal vRowA As Object, ByVal vRowB As Object)

        ''' <summary>
        ''' Contains answers only whether a name exists, while FindByName below returns an Integer
        ''' index for it.
        ''' </summary>
        Function Contains(ByVal sRowName As String) As Boolean
        ReadOnly Property ValidatedTrigger() As beldeLio.lbnCommon.Triggers.RowValidatedTrigger
        ''' <summary>
        ''' Lets callers test for a trigger without reading the ValidatedTrigger property above.
        ''' </summary>
        Function HasValidatedTrigger() As Boolean

        Property TopRowIndex() As Integer
        Function FindByName(ByVal sRowName As String) As Integer


    End Interface
End Namespace
