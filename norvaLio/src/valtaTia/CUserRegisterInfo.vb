' Holds one user's registration record: contact details, machine identifiers, two register dates,
' a purchase-or-trial block and five spare strings. WriteAll and ReadAll, overriding
' CEncriptFileBase, stream these fields through a BinaryWriter or BinaryReader in one fixed order.
' GetFilename hands the base class the path kept in FileName, which itself is never streamed.
' GetInfoText and GetDebugInfo render the same fields as one delimited line or a labelled
' multi-line dump.
Namespace valtaTia

''' <summary>
''' 注册信息
''' </summary>
Public Class CUserRegisterInfo
    Inherits CEncriptFileBase
    Public UserName As String = ""
    Public Address As String = ""
    Public EmailAddress As String = ""
    Public Phone As String = ""
    Public QQ As String = ""
    Public NetworkSerial As String = ""
    Public CpuProcessorText As String = ""      '''CPU 处理器 当做机器码
    Public RegisterDate As Date = NZD(Now())
    Public LastRegisterDate As Date = NZD(Now())
    Public BuyInfo As New CBuyInfo
    Public Spare1 As String = ""
    Public Spare2 As String = ""
    Public Spare3 As String = ""
    Public Spare4 As String = ""
    Public Spare5 As String = ""
    ''' <summary>
    ''' Kept only in memory; ReadAll and WriteAll skip it.
    ''' </summary>
    Public FileName As String = ""

    ''' <summary>
    ''' Written inside the record after the two dates and before the spare strings, as an Int32
    ''' followed by a Single.
    ''' </summary>
    Public Class CBuyInfo
        Implements IReadWrite
        Public TestOrBuy As Integer = 0
        Public BuyYears As Single = 0

        ''' <summary>
        ''' Must read in the same order WriteAll writes; a short stream raises an exception that the
        ''' empty Finally lets through.
        ''' </summary>
        Public Function ReadAll(ByVal rd As System.IO.BinaryReader) As Boolean Implements IReadWrite.ReadAll
            Try
                TestOrBuy = rd.ReadInt32
                BuyYears = rd.ReadSingle

            Finally

            End Try
        End Function

        Public Function WriteAll(ByVal wt As System.IO.BinaryWriter) As Boolean Implements IReadWrite.WriteAll
            Try
                wt.Write(TestOrBuy)
                wt.Write(BuyYears)
            Finally

            End Try
        End Function
    End Class

    Public Sub New()
        ' UserID comes from the base class; BinaryWriter.Write throws on a Nothing string, so it
        ' starts as "" for WriteAll.
        Me.UserID = ""
    End Sub

    ''' <summary>
    ''' Joins the fields in a fixed order; with the default ",", a record whose fields are all empty
    ''' still yields separators between them.
    ''' </summary>
    Public Function GetInfoText(Optional ByVal sSep As String = ",") As String
        Return Me.UserID + sSep + _
            Me.UserName + sSep + Address + sSep + EmailAddress + sSep + _
            Me.Phone + sSep + Me.QQ + sSep + _
            NetworkSerial + sSep + CpuProcessorText + sSep & _
            RegisterDate & sSep & LastRegisterDate & sSep & _
            BuyInfo.TestOrBuy & sSep & _
            BuyInfo.BuyYears
    End Function

    Public Function GetDebugInfo() As String
        Dim sSep As String = vbCrLf
        Return "UserID: " + UserID + sSep + _
            "UserName: " + Me.UserName + sSep + _
            "Address: " + Address + sSep + _
            "EmailAddress: " + EmailAddress + sSep + _
            "Phone: " + Me.Phone + sSep + _
            "QQ: " + Me.QQ + sSep + _
            "Net Adapter: " + NetworkSerial + sSep + _
            "CPU id: " + CpuProcessorText + sSep + _
             "RegisterDate: " & RegisterDate & sSep & _
             "LastRegisterDate: " & LastRegisterDate & sSep & _
             "BuyOrTest: " & BuyInfo.TestOrBuy & sSep & _
             "BuyYears: " & BuyInfo.BuyYears
    End Function
    Public Overrides Function GetFilename() As String
        Return FileName
    End Function

    ''' <summary>
    ''' Each Read must mirror a Write in WriteAll, since strings are only length-prefixed and carry
    ''' no field tags.
    ''' </summary>
    Public Overrides Function ReadAll(ByVal rd As System.IO.BinaryReader) As Boolean
        Me.UserID = rd.ReadString
        Me.UserName = rd.ReadString
        Address = rd.ReadString
        EmailAddress = rd.ReadString
        Phone = rd.ReadString
        Me.QQ = rd.ReadString
        NetworkSerial = rd.ReadString
        Me.CpuProcessorText = rd.ReadString
        Dim sDate As String = ""
        sDate = rd.ReadString
        ' Text that IsDate rejects under the current culture falls back to NZD(0).
        If IsDate(sDate) Then
            RegisterDate = sDate
        Else
            RegisterDate = NZD(0)
        End If

        sDate = rd.ReadString
        If IsDate(sDate) Then
            LastRegisterDate = sDate
        Else
            LastRegisterDate = NZD(0)
        End If

        BuyInfo.ReadAll(rd)

        Spare1 = rd.ReadString
        Spare2 = rd.ReadString
        Spare3 = rd.ReadString
        Spare4 = rd.ReadString
        Spare5 = rd.ReadString
    End Function

    Public Overrides Function WriteAll(ByVal wt As System.IO.BinaryWriter) As Boolean
        wt.Write(Me.UserID)
        wt.Write(UserName)
        wt.Write(Address)
        wt.Write(EmailAddress)
        wt.Write(Phone)
        wt.Write(QQ)
        wt.Write(NetworkSerial)
        wt.Write(CpuProcessorText)
        Dim sDate As String = ""
        ' The Date becomes text in the current culture's format, so ReadAll under a different
        ' culture may reject it.
        sDate = RegisterDate
        wt.Write(sDate)
        sDate = LastRegisterDate
        wt.Write(sDate)

        BuyInfo.WriteAll(wt)
        wt.Write(Spare1)
        wt.Write(Spare2)
        wt.Write(Spare3)
        wt.Write(Spare4)
        wt.Write(Spare5)
    End Function
End Class
End Namespace
