' Enums for grid selection changes, sort kinds, data types and click options. Sort kinds are
' grouped by number range: 100 is numeric, 102 and 103 are string, and 200 to 202 are date and
' time. Click options skip 5 and 6, and selection changes start at 1.
Namespace Enums
    Public Enum SelectionChangeEventType As Byte
        Add = 1
        Remove = 2
        Clear = 3
    End Enum


    Public Enum NetGridSortType As Byte
        SortNone = 0
        SortNumeric = 100
        SortString = 102
        SortStringNoCase = 103
        SortDate = 200
        SortTime = 201
        DateTime = 202
    End Enum
    Public Enum NetGridDataType As Byte
        DTString = 0
        DTNumeric = 1
        DTDateTime = 2
    End Enum

    Public Enum tpClickOption
        ckoNone = 0
        ckoSelectAll = 1
        ckoClickRow = 2
        ckoClickCol = 3
        ckoRemoveSel = 4
        ckoDragFixRow = 7
        ckoDragFixCol = 8
        ckoDragInBody = 9
        ckoDragInBodyUp = 10
    End Enum
End Namespace
