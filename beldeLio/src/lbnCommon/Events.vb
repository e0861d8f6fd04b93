' Declares the area kinds a grid position can fall in and the delegate types behind the grid's
' events. Each delegate has the (sender As Object, e As ...) shape and is tied to its own argument
' type, so a handler receives typed data without casting.
Option Strict On
Option Explicit On

Imports System.Windows.Forms

Namespace lbnCommon
    ''' <summary>
    ''' Every code from 0 to 10 is explicit, so inserting a new member does not renumber the
    ''' existing ones.
    ''' </summary>
    Public Enum lbeAreaType As Byte
        None = 0
        TopLeft = 1
        TopHeader = 2
        LeftHeader = 3
        BottomHScroll = 4
        RightVScroll = 5
        BottomRight = 6
        GridBody = 7
        BottomFooter = 8
        BottomLeft = 9
        GridFreeBodyArea = 10
    End Enum

    Public Delegate Sub PositionCancelEventHandler(ByVal sender As Object, ByVal e As PositionCancelEventArgs)

    Public Delegate Sub PositionMouseEventHandler(ByVal sender As Object, ByVal e As PositionMouseEventArgs)

    Public Delegate Sub PositionKeyEventHandler(ByVal sender As Object, ByVal e As PositionKeyEventArgs)

    Public Delegate Sub PositionKeyPressEventHandler(ByVal sender As Object, ByVal e As PositionKeyPressEventArgs)

    Public Delegate Sub PositionEventHandler(ByVal sender As Object, ByVal e As PositionEventArgs)

    ''' <summary>
    ''' Unlike the Position delegates, this one and the selection, validation and range delegates
    ''' below carry their own argument types for index ranges and other grid changes.
    ''' </summary>
    Public Delegate Sub IndexRangeEventHandler(ByVal sender As Object, ByVal e As IndexRangeEventArgs)

    Public Delegate Sub ScrollPositionChangedEventHandler(ByVal sender As Object, ByVal e As ScrollPositionChangedEventArgs)

    Public Delegate Sub SelectionChangeEventHandler(ByVal sender As Object, ByVal e As SelectionChangeEventArgs)

    Public Delegate Sub ValidatingEventHandler(ByVal sender As Object, ByVal e As ValidatingEventArgs)

    Public Delegate Sub RowInfoEventHandler(ByVal sender As Object, ByVal e As RowInfoEventArgs)

    Public Delegate Sub ColumnInfoEventHandler(ByVal sender As Object, ByVal e As ColumnInfoEventArgs)

    Public Delegate Sub SortRangeRowsEventHandler(ByVal sender As Object, ByVal e As SortRangeRowsEventArgs)


    Public Delegate Sub EditExceptionEventHandler(ByVal sender As Object, ByVal e As EditExceptionEventArgs)

    Public Delegate Sub CellBeforeEventHandler(ByVal sender As Object, ByVal e As CellBeforeArgs)

    Public Delegate Sub CellAfterEventHandler(ByVal sender As Object, ByVal e As CellAfterArgs)
    Public Delegate Sub RangeEventHandler(ByVal sender As Object, ByVal e As RangeEventArgs)


End Namespace
