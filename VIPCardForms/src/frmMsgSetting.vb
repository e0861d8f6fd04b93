' Edits the single shared message-sending settings record and shows a message-cost grid and the
' account's remaining message count. The constructor takes the record and its table from the
' application's object manager, so every edit here works on that one shared object. On load,
' InitMe binds the table's fields to the text boxes, switches straight into modify mode and copies
' the record's values into the controls. Save copies the control values back and submits them. The
' link label asks the configured supplier for the balance and turns it into a message count.
Imports VIPCardLibrary
Imports VIPCardLibrary.Sys.Msg

Imports lbDataAccessHelper.lbnDataAccess

Public Class frmMsgSetting
    ''' <summary>
    ''' Same object as g_App.ObjectManager.MsgSettingRecord, which InitMe and btnSave also use
    ''' directly.
    ''' </summary>
    Private m_MsgSettingRecord As [CMsgSettingTbl].[CMsgSettingRecord] = Nothing
    Private m_MsgSettingTbl As CMsgSettingTbl = Nothing
    Private m_CurAction As lbeEditStatus = lbeEditStatus.esNone

    Private m_MsgCostTbl As CMsgCostTbl
    ''' <summary>
    ''' Constructor.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        MyBase.New()

        m_MsgSettingTbl = CType(g_App.ObjectManager.MsgSettingRecord.Table, CMsgSettingTbl)
        m_MsgSettingRecord = g_App.ObjectManager.MsgSettingRecord
        InitializeComponent()

        m_MsgCostTbl = New CMsgCostTbl(g_App)
        ' Must run after InitializeComponent, because grd2 only exists once the designer code has
        ' created it.
        CGridFormat.InitNetGrid(grd2)
        m_MsgCostTbl.FillGrid(grd2, False)
    End Sub

    Private Sub frmMsgSetting_KeyDown(ByVal sender As Object, ByVal e As Windows.Forms.KeyEventArgs) _
    Handles MyBase.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmMsgSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' BeginTask is always paired with the EndTask in Finally, even when InitMe throws.
            g_App.DB.BeginTask()
            InitMe()
        Catch ex As Exception
            ' A failed load leaves the form open but with its controls disabled, so nothing
            ' half-bound can be edited.
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub InitMe()

        With m_MsgSettingTbl.Fields
            .Item("Enabled").AttachControl(txtEnabled)
            ' The supplier choices are added before the control is attached, so the combo already
            ' has items when it is bound.
            .Item("MsgSupplierID").ComboBoxFillItems.AddFrom(CMsgSupplierCreator.GetMsgSupplierFillItems(), True)
            .Item("MsgSupplierID").AttachControl(txtMsgSupplierID)

            .Item("MsgAccountNo").AttachControl(txtMsgAccountNo)
            .Item("MsgAccountPwd").AttachControl(txtMsgAccountPwd)
            .Item("MsgUnitPrice").AttachControl(txtMsgUnitPrice)

        End With

        txtMsgAccountPwd.UseSystemPasswordChar(True)

        AC.OnlyOneButtonMode = True
        AC.AttachTableOperater(m_MsgSettingTbl.TableOperater)
        m_MsgSettingTbl.TableOperater.AdjustTabIndex(0)


        ' Goes straight into modify mode, so the form opens ready to edit with no separate Modify
        ' click.
        AC.ExecAction(lbeButtonType.btModify)

        ' One more than the field count, which places Save after the field controls in tab order.
        btnSave.TabIndex = m_MsgSettingTbl.Fields.Count + 1

        'display record
        With g_App.ObjectManager.MsgSettingRecord
            .SetValuesToControls()
        End With

    End Sub

    Private Sub AC_AfterUpdate(ByVal sender As System.Object, ByVal e As DataAction.DataActionAfterUpdateArgs)

        Select Case e.EditStatus
            Case lbeEditStatus.esNew
                g_App.DB.DisplayErrorMsgIfExist()

            Case lbeEditStatus.esModify
                ' Closes only when the database reported no errors, so a failed update keeps the
                ' edits on screen.
                If g_App.DB.Errors.Count() < 1 Then
                    MsgBox("时段信息修改成功!")
                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnSave.Click
        With g_App.ObjectManager.MsgSettingRecord
            ' Control values must be copied into the record before SubmitExtend, or the old values
            ' would be submitted.
            .GetValuesFromControls()

            ' On failure it shows the errors and returns before SetModified and the success
            ' message.
            If Not .SubmitExtend(False) Then
                g_App.DB.DisplayErrorMsgIfExist()
                Exit Sub
            End If

            .SetModified()

            MsgBox("保存成功")
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' 获取用户余额
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim oMsgSupplier As CMsgSupplierBase = _
        CMsgSupplierCreator.CreateMsgSupplier(g_App)

        Dim TextStr As String
        Dim CurrentRemains As Double
        Dim UnitPrice As Double
        Dim MsgReturn As CMsgReturn = oMsgSupplier.EnquiryRemainMonty()
        TextStr = ""
        ' A non-numeric reply is shown as-is, with the supplier's return text after it.
        If IsNumeric(MsgReturn.ReturnValue) Then
            CurrentRemains = CDbl(MsgReturn.ReturnValue)

            UnitPrice = m_MsgSettingRecord.GetMsgUnitPrice

            If CurrentRemains >= 0 Then
                ' The balance is divided by the unit price and rounded by the "0" format; for
                ' example, 10.5 / 0.05 gives 210, followed by the count unit. A negative balance
                ' is shown raw instead.
                TextStr = Format(CurrentRemains / UnitPrice, "0") + "条"
            Else
                TextStr = CStr(CurrentRemains)
            End If

        Else
            TextStr = CStr(MsgReturn.ReturnValue)
        End If
        lblMsgRemain.Text = "当前剰余条数：" & TextStr & " " & MsgReturn.GetReturnText


    End Sub

    Private Sub btnMsgHistory_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btnMsgHistory.LinkClicked
        ' Opened modally, so this form waits until the history dialog is closed.
        Dim frm As New frmSendMsg(1)
        frm.ShowDialog()
    End Sub


End Class
