' Numbers the port that ICardOp.Connect opens, from 0 to 3.
Namespace ICCard
    Public Enum lbePort As Byte
        Port0 = 0
        Port1 = 1
        Port2 = 2
        Port3 = 3
    End Enum
End Namespace
