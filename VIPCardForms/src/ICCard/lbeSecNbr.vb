' Numbers card sectors 0 to 15 for ICardOp calls; SecCount equals 16, the count of Sec0 to Sec15,
' and is not itself a sector.
Namespace ICCard
    Public Enum lbeSecNbr As Byte
        Sec0 = 0
        Sec1 = 1
        Sec2 = 2
        Sec3 = 3
        Sec4 = 4
        Sec5 = 5
        Sec6 = 6
        Sec7 = 7
        Sec8 = 8
        Sec9 = 9
        Sec10 = 10
        Sec11 = 11
        Sec12 = 12
        Sec13 = 13
        Sec14 = 14
        Sec15 = 15
        SecCount = 16
    End Enum
End Namespace
