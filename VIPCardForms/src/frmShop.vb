' Drives a shop edit window that adds, modifies or searches a shop record together with its
' parameter record. The constructor swaps a form-specific parent-shop list into the ParentShopID
' field, and FormClosed puts the caller's list back. On load, InitMe binds the fields to controls,
' sets tab order and starts the requested action on the AC data-action control. AC events then
' pair each shop record with a parameter record, check shop-count limits before saving, and submit
' the parameter record after the shop's transaction commits.
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.VIPServer
Imports beldeLio
Imports beldeLio.lbnCommon
Imports lbDataAccessHelper.lbnDataAccess

Public Class frmShop

    Private m_ShopTbl As CShopTbl
    Private m_GridRow As ExportedRow
    Private m_CurAction As lbeEditStatus
    Private m_ShopParamTbl As CShopParameterTbl
    Private m_ShopParamRecord As CShopParameterTbl.CShopParameterRecord
    Private m_FormCommonOp As TFormCommonOp
    Private m_TabPageManager As CTabPageManager
    Private m_EnquiryShopTbl As CShopTbl
    ''' <summary>The parent-shop names of the list that opened the form, given back to the field when it closes.</summary>
    Private m_ListParentShopItems As TIntKeyValueList

    ''' <summary>
    ''' Opens the form for one action (new, modify or search) on a caller-supplied table, plus the
    ''' grid row that is refreshed after a successful modify.
    ''' </summary>
    Public Sub New(ByVal oShopTbl As CShopTbl, ByVal e As lbDataAccessHelper.lbnDataAccess.lbeEditStatus, Optional ByVal oGridRow As ExportedRow = Nothing)
        m_ShopTbl = Nothing
        m_ShopParamTbl = Nothing
        m_FormCommonOp = New TFormCommonOp(g_App, Me)
        m_EnquiryShopTbl = Nothing
        m_CurAction = e
        m_GridRow = oGridRow
        m_ShopTbl = oShopTbl
        ' Gives the field the form's own parent-shop list before InitializeComponent, so the combo
        ' already has its items when InitMe attaches txtParentShopID; the list window's names (no
        ' 请选择...) are kept aside for it.
        m_ListParentShopItems = m_ShopTbl.Fields("ParentShopID").ComboBoxFillItems
        m_ShopTbl.Fields("ParentShopID").ComboBoxFillItems = pGetParentShopItems()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Admins get a key-0 placeholder followed by every union shop. Every other user gets exactly
    ''' one entry: their own operating shop, with ShopOwnerUserID as the item's third value. This
    ''' means they can only create shops under it.
    ''' </summary>
    Private Function pGetParentShopItems() As TIntKeyValueList
        Dim oList As New TIntKeyValueList(CType(0, TIntKeyValueList.SortByMode), True)
        Select Case g_App.CurrentUser.CurrentGroup.GroupType
            Case Enums.lbeUserGroupType.SystemAdministrator ' System Administrator can change other shop's owner
                oList.Add(0, "请选择...", "")
                oList.Append(m_ShopTbl.AllUnionShopFillItems())
            Case Else  ' As normal user, they can not change other shop's owner
                oList.Add(g_App.CurrentUser.OpShopID, g_App.CurrentUser.OpShopRecord.ShopName, CStr(g_App.ShopOwnerUserID))
        End Select
        Return oList
    End Function

    ''' <summary>
    ''' Leaves m_ShopTbl empty so InitMe creates its own table. m_CurAction keeps its default value,
    ''' so InitMe starts none of the new, modify or search actions.
    ''' </summary>
    Public Sub New()
        m_ShopTbl = Nothing
        m_ShopParamTbl = Nothing
        m_FormCommonOp = New TFormCommonOp(g_App, Me)
        m_EnquiryShopTbl = Nothing
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' Restores the list saved by the constructor, so the shared field's combo again shows the list
    ''' window's items.
    ''' </summary>
    Private Sub frmShop_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        m_TabPageManager.SafeDispose()
        m_ShopTbl.Fields("ParentShopID").ComboBoxFillItems = m_ListParentShopItems
    End Sub

    ''' <summary>
    ''' InitMe runs between BeginTask and EndTask. If it fails, the form's controls are disabled and
    ''' the error is shown, and EndTask still runs. Tab rights are applied afterwards in either
    ''' case.
    ''' </summary>
    Private Sub frmShop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            Me.InitMe()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
        pManageTabPages()
    End Sub
    ''' <summary>
    ''' Walks tab pages from the last one down to index 1, checking a right named "ursTbr" plus the
    ''' index (for example "ursTbr2" for page 2). Page 0 is never checked.
    ''' </summary>
    Private Sub pManageTabPages()
        Dim strRight As String = ""
        For ls As Integer = Me.TabControl1.TabCount - 1 To 1 Step -1
            strRight = "ursTbr" & ls
            m_TabPageManager.CheckTabPageRight(strRight, ls)
        Next
    End Sub
    ''' <summary>
    ''' Created on first use and reused by later owner lookups.
    ''' </summary>
    Private ReadOnly Property EnquiryShopTbl() As CShopTbl
        Get
            If m_EnquiryShopTbl Is Nothing Then
                m_EnquiryShopTbl = New CShopTbl(g_App, False)
            End If
            Return m_EnquiryShopTbl
        End Get
    End Property
    ''' <summary>
    ''' Loads the parent shop's detail by ID and returns its owner user ID. This is used to pre-fill
    ''' the owner when a parent shop is picked.
    ''' </summary>
    Private Function pGetShopOwnerUserID(ByVal nParentShopID As Integer) As Integer
        Dim oRec As CShopTbl.CShopRecord = EnquiryShopTbl.NewRecord(CType(4, lbeRecordState))
        oRec.ShopID = nParentShopID
        oRec.GetDetail()
        Return oRec.ShopOwnerUserID
    End Function
    ''' <summary>
    ''' Missing tables and the tab manager are created here only if the constructor did not supply
    ''' them. Field bindings must be in place before AC executes the action, because the action
    ''' fills these controls.
    ''' </summary>
    Private Sub InitMe()
        Dim Fs As TFieldList

        If m_ShopTbl Is Nothing Then
            m_ShopTbl = New CShopTbl(g_App, True)
        End If
        If m_ShopParamTbl Is Nothing Then
            m_ShopParamTbl = New CShopParameterTbl(g_App, True, 0)
        End If
        If m_TabPageManager Is Nothing Then
            m_TabPageManager = New CTabPageManager(g_App, Me.TabControl1)
        End If

        Fs = m_ShopTbl.Fields
        Fs("ShopName").AttachControl(Me.txtShopName)
        Fs("State").AttachControl(Me.txtState)
        Fs("ParentShopID").AttachControl(Me.txtParentShopID)
        Fs("ShopOwnerUserID").AttachControl(Me.txtShopOwnerUserID)
        Fs("ContactPerson").AttachControl(Me.txtContactPerson)
        Fs("PhoneNo").AttachControl(Me.txtPhoneNo)
        Fs("AddressLine1").AttachControl(Me.txtAddressLine1)
        Fs("AddressLine2").AttachControl(Me.txtAddressLine2)
        Fs("AddressLine3").AttachControl(Me.txtAddressLine3)
        Fs("AddressLine4").AttachControl(Me.txtAddressLine4)
        Fs("PostNo").AttachControl(txtPostNo)
        Fs("Note").AttachControl(Me.txtNote)
        Fs("MentionRateForOtherShop").AttachControl(Me.txtMentionRateForOtherShop)
        Fs("StoredValConsumeModeIfNo").AttachControl(Me.txtStoredValConsumeModeIfNo)
        Fs("ScoreConsumeModeIfNo").AttachControl(Me.txtScoreConsumeModeIfNo)
        Fs("AllowSendMsgIfNo").AttachControl(Me.txtAllowSendMsgIfNo)
        Fs = Nothing

        ' Shop fields take tab indexes from 0, and the parameter fields start at the shop field
        ' count plus one. AC comes after both. For example, 16 shop fields and 5 parameter fields
        ' put the parameters at 17 and AC at 22.
        Me.AC.OnlyOneButtonMode = True
        Me.AC.AttachTableOperater(m_ShopTbl.TableOperater)
        m_ShopTbl.TableOperater.AdjustTabIndex(0)

        m_ShopParamTbl.AdjustTabIndex(m_ShopTbl.Fields.Count + 1)
        Me.AC.TabIndex = m_ShopTbl.Fields.Count + 1 + m_ShopParamTbl.Fields.Count

        If m_CurAction = lbeEditStatus.esNew Then
            Me.Text &= "->新增"
            Me.AC.ExecAction(lbeButtonType.btNew)
        ElseIf m_CurAction = lbeEditStatus.esModify Then
            Me.Text &= "->修改"
            Me.AC.ExecAction(lbeButtonType.btModify)
        ElseIf m_CurAction = lbeEditStatus.esSearch Then
            Me.Text &= "->查询"
            Me.AC.ExecAction(lbeButtonType.btSearch)
        End If
        pManageControls()
    End Sub

    ''' <summary>
    ''' Parent shop, owner and state can only be edited while creating a shop. Admins may edit all
    ''' three consume and message modes. Shop owners may edit the stored-value and score modes only
    ''' when the registry does not force sharing them. Every other group may edit none of these
    ''' modes.
    ''' </summary>
    Private Sub pManageControls()
        Dim bEnawledmealType As Boolean

        bEnawledmealType = (m_CurAction = lbeEditStatus.esNew)
        Me.txtParentShopID.Enabled = bEnawledmealType
        Me.txtShopOwnerUserID.Enabled = bEnawledmealType
        Me.txtState.Enabled = bEnawledmealType

        Select Case g_App.CurrentUser.CurrentGroup.GroupType
            Case lbeUserGroupType.SystemAdministrator
                Me.txtStoredValConsumeModeIfNo.Enabled = True
                Me.txtScoreConsumeModeIfNo.Enabled = True
                Me.txtAllowSendMsgIfNo.Enabled = True
            Case lbeUserGroupType.ShopOwner
                If g_App.RegistryInfo.MustShareStoredValue = False Then
                    Me.txtStoredValConsumeModeIfNo.Enabled = True
                Else
                    Me.txtStoredValConsumeModeIfNo.Enabled = False
                End If
                If g_App.RegistryInfo.MustShareStoredScore = False Then
                    Me.txtScoreConsumeModeIfNo.Enabled = True
                Else
                    Me.txtScoreConsumeModeIfNo.Enabled = False
                End If
                Me.txtAllowSendMsgIfNo.Enabled = False
            Case Else
                Me.txtStoredValConsumeModeIfNo.Enabled = False
                Me.txtScoreConsumeModeIfNo.Enabled = False
                Me.txtAllowSendMsgIfNo.Enabled = False
        End Select

    End Sub

    ''' <summary>
    ''' Runs after each AC action except Cancel. The parameter record is rebuilt to match the action
    ''' and pushed into its controls, so it is ready to be read back after the commit.
    ''' </summary>
    Private Sub AC_AfterAction(ByVal sender As Object, ByVal e As DataAction.CDataActionParams) Handles AC.AfterAction
        Dim ShopRec As CShopTbl.CShopRecord

        If Me.AC.ClickButton = lbeButtonType.btCancel Then
            Exit Sub
        End If
        If Me.AC.EditStatus = lbeButtonType.btNew Then
            m_ShopParamRecord = m_ShopParamTbl.NewRecord(lbeRecordState.rsAdded)
            m_ShopParamRecord.SetValuesToControls()
        ElseIf Me.AC.EditStatus = lbeButtonType.btModify Then
            ShopRec = Me.AC.TableOperater.CurrentRecord
            ' Looks up the existing parameters for this shop. If a row is found, the record is
            ' marked modified so the later Submit updates it; if not, it is marked added so it is
            ' inserted.
            m_ShopParamRecord = m_ShopParamTbl.NewRecord(lbeRecordState.rsAdded)
            m_ShopParamRecord.ShopID = ShopRec.ShopID
            If m_ShopParamRecord.GetDetail = True Then
                m_ShopParamRecord.SetModified()
            Else
                m_ShopParamRecord.SetAdded()
            End If
            ' Assigned again after the lookup, so the record carries the current shop's ID
            ' whatever GetDetail loaded.
            m_ShopParamRecord.ShopID = ShopRec.ShopID
            m_ShopParamRecord.SetValuesToControls()
        End If
    End Sub

    ''' <summary>
    ''' Runs once the shop row is committed. The parameter record is only saved at this point, after
    ''' reading its values back from the controls.
    ''' </summary>
    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
        Select Case e.EditStatus
            Case lbeButtonType.btNew
                If (m_ShopParamRecord Is Nothing) = False Then
                    m_ShopParamRecord.GetValuesFromControls()
                    m_ShopParamRecord.SubmitExtend(True)
                End If
                m_ShopTbl.DataChanged = True
                g_App.gShopChanged = True
                ' The form stays open for another entry only if the user answers Yes.
                If MsgBox("是否继续新增店铺吗？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then
                    Me.Close()
                End If
            Case lbeButtonType.btModify
                If True Then
                    If (m_ShopParamRecord Is Nothing) = False Then
                        m_ShopParamRecord.GetValuesFromControls()
                        m_ShopParamRecord.Submit(True)
                    End If
                    g_App.gShopChanged = True
                    ' The grid, the current user's shop copy and the success message are handled
                    ' only when the database reported no errors; otherwise the form stays open.
                    If m_ShopTbl.DB.Errors.Count() < 1 Then
                        m_GridRow.Grid.BeginUpdate()
                        e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
                        m_GridRow.Grid.EndUpdate(True)
                        e.CloseForm = True
                        g_App.gShopChanged = True

                        Dim oRec As CShopTbl.CShopRecord = e.UpdatedRecord
                        Try
                            ' Keeps the logged-in user's cached operating-shop record in step with
                            ' the row just edited. A failure here is only reported and does not
                            ' stop the close.
                            If g_App.CurrentUser.OpShopRecord.ShopID = oRec.ShopID Then
                                g_App.CurrentUser.OpShopRecord.CopyFrom(oRec)
                            End If
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                        End Try

                        MsgBox("用户信息修改成功!")
                        Me.Close()
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Applies only to new shops in a testing build. With a limit of 3, a fourth save is refused
    ''' once 3 shops exist.
    ''' </summary>
    Private Function CheckRightForTestVer() As Boolean
        If TVersionInfo.gTestingVersion = True AndAlso Me.AC.EditStatus = lbeButtonType.btNew Then
            If m_ShopTbl.GetRecordCount() >= TVersionInfo.gTestVerShopLtd Then
                MsgBox("此为测试版本，最多允许" & TVersionInfo.gTestVerShopLtd & "个店铺！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' When modifying a top shop, its state is locked. When creating a shop as a non-admin, the
    ''' parent is forced to the operator's parent shop if one is set (greater than 0), otherwise to
    ''' the operator's own shop.
    ''' </summary>
    Private Sub AC_AfterNewRecord(ByVal eEditStatus As lbeEditStatus, ByVal oCurRecord As TRecordBase) Handles AC.AfterNewRecord
        If eEditStatus = lbeEditStatus.esModify Then
            Dim oRec As CShopTbl.CShopRecord = oCurRecord
            If oRec.IsTopShop() Then
                Me.txtState.Enabled = False
            End If
        ElseIf eEditStatus = lbeEditStatus.esNew Then
            Dim oRec As CShopTbl.CShopRecord = oCurRecord
            Dim GroupType As Enums.lbeUserGroupType = g_App.CurrentUser.CurrentGroup.GroupType
            If GroupType = lbeUserGroupType.SystemAdministrator Then

            Else
                If g_App.OpParentShopID > 0 Then
                    oRec.ParentShopID = g_App.OpParentShopID
                Else
                    oRec.ParentShopID = g_App.OpShopID
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cancels the save if the test-build limit is hit. For new shops it also cancels when the
    ''' enquiry record count has reached the registry's MaxShopCount.
    ''' </summary>
    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction
        Dim Reg As VIPServer.Registry.CRegistryTbl.CRegistryRecord

        If CheckRightForTestVer() = False Then
            bCancel = True
            Exit Sub
        End If

        If Me.AC.EditStatus = lbeButtonType.btNew Then
            Reg = g_App.RegistryInfo
            Dim lRec As Integer
            lRec = m_ShopTbl.GetEnquiryRecordCount
            If lRec >= Reg.MaxShopCount Then
                bCancel = True
                MsgBox("不能再创建店铺了，您最多可以创建" & Reg.MaxShopCount & "个店铺！", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                Exit Sub
            End If
            Reg = Nothing
        End If


    End Sub

    ''' <summary>
    ''' Hands AC the grid row given to the constructor, which is the row refreshed after a modify.
    ''' </summary>
    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As lbDataAccessHelper.lbnDataAccess.DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        e.GetBackGridRow = m_GridRow
    End Sub

    ''' <summary>
    ''' Only acts while creating a shop. A key of 0 or less (such as the admin placeholder) lets the
    ''' user choose an owner. A real parent shop locks the owner combo and fills it with that shop's
    ''' owner.
    ''' </summary>
    Private Sub txtParentShopID_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParentShopID.EditorSelectedIndexChanged
        Dim nParentShopID As Integer
        Dim nUserID As Integer
        If m_CurAction <> lbeEditStatus.esNew Then
            Exit Sub
        End If
        nParentShopID = Me.txtParentShopID.GetComboxEditorKey
        If nParentShopID <= 0 Then
            Me.txtShopOwnerUserID.Enabled = True
        Else
            Me.txtShopOwnerUserID.Enabled = False
            nUserID = pGetShopOwnerUserID(nParentShopID)
            Me.txtShopOwnerUserID.SetComboxEditorKey(nUserID)
        End If
    End Sub

    Private Sub txtParentShopID_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParentShopID.Load
    End Sub
End Class
