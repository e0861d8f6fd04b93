' Byte codes for a row's edit state, from 0 (unchanged) to 3 (deleted).
Namespace Enums
    Public Enum RowState As Byte
        UnChanged = 0
        Added = 1
        Modified = 2
        Deleted = 3
    End Enum

End Namespace
