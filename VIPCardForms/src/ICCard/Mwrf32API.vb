' Stand-in for the IC card reader (mwrf32.dll, a Windows device driver) behind ICardOp. No reader
' can be attached here: Connect fails, IsConnected is False, and every card operation reports
' failure. It lives in 013 because it implements 013's ICardOp. Hex conversions are real.

Namespace ICCard
    Public Class Mwrf32API
        Implements ICardOp

        Public Event AddLogEvent(ByVal sText As String) Implements ICardOp.AddLogEvent
        ''' <summary>The factory key of Mifare cards.</summary>
        Public Const C_DefaultPwd As String = "FFFFFFFFFFFF"

        ''' <summary>Releases the driver when the program ends: nothing is held.</summary>
        Public Shared Sub SafeExit()
        End Sub

        Private Function NoReader() As Boolean
            RaiseEvent AddLogEvent("没有连接读卡器！")
            Return False
        End Function

        Public Function Connect(ByVal ePort As lbePort, ByVal eBaund As lbeBaund) As Boolean Implements ICardOp.Connect
            Return NoReader()
        End Function
        Public Function CloseConnect() As Boolean Implements ICardOp.CloseConnect
            Return True
        End Function
        Public Function IsConnected() As Boolean Implements ICardOp.IsConnected
            Return False
        End Function
        Public Function IsActived() As Boolean Implements ICardOp.IsActived
            Return False
        End Function
        Public Function ReadCardNbr() As UInt64 Implements ICardOp.ReadCardNbr
            NoReader()
            Return 0
        End Function
        Public Function Reset(ByVal msec As Integer) As Boolean Implements ICardOp.Reset
            Return NoReader()
        End Function
        Public Function LoadKey(ByVal eMode As lbeKeyMode, ByVal eSecNr As lbeSecNbr, ByVal pkey As IntPtr) As Boolean Implements ICardOp.LoadKey
            Return NoReader()
        End Function
        Public Function LoadKey(ByVal eMode As lbeKeyMode, ByVal eSecNr As lbeSecNbr, ByVal sPassword As String) As Boolean Implements ICardOp.LoadKey
            Return NoReader()
        End Function
        Public Function Authentication(ByVal eMode As lbeKeyMode, ByVal eSecNr As lbeSecNbr) As Boolean Implements ICardOp.Authentication
            Return NoReader()
        End Function
        Public Function Authentication_key(ByVal eMode As lbeKeyMode, ByVal _BlockNr As Byte, ByVal sPassword As String) As Boolean Implements ICardOp.Authentication_key
            Return NoReader()
        End Function
        Public Function Halt() As Boolean Implements ICardOp.Halt
            Return NoReader()
        End Function
        Public Function ReadText(ByVal eSecNr As lbeSecNbr) As String Implements ICardOp.ReadText
            NoReader()
            Return ""
        End Function
        Public Function WriteText(ByVal eSecNr As lbeSecNbr, ByVal a As String) As Boolean Implements ICardOp.WriteText
            Return NoReader()
        End Function
        Public Function ReadBytes(ByVal eSecNr As lbeSecNbr) As Byte() Implements ICardOp.ReadBytes
            NoReader()
            Return Nothing
        End Function
        Public Function WriteBytes(ByVal eSecNr As lbeSecNbr, ByVal arrBytes() As Byte) As Boolean Implements ICardOp.WriteBytes
            Return NoReader()
        End Function
        Public Function AToHex(ByVal a As String) As Byte() Implements ICardOp.AToHex
            Dim arr(a.Length \ 2 - 1) As Byte
            For i As Integer = 0 To arr.Length - 1
                arr(i) = Convert.ToByte(a.Substring(i * 2, 2), 16)
            Next
            Return arr
        End Function
        Public Function HexToA(ByVal arrHex() As Byte) As String Implements ICardOp.HexToA
            Return BitConverter.ToString(arrHex).Replace("-", "")
        End Function
        Public Function ChangePwds(ByVal eSecNr As lbeSecNbr, ByVal sPwdA As String, ByVal sPwdB As String) Implements ICardOp.ChangePwds
            Return NoReader()
        End Function
        Public Function GetDefaultPwd() As String Implements ICardOp.GetDefaultPwd
            Return C_DefaultPwd
        End Function
        ''' <summary>The key the program writes to its cards: the factory key until cards are issued.</summary>
        Public Function GetSystemPwd() As String Implements ICardOp.GetSystemPwd
            Return C_DefaultPwd
        End Function
        Public Function Initval(ByVal eSecNr As lbeSecNbr, ByVal nOffset As Byte, ByVal value As Integer) As Boolean Implements ICardOp.Initval
            Return NoReader()
        End Function
        Public Function Readval(ByVal eSecNr As lbeSecNbr, ByVal nOffset As Byte, ByRef rtVal As Integer) As Boolean Implements ICardOp.Readval
            Return NoReader()
        End Function
        Public Function Increment(ByVal eSecNr As lbeSecNbr, ByVal nOffset As Byte, ByVal value As Integer) As Boolean Implements ICardOp.Increment
            Return NoReader()
        End Function
        Public Function Decrement(ByVal eSecNr As lbeSecNbr, ByVal nOffset As Byte, ByVal value As Integer) As Boolean Implements ICardOp.Decrement
            Return NoReader()
        End Function
        Public Function Restore(ByVal eSecNr As lbeSecNbr, ByVal nOffset As Byte) As Boolean Implements ICardOp.Restore
            Return NoReader()
        End Function
        Public Sub Beep() Implements ICardOp.Beep
        End Sub
        Public Function ReadSectionState(ByVal eSecNr As lbeSecNbr, ByRef rtSectionState As lbeSectionState) As Boolean Implements ICardOp.ReadSectionState
            Return NoReader()
        End Function
        Public Function WriteSectionState(ByVal eSecNr As lbeSecNbr, ByVal eSectionState As lbeSectionState) As Boolean Implements ICardOp.WriteSectionState
            Return NoReader()
        End Function
    End Class
End Namespace
