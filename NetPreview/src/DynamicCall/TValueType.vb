' Byte-sized codes 0 to 21 that name value types, with Unknown at 0. The bracketed names escape
' Visual Basic keywords so they can be used as member names. Short and Int16 have separate codes.
Namespace DynamicCall
    Public Enum TValueType As Byte
        Unknown = 0
        Varchar = 1
        NVarchar = 2
        [Char] = 3
        NChar = 4
        [Boolean] = 5
        DateTime = 6
        Memo = 7
        [Byte] = 8
        [SByte] = 9
        ByteArray = 10
        Int16 = 11
        UInt16 = 12
        Int32 = 13
        UInt32 = 14
        Int64 = 15
        UInt64 = 16
        [Short] = 17
        [Single] = 18
        [Double] = 19
        [Decimal] = 20
        [Object] = 21
    End Enum

End Namespace
