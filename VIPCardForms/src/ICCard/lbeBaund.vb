' Speeds for ICardOp.Connect; each member's value equals the baud rate it names.
Namespace ICCard
    Public Enum lbeBaund As Integer
        Baund9600 = 9600
        Baund14400 = 14400
        Baund19200 = 19200
        Baund28800 = 28800
        Baund38400 = 38400
        Baund57600 = 57600
        Baund115200 = 115200

    End Enum
End Namespace
