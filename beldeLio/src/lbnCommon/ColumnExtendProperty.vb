' Holds extended per-column settings; through IReadWrite it saves and restores six of them as a
' string, one byte, a string and three 32-bit integers, in that fixed order.
Namespace lbnCommon
Public Class ColumnExtendProperty
    Implements IReadWrite

    Public MinValue = Nothing
    Public MaxValue = Nothing
    Public MustValue = Nothing
    Public LimitedText As String = ""
    Public CharState As beldeLio.Enums.NetGridCharState = beldeLio.Enums.NetGridCharState.Normal

    Public MaxLength As Int32 = 0
    Public HeaderImage = Nothing
    Public ButtonImage = Nothing
    Public DefaultCellImage = Nothing

    Public ButtonText As String = "..."
    Public PositionColumnStart As Int32 = 0
    Public IdentifyIncrement As Int32 = 1
    Public IdentifySeek As Int32 = 1

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Must consume fields in exactly the order Write emits them; the value limits, MaxLength and
    ''' the image fields are neither read nor written, so Read leaves them as they were.
    ''' </summary>
    Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
        LimitedText = rd.ReadString
        CharState = rd.ReadByte
        ButtonText = rd.ReadString
        PositionColumnStart = rd.ReadInt32
        IdentifyIncrement = rd.ReadInt32
        IdentifySeek = rd.ReadInt32
    End Sub
    Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
        wt.Write(LimitedText)
        wt.Write(CByte(CharState))
        wt.Write(ButtonText)
        wt.Write(PositionColumnStart)
        wt.Write(IdentifyIncrement)
        wt.Write(IdentifySeek)
    End Sub
End Class
End Namespace
