' Keeps a user's registration details and sale details, and serializes them as one binary record
' on top of CEncriptFileBase. In the record, the two content blocks sit between a leading and a
' trailing CFileHeadEnd block. ReadAll and WriteAll handle the four blocks in the same fixed
' order, because the stream has no tags to realign on. The class can also query the processor
' identifier and a network card serial through melvaRix helpers, caching each value after first
' use.
Imports System.IO


Namespace valtaTia
    '=======================================================================================
    'NOTE: 内容不能随便修改, 与Access2009一致
    Public Class CUserAccessInfo
        Inherits CEncriptFileBase
        '---------------------------------------------
        'content:
        Protected m_UserRegisterInfo As New CUserRegisterInfo
        Protected m_MySellInfo As New CMySellInfo
        '内部使用
        Dim m_CurProcessorIdText As String = ""
        Dim m_CurNetSerial As String = ""
        ''' <summary>
        ''' Returned as-is by GetFilename; it stays empty unless a caller assigns it.
        ''' </summary>
        Public FileName As String = ""

        Public ReadOnly Property MySellInfo() As CMySellInfo
            Get
                Return m_MySellInfo
            End Get
        End Property
        Public ReadOnly Property UserRegisterInfo() As CUserRegisterInfo
            Get
                Return m_UserRegisterInfo
            End Get
        End Property
        Public Overrides Function GetFilename() As String

            Return FileName
        End Function

        ''' <summary>
        ''' The head and end blocks are read into local objects and then discarded; only the two
        ''' content blocks keep the data read.
        ''' </summary>
        Public Overrides Function ReadAll(ByVal rd As System.IO.BinaryReader) As Boolean
            Dim m_0, m_1 As CFileHeadEnd
            m_0 = New CFileHeadEnd
            m_1 = New CFileHeadEnd
            m_0.ReadAll(rd)         '方便头部询问与设置
            m_UserRegisterInfo.ReadAll(rd)
            m_MySellInfo.ReadAll(rd)
            m_1.ReadAll(rd)      'end
        End Function
        ''' <summary>
        ''' The write order must mirror ReadAll exactly, or reading will misalign every later field.
        ''' </summary>
        Public Overrides Function WriteAll(ByVal wt As System.IO.BinaryWriter) As Boolean
            Dim m_0, m_1 As CFileHeadEnd

            m_0 = New CFileHeadEnd
            m_1 = New CFileHeadEnd
            ' Only the trailing block gets a custom Msg3; the leading block is written with its
            ' defaults.
            m_1.Msg3 = "欢迎使用!!!"
            m_0.WriteAll(wt)
            m_UserRegisterInfo.WriteAll(wt)
            m_MySellInfo.WriteAll(wt)
            m_1.WriteAll(wt)

        End Function
        Public Function GetProcessorIdText() As String
            Dim info As New melvaRix.CpuInfo
            info.EnquiryNeccessary()
            Return info.ProcessorIdText
        End Function
        Public Function GetNotworkSerial() As String
            Dim info As New melvaRix.NetworkCardInfo
            Return info.GetSerial
        End Function

        ''' <summary>
        ''' An empty string means the value has not been fetched yet, so an empty query result
        ''' triggers a new query on every access.
        ''' </summary>
        Public ReadOnly Property CurProcessorIdText() As String
            Get
                If Len(m_CurProcessorIdText) < 1 Then
                    m_CurProcessorIdText = GetProcessorIdText()
                End If
                Return m_CurProcessorIdText
            End Get
        End Property
        Public ReadOnly Property CurNetSerial() As String
            Get
                ' The same empty-means-unfetched rule applies here, so a blank serial is requested
                ' again each time.
                If Len(m_CurNetSerial) < 1 Then
                    m_CurNetSerial = GetNotworkSerial()
                End If
                Return m_CurNetSerial
            End Get
        End Property
    End Class
  
End Namespace
