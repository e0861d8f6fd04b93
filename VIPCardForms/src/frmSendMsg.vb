Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sys.Msg
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' Sends a text message (发送短信) to mobile numbers, and lists the messages sent (发送记录).
''' Given members, each gets the text with its own keywords filled in ({会员姓名}…); typed numbers
''' get the text as it is. nTabIndex 0 opens on sending, 1 on the history.
''' </summary>
Public Class frmSendMsg
    Implements ISelectMsgTemplate

    Private ReadOnly m_Members As New List(Of CMemberTbl.CMemberRecord)
    Private m_HeaderTbl As CMsgSendHeaderTbl

    Public Sub New(ByVal nTabIndex As Integer)
        InitializeComponent()
        Name = "frmSendMsg"
        TabControl1.SelectedIndex = nTabIndex
    End Sub

    Public Sub New(ByVal oMembers As List(Of CMemberTbl.CMemberRecord), ByVal oMsgTemplateRecord As CMsgTemplateTbl.CMsgTemplateRecord)
        Me.New(0)
        If oMembers IsNot Nothing Then m_Members.AddRange(oMembers)
        Dim l As New List(Of String)
        For Each r As CMemberTbl.CMemberRecord In m_Members
            Dim s As String = Trim(r.GetMobilePhoneNo())
            If s <> "" AndAlso Not l.Contains(s) Then l.Add(s)
        Next
        txtPhoneNos.Text = String.Join(",", l.ToArray())
        txtPhoneNos.ReadOnly = (m_Members.Count > 0)
        If oMsgTemplateRecord IsNot Nothing Then AddMsgTemplate(oMsgTemplateRecord)
    End Sub

    Private Sub frmSendMsg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            m_HeaderTbl = New CMsgSendHeaderTbl(g_App)
            m_HeaderTbl.UserFilterWhere = "RegisterID=" & CStr(g_App.RegisterID)
            CGridFormat.InitNetGrid(grd)
            grd.RowHeaders.Visible = False
            CtlDataNavigate1.AttachEnquiry(m_HeaderTbl, -1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Public ReadOnly Property MsgTemplateCaller() As Object Implements ISelectMsgTemplate.MsgTemplateCaller
        Get
            Return Me
        End Get
    End Property

    Public Function AddMsgTemplate(ByVal oMsgTemplateRecord As CMsgTemplateTbl.CMsgTemplateRecord) As Boolean Implements ISelectMsgTemplate.AddMsgTemplate
        If oMsgTemplateRecord Is Nothing Then Return False
        txtContent.Text = oMsgTemplateRecord.TemplateContent
        Return True
    End Function

    Private Sub btnSelectTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectTemplate.Click
        Dim frm As New frmSelectMsgTemplate(Me)
        frm.ShowDialog(Me)
    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Dim sContent As String = Trim(txtContent.Text)
        If sContent = "" Then
            MsgBox("短信内容为空！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return
        End If
        If Trim(txtPhoneNos.Text) = "" Then
            MsgBox("没有接收短信的手机号码！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return
        End If
        If Not g_App.MsgSupplier.MsgEnabled Then
            MsgBox("短信功能未启用，请先进行短信设置！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return
        End If
        Dim oSender As New CMsgSender(g_App)
        Dim nSent As Integer = 0, nAll As Integer = 0
        Me.Cursor = Cursors.WaitCursor
        Try
            If m_Members.Count > 0 Then
                For Each r As CMemberTbl.CMemberRecord In m_Members
                    Dim sPhoneNo As String = Trim(r.GetMobilePhoneNo())
                    If sPhoneNo = "" Then Continue For
                    nAll += 1
                    If oSender.SendMsgDirectly(oSender.FillTemplate(sContent, r), sPhoneNo) Then nSent += 1
                Next
            Else
                nAll = 1
                If oSender.SendMsgDirectly(oSender.FillTemplate(sContent), Replace(Replace(txtPhoneNos.Text, vbCrLf, ","), "，", ",")) Then nSent = 1
            End If
        Finally
            Me.Cursor = Cursors.Default
        End Try
        MsgBox("发送完成：成功 " & nSent & " / " & nAll, MsgBoxStyle.Information, g_App.MsgBoxTitle)
        If m_HeaderTbl IsNot Nothing Then CtlDataNavigate1.RefreshEnquiry()
    End Sub

    Private Sub CtlDataNavigate1_EnquiryGridRowsPerPage(ByVal sender As Object, ByVal e As CEnquiryRowsPerPageArgs) Handles CtlDataNavigate1.EnquiryGridRowsPerPage
        e.GridRowsPerPage = grd.RowsCountPerPage
    End Sub

    Private Sub CtlDataNavigate1_EnquiryPageEvent(ByVal sender As Object, ByVal e As CEnquiryPageArgs) Handles CtlDataNavigate1.EnquiryPageEvent
        grd.BeginUpdate()
        grd.Clear()
        CGridFormat.SetGridReadOnly(grd)
        m_HeaderTbl.FillGrid(grd, CInt(e.EnquiryStartRowNbr), CInt(e.EnquiryEndRowNbr))
        grd.EndUpdate(True)
    End Sub

    Private Sub CtlDataNavigate1_RaiseErrorEvent() Handles CtlDataNavigate1.RaiseErrorEvent
        grd.EndUpdate(True)
    End Sub
End Class
