Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Sys.Msg
    ''' <summary>What a supplier answered: its value (a number on success) and the text of it.</summary>
    Public Class CMsgReturn
        Public Property ReturnValue As Object
        Public Property ReturnText As String = ""
        Public Sub New(ByVal vReturnValue As Object, Optional ByVal sReturnText As String = "")
            ReturnValue = vReturnValue
            ReturnText = sReturnText
        End Sub
        Public Function GetReturnText() As String
            Return ReturnText
        End Function
        Public Function Succeeded() As Boolean
            Return IsNumeric(ReturnValue) AndAlso Val(ReturnValue) >= 0
        End Function
    End Class

    ''' <summary>An SMS supplier: sends a text to a phone number and tells the account's balance.</summary>
    Public MustInherit Class CMsgSupplierBase
        Protected ReadOnly m_Setting As CMsgSettingTbl.CMsgSettingRecord

        Protected Sub New(ByVal oSetting As CMsgSettingTbl.CMsgSettingRecord)
            m_Setting = oSetting
        End Sub

        ''' <summary>SMS is switched on in the settings.</summary>
        Public ReadOnly Property MsgEnabled() As Boolean
            Get
                Return m_Setting IsNot Nothing AndAlso m_Setting.Enabled
            End Get
        End Property

        Public MustOverride Function SendMsg(ByVal sPhoneNo As String, ByVal sContent As String) As CMsgReturn
        Public MustOverride Function EnquiryRemainMonty() As CMsgReturn
    End Class

    ''' <summary>The suppliers the program knows and the one the settings name.</summary>
    Public Class CMsgSupplierCreator
        Public Shared Function GetMsgSupplierFillItems() As TIntKeyValueList
            Dim l As New TIntKeyValueList
            l.Add(0, CMsgSupplierRecorder.C_SupplierName)
            Return l
        End Function

        Public Shared Function CreateMsgSupplier(ByVal oApp As TApplicationBase) As CMsgSupplierBase
            Return New CMsgSupplierRecorder(New CMsgSettingTbl(oApp).LoadSetting())
        End Function
    End Class

    ''' <summary>
    ''' Sends the messages of the program: the template related to a function filled with the
    ''' member's, order's, shop's and user's values, to the member's mobile phone; each text sent
    ''' is logged (Sys_MsgSendHeader/Detail). Nothing is sent while SMS is off in the settings.
    ''' </summary>
    Public Class CMsgSender
        Private ReadOnly m_App As TApplicationBase
        Private ReadOnly m_Receivers As New List(Of String)

        Public Sub New(ByVal oApp As TApplicationBase)
            m_App = oApp
        End Sub

        Public Sub ClearReceivers()
            m_Receivers.Clear()
        End Sub

        ''' <summary>The enabled template related to the function of this menu key; Nothing when none.</summary>
        Public Function GetFuncMsgTemplateRecord(ByVal sFuncKey As String) As CMsgTemplateTbl.CMsgTemplateRecord
            Dim oApp As TCommonApplicationLib = TryCast(m_App, TCommonApplicationLib)
            If oApp Is Nothing Then Return Nothing
            Dim oFunc As lbDataAccessHelper.lbnUserRight.CFunc = oApp.UR.Funcs.Find(sFuncKey)
            If oFunc Is Nothing Then Return Nothing
            Dim oTbl As New CMsgTemplateTbl(m_App)
            Dim oRec As CMsgTemplateTbl.CMsgTemplateRecord = CType(oTbl.NewRecord(lbeRecordState.rsModified), CMsgTemplateTbl.CMsgTemplateRecord)
            oRec.FieldValue("ReleatedFuncID") = oFunc.FuncID
            oRec.FieldValue("Enabled") = 1
            If Not oTbl.LoadRecordByFields(oRec, "RegisterID", "ReleatedFuncID", "Enabled") Then Return Nothing
            Return oRec
        End Function

        ''' <summary>A table of another part of the library by its class name (Nothing when there is none of that form).</summary>
        Friend Shared Function CreateTable(ByVal oApp As TApplicationBase, ByVal sClassName As String, ByVal ParamArray aArgs() As Object) As TTableBase
            Dim a As New List(Of Object)
            a.Add(oApp)
            a.AddRange(aArgs)
            Try
                Return TryCast(TCommonApplicationLib.CreateProgramObject(sClassName, a.ToArray()), TTableBase)
            Catch ex As MissingMethodException
                Return Nothing
            End Try
        End Function

        ''' <summary>The member (Sales.CMemberTbl) of this ID; Nothing when not found.</summary>
        Private Function LoadMember(ByVal nMemberID As Integer) As TRecordBase
            Dim oTbl As TTableBase = CreateTable(m_App, "CMemberTbl", False, False)
            If oTbl Is Nothing Then Return Nothing
            Dim oRec As TRecordBase = oTbl.NewRecord(lbeRecordState.rsModified)
            oRec.FieldValue("MemberID") = nMemberID
            If Not oRec.GetDetail() Then Return Nothing
            Return oRec
        End Function

        ''' <summary>The template's text with the keywords of the records and the summary words replaced.</summary>
        Public Function FillTemplate(ByVal sContent As String, ByVal ParamArray aRecords() As TRecordBase) As String
            For Each oRec As TRecordBase In aRecords
                sContent = CMsgKeyWordOwner.ReplaceKeyWords(sContent, oRec)
            Next
            Dim oApp As TVIPCardApplicationLib = TryCast(m_App, TVIPCardApplicationLib)
            If oApp IsNot Nothing Then
                sContent = CMsgKeyWordOwner.ReplaceKeyWords(sContent, oApp.OpShop)
                sContent = CMsgKeyWordOwner.ReplaceKeyWords(sContent, oApp.CurrentUser)
                If oApp.OpShop IsNot Nothing Then sContent = sContent.Replace("{公司名称}", oApp.OpShop.ShopName)
            End If
            sContent = sContent.Replace("{当前日期}", CFormat.FormatDate(Today)).Replace("{当前时间}", Format(Now, "HH:mm"))
            Return sContent
        End Function

        ''' <summary>Sends the function's template about a member (sAppendText is added to the end).</summary>
        Public Function SendMemberMsg(ByVal sFuncKey As String, ByVal nMemberID As Integer, ByVal sAppendText As String) As Boolean
            Return SendMemberConsumeMsg(sFuncKey, nMemberID, Nothing, sAppendText)
        End Function

        ''' <summary>Sends the function's template about a member and the order just made.</summary>
        Public Function SendMemberConsumeMsg(ByVal sFuncKey As String, ByVal nMemberID As Integer, ByVal oSalesOrderHeaderRecord As TRecordBase, Optional ByVal sAppendText As String = "") As Boolean
            Dim oTemplate As CMsgTemplateTbl.CMsgTemplateRecord = GetFuncMsgTemplateRecord(sFuncKey)
            If oTemplate Is Nothing OrElse oTemplate.TemplateContent = "" Then Return False
            Dim oMember As TRecordBase = LoadMember(nMemberID)
            If oMember Is Nothing Then Return False
            Dim sPhoneNo As String = ""
            If oMember.Fields.ContainsKey("MobilePhoneNo") Then sPhoneNo = CStr(If(IsDBNull(oMember.FieldValue("MobilePhoneNo")), "", oMember.FieldValue("MobilePhoneNo")))
            If Trim(sPhoneNo) = "" Then Return False
            Return Send(sFuncKey, FillTemplate(oTemplate.TemplateContent, oMember, oSalesOrderHeaderRecord) & sAppendText, sPhoneNo)
        End Function

        ''' <summary>Sends the text as it is to the phone number (and to the receivers added before).</summary>
        Public Function SendMsgDirectly(ByVal sMsg As String, ByVal sPhoneNo As String) As Boolean
            Return Send("", sMsg, sPhoneNo)
        End Function

        Private Function Send(ByVal sFuncKey As String, ByVal sMsg As String, ByVal sPhoneNo As String) As Boolean
            Dim oSupplier As CMsgSupplierBase = CMsgSupplierCreator.CreateMsgSupplier(m_App)
            If Not oSupplier.MsgEnabled Then Return False
            Dim l As New List(Of String)(m_Receivers)
            For Each s As String In Split(sPhoneNo, ",")
                If Trim(s) <> "" AndAlso Not l.Contains(Trim(s)) Then l.Add(Trim(s))
            Next
            If l.Count = 0 Then Return False

            Dim oHeaderTbl As New CMsgSendHeaderTbl(m_App)
            Dim oHeader As TRecordBase = oHeaderTbl.NewRecord()
            Dim oApp As TVIPCardApplicationLib = TryCast(m_App, TVIPCardApplicationLib)
            If oApp IsNot Nothing Then
                oHeader.FieldValue("RegisterID") = oApp.RegisterID
                oHeader.FieldValue("ShopID") = oApp.OpShopID
                If oApp.CurrentUser IsNot Nothing Then oHeader.FieldValue("UserID") = oApp.CurrentUser.UserID
            End If
            oHeader.FieldValue("FuncKey") = sFuncKey
            oHeader.FieldValue("MsgContent") = sMsg
            oHeader.FieldValue("ReceiverCount") = l.Count
            oHeader.FieldValue("Modify_Date") = Now
            Dim bAllSent As Boolean = True
            Dim oLines As New List(Of TRecordBase)
            For i As Integer = 0 To l.Count - 1
                Dim oRet As CMsgReturn = oSupplier.SendMsg(l(i), sMsg)
                If Not oRet.Succeeded() Then bAllSent = False
                Dim oLine As TRecordBase = oHeaderTbl.MsgSendDetailTbl.NewRecord()
                oLine.FieldValue("LineNumber") = i + 1
                oLine.FieldValue("PhoneNo") = l(i)
                oLine.FieldValue("ReturnValue") = CStr(oRet.ReturnValue)
                oLine.FieldValue("Modify_Date") = Now
                oLines.Add(oLine)
            Next
            Dim bOwn As Boolean = Not m_App.DB.isTransacting
            If bOwn Then m_App.DB.BeginTransaction()
            Dim bOk As Boolean = oHeader.Submit()
            For Each oLine As TRecordBase In oLines
                If Not bOk Then Exit For
                oLine.FieldValue("SendID") = oHeader.FieldValue("SendID")
                bOk = oLine.Submit()
            Next
            If bOwn Then
                If bOk Then m_App.DB.CommitTransaction() Else m_App.DB.RollbackTransaction()
            End If
            Return bAllSent AndAlso bOk
        End Function
    End Class
End Namespace
