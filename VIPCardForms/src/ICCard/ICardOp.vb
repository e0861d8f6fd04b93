' Declares the operations for a card reader behind one interface. They cover opening and closing a
' port at a chosen speed, resetting, reading the card number and halting. They cover loading and
' authenticating sector keys A or B, reading and writing a sector as text or bytes, and value
' operations at an offset within a sector. They also cover reading and writing a per-sector state
' and changing a sector's two passwords. AddLogEvent passes text out for logging.
Namespace ICCard
    Public Interface ICardOp

        Event AddLogEvent(ByVal sText As String)

        Function Connect(ByVal ePort As lbePort, ByVal eBaund As lbeBaund) As Boolean
        Function CloseConnect() As Boolean

        Function ReadCardNbr() As UInt64

        Function Reset(ByVal msec As Integer) As Boolean


        ''' <summary>
        ''' Two overloads: the key comes either from unmanaged memory through an IntPtr or as a
        ''' password string.
        ''' </summary>
        Function LoadKey(ByVal eMode As lbeKeyMode, ByVal eSecNr As lbeSecNbr, ByVal pkey As IntPtr) As Boolean
        Function LoadKey(ByVal eMode As lbeKeyMode, ByVal eSecNr As lbeSecNbr, ByVal sPassword As String) As Boolean

        Function Authentication(ByVal eMode As lbeKeyMode, ByVal eSecNr As lbeSecNbr) As Boolean
        Function Authentication_key(ByVal eMode As lbeKeyMode, ByVal _BlockNr As Byte, ByVal sPassword As String) As Boolean

        Function Halt() As Boolean
        Function IsConnected() As Boolean

        Function ReadText(ByVal eSecNr As lbeSecNbr) As String
        Function WriteText(ByVal eSecNr As lbeSecNbr, ByVal a As String) As Boolean


        Function ReadBytes(ByVal eSecNr As lbeSecNbr) As Byte()
        Function WriteBytes(ByVal eSecNr As lbeSecNbr, ByVal arrBytes() As Byte) As Boolean


        Function AToHex(ByVal a As String) As Byte()
        Function HexToA(ByVal arrHex() As Byte) As String

        Function ChangePwds(ByVal eSecNr As lbeSecNbr, ByVal sPwdA As String, ByVal sPwdB As String)
        Function IsActived() As Boolean

        Function GetDefaultPwd() As String
        Function GetSystemPwd() As String


        Function Initval(ByVal eSecNr As lbeSecNbr, ByVal nOffset As Byte, ByVal value As Integer) As Boolean
        ''' <summary>
        ''' The value comes back through rtVal, and the Boolean reports whether the read succeeded.
        ''' </summary>
        Function Readval(ByVal eSecNr As lbeSecNbr, ByVal nOffset As Byte, ByRef rtVal As Integer) As Boolean
        Function Increment(ByVal eSecNr As lbeSecNbr, ByVal nOffset As Byte, ByVal value As Integer) As Boolean
        Function Decrement(ByVal eSecNr As lbeSecNbr, ByVal nOffset As Byte, ByVal value As Integer) As Boolean
        Function Restore(ByVal eSecNr As lbeSecNbr, ByVal nOffset As Byte) As Boolean


        Sub Beep()

        ''' <summary>
        ''' Same pattern: the state comes back through the ByRef argument, and the result reports
        ''' success.
        ''' </summary>
        Function ReadSectionState(ByVal eSecNr As lbeSecNbr, ByRef rtSectionState As lbeSectionState) As Boolean
        Function WriteSectionState(ByVal eSecNr As lbeSecNbr, ByVal eSectionState As lbeSectionState) As Boolean


    End Interface

End Namespace
