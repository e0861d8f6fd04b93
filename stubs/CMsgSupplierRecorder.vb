' STAND-IN for the SMS supplier (an outside SMS gateway service reached over the network with the
' tenant's account; not available here). Compiled into VIPCardLibrary (Sys.Msg). It sends
' nothing: each message it is given is recorded — kept in SentMessages and appended as one line
' "time<TAB>phone<TAB>text" to Msg/SentMsg.txt under the program folder — and counted as sent.
Imports System.IO

Namespace Sys.Msg
    Public Class CMsgSupplierRecorder
        Inherits CMsgSupplierBase
        Public Const C_SupplierName As String = "本地记录(不发送)"

        ''' <summary>The messages recorded in this run: phone number and text.</summary>
        Public Shared ReadOnly SentMessages As New List(Of KeyValuePair(Of String, String))

        Public Sub New(ByVal oSetting As CMsgSettingTbl.CMsgSettingRecord)
            MyBase.New(oSetting)
        End Sub

        Public Shared ReadOnly Property LogFile() As String
            Get
                Return Path.Combine(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Msg"), "SentMsg.txt")
            End Get
        End Property

        Public Overrides Function SendMsg(ByVal sPhoneNo As String, ByVal sContent As String) As CMsgReturn
            If Trim(sPhoneNo) = "" Then Return New CMsgReturn(-1, "手机号码为空")
            SyncLock SentMessages
                SentMessages.Add(New KeyValuePair(Of String, String)(sPhoneNo, sContent))
                Try
                    Directory.CreateDirectory(Path.GetDirectoryName(LogFile))
                    File.AppendAllText(LogFile, Format(Now, "yyyy-MM-dd HH:mm:ss") & vbTab & sPhoneNo & vbTab & sContent.Replace(vbCrLf, " ").Replace(vbLf, " ") & Environment.NewLine)
                Catch ex As IOException
                    Return New CMsgReturn(-2, ex.Message)
                End Try
                Return New CMsgReturn(SentMessages.Count, "已记录")
            End SyncLock
        End Function

        ''' <summary>No account behind the stand-in: the answer says so and how many messages it recorded.</summary>
        Public Overrides Function EnquiryRemainMonty() As CMsgReturn
            Return New CMsgReturn("无短信帐户", "(" & C_SupplierName & "：本次已记录 " & SentMessages.Count & " 条)")
        End Function
    End Class
End Namespace
