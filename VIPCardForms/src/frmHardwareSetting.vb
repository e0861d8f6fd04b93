' A Windows form for editing the shared hardware setting record held by g_App.Hardware, covering
' cash drawer, customer display and electronic scale options. On load it fetches the record, marks
' it for update or insert, binds each table field to an editor control by field name and copies
' the stored values into those controls. It then runs the three enable handlers so each tab page
' starts in a state that matches the loaded values. Saving reads the controls back into the record
' and submits it through a common wrapper. Two test buttons exercise the drawer and the display
' using the stored settings.
Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnUtilities
Imports VIPCardLibrary.mdlMain
Imports VIPCardHardwareLib
Imports VIPCardLibrary.Enums

Public Class frmHardwareSetting

    ''' <summary>
    ''' Table behind the shared hardware record. It is set in OnMyFormLoad and used there for field
    ''' binding and for the usage label.
    ''' </summary>
    Dim m_HardwareSettingTbl As VIPCardLibrary.Sys.CHardwareSettingTbl

    Private Sub frmHardwareSetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        TCommonOperation.gCallMyFormLoadFunc(Me, AddressOf OnMyFormLoad)
    End Sub

    Sub OnMyFormLoad()

        m_HardwareSettingTbl = g_App.Hardware.HardwareSettingRecord.Table
        With g_App.Hardware.HardwareSettingRecord
            ' GetDetail decides how the record will be submitted: when it finds a stored row the
            ' record is marked modified, otherwise it is marked added.
            If .GetDetail() Then
                .SetModified()
            Else
                .SetAdded()
            End If
            Dim MoneyBoxStartBy As lbeHardwareType = .MoneyBoxStartBy
        End With

        ' Each string must match a column name of the table. AttachControl pairs that column with
        ' its editor, so SetValuesToControls and GetValuesFromControls can move data between the
        ' record and the form.
        Me.m_HardwareSettingTbl.Fields.Item("MoneyBoxEnabled").AttachControl(Me.txtMoneyBoxEnabled)
        Me.m_HardwareSettingTbl.Fields.Item("MoneyBoxStartBy").AttachControl(Me.txtMoneyBoxStartBy)
        Me.m_HardwareSettingTbl.Fields.Item("MoneyBoxAutoPopup").AttachControl(Me.txtMoneyBoxAutoPopup)
        Me.m_HardwareSettingTbl.Fields.Item("MoneyBoxPrinterType").AttachControl(Me.txtMoneyBoxPrinterType)
        Me.m_HardwareSettingTbl.Fields.Item("CustomerDisplayEnabled").AttachControl(Me.txtCustomerDisplayEnabled)
        Me.m_HardwareSettingTbl.Fields.Item("CustomerDisplayPortNum").AttachControl(Me.txtCustomerDisplayPortNum)
        Me.m_HardwareSettingTbl.Fields.Item("CustomerDisplayBaudRate").AttachControl(Me.txtCustomerDisplayBaudRate)
        Me.m_HardwareSettingTbl.Fields.Item("ElectronicScaleMode").AttachControl(Me.txtElectronicScaleMode)
        Me.m_HardwareSettingTbl.Fields.Item("ElecScaleMarkCode").AttachControl(Me.txtElecScaleMarkCode)
        Me.m_HardwareSettingTbl.Fields.Item("ElecScaleProdCodeFrom").AttachControl(Me.txtElecScaleProdCodeFrom)
        Me.m_HardwareSettingTbl.Fields.Item("ElecScaleProdCodeTo").AttachControl(Me.txtElecScaleProdCodeTo)
        Me.m_HardwareSettingTbl.Fields.Item("ElecScaleIntFrom").AttachControl(Me.txtElecScaleIntFrom)
        Me.m_HardwareSettingTbl.Fields.Item("ElecScaleIntTo").AttachControl(Me.txtElecScaleIntTo)
        Me.m_HardwareSettingTbl.Fields.Item("ElecScaleDecimalFrom").AttachControl(Me.txtElecScaleDecimalFrom)
        Me.m_HardwareSettingTbl.Fields.Item("ElecScaleDecimalTo").AttachControl(Me.txtElecScaleDecimalTo)

        ' This must run after the AttachControl calls, because values are copied only into
        ' controls that are already attached.
        With g_App.Hardware.HardwareSettingRecord
            .SetValuesToControls()
        End With
        lblElecUsage.Text = m_HardwareSettingTbl.GetUsage()

        ' The handlers are called directly with Nothing as the event argument, which is harmless
        ' because they only read the combo key. This puts each tab's enabled state in line with
        ' the loaded values before the user changes anything.
        txtMoneyBoxEnabled_EditorSelectedIndexChanged(Me, Nothing)
        txtCustomerDisplayEnabled_EditorSelectedIndexChanged(Me, Nothing)
        txtElectronicScaleMode_EditorSelectedIndexChanged(Me, Nothing)
    End Sub

    ''' <summary>
    ''' A key of No disables the controls on TabPage1 through gEnableSubControls, and any other key
    ''' enables them. The combo itself is passed as the second argument.
    ''' </summary>
    Private Sub txtMoneyBoxEnabled_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMoneyBoxEnabled.EditorSelectedIndexChanged
        Dim Enabled As lbeYesNo
        Enabled = txtMoneyBoxEnabled.GetComboxEditorKey()
        If Enabled = lbeYesNo.No Then
            TCommonOperation.gEnableSubControls(TabPage1, txtMoneyBoxEnabled, False)
        Else
            TCommonOperation.gEnableSubControls(TabPage1, txtMoneyBoxEnabled, True)
        End If
    End Sub

    Private Sub txtCustomerDisplayEnabled_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomerDisplayEnabled.EditorSelectedIndexChanged
        Dim Enabled As lbeYesNo
        Enabled = txtCustomerDisplayEnabled.GetComboxEditorKey()
        If Enabled = lbeYesNo.No Then
            TCommonOperation.gEnableSubControls(TabPage2, txtCustomerDisplayEnabled, False)
        Else
            TCommonOperation.gEnableSubControls(TabPage2, txtCustomerDisplayEnabled, True)
        End If
    End Sub

    ''' <summary>
    ''' NoScaleUsed disables the controls on TabPage3, and every other scale mode enables them.
    ''' </summary>
    Private Sub txtElectronicScaleMode_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtElectronicScaleMode.EditorSelectedIndexChanged
        Dim ScaleMode As lbeElectronicScaleMode
        ScaleMode = txtElectronicScaleMode.GetComboxEditorKey()
        If ScaleMode = lbeElectronicScaleMode.NoScaleUsed Then
            TCommonOperation.gEnableSubControls(TabPage3, txtElectronicScaleMode, False)
        Else
            TCommonOperation.gEnableSubControls(TabPage3, txtElectronicScaleMode, True)
        End If
    End Sub

    Private Sub txtCustomerDisplayPortNum_EditorSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomerDisplayPortNum.EditorSelectedIndexChanged

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' OnSubmitExtend runs inside gCallSubmitExtendFunc. Only when that returns True is the
        ' record marked modified, so a record first loaded as added is updated on a later save
        ' rather than added again.
        If TCommonOperation.gCallSubmitExtendFunc(g_App, AddressOf OnSubmitExtend) Then
            g_App.Hardware.HardwareSettingRecord.SetModified()
            MsgBox("保存成功！", MsgBoxStyle.Exclamation, g_App.MsgBoxTitle)
        End If
    End Sub

    Private Sub OnSubmitExtend()

        ' Control values must be pulled into the record before SubmitExtend, otherwise the values
        ' loaded at form open would be submitted instead of the edits.
        g_App.Hardware.HardwareSettingRecord.GetValuesFromControls()
        g_App.Hardware.HardwareSettingRecord.SubmitExtend(False)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnTestMoneyBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestMoneyBox.Click
        With g_App.Hardware.HardwareSettingRecord
            Dim DisplayPort As String = ""
            ' 2400 is only an initial value. The Else branch replaces it with the stored baud rate
            ' before use, and the LPT branch never reads it.
            Dim DisplayBaudRate As Integer = 2400
            ' The stored start mode chooses the path. ComputerHardware opens the drawer through
            ' the fixed port name LPT1. Any other mode sends test data over the customer display
            ' port, using the stored port name and baud rate.
            If .MoneyBoxStartBy = lbeHardwareType.ComputerHardware Then
                lbnDevices.LPT.OpenMoneyBox("LPT1")
            Else

                DisplayPort = .GetCustomerDisplayPortNumName()
                DisplayBaudRate = .CustomerDisplayBaudRate
                lbnDevices.Display.TCustomerDisplayFunc.SendTestData(Nothing, 5, "", DisplayPort, DisplayBaudRate)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The test dialog is shown modally with no settings passed from this form, so unsaved edits
    ''' here are not handed to it.
    ''' </summary>
    Private Sub btnTestCustomerDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestCustomerDisplay.Click
        Dim frm As New lbnDevices.Display.frmCustomerDisplayTest
        frm.ShowDialog()
    End Sub

End Class
