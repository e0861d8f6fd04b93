' Sector states read and written through ICardOp.ReadSectionState and WriteSectionState: None,
' Inited or Used.
Namespace ICCard
    Public Enum lbeSectionState As Byte
        None = 0
        Inited = 1
        Used = 2
    End Enum
End Namespace
