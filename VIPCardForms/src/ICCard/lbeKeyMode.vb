' Chooses key A or key B for ICardOp key loading and authentication.
Namespace ICCard
    Public Enum lbeKeyMode As Byte
        PwdA = &H00
        PwdB = &H04
    End Enum
End Namespace
