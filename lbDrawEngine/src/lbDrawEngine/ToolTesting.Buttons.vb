' Forwards each toolbar button and menu click to the NetPagesCtl held in m_NetPagesCtl, which
' AttachPagesCtl in the main part of the class sets, and every handler here checks that field
' before using it. Undo and redo run on the ActionManager of the active root's active page.
' ManageUndoRedoButtons then copies that manager's CanUndo and CanRedo onto the buttons through
' SetBtnEnabled, which moves the work onto the toolbar's thread. The zoom list that LoadMustBtns
' fills is read back by index in cboZoom_SelectedIndexChanged. The ruler and auto-save items keep
' their check marks in step with the settings they write to the control.
Imports lbDrawEngine.Enums
Imports lbDrawEngine.dorteVel
Imports lbDrawEngine.dorteVel.Actions

Namespace lbDrawEngine
Partial Public Class ToolTesting

#Region "功能按扭处理"

    ''' <summary>
    ''' Passes the clicked item on to ShowPrintDialog. With no control attached it shows a critical
    ''' message box rather than returning quietly as the other handlers do.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If (Not m_NetPagesCtl Is Nothing) Then
            Call m_NetPagesCtl.ShowPrintDialog(sender)
        Else
            Call MsgBox("NetPagesCtl is nothing!", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the undo and redo images and refills the zoom list from empty, so a repeated attach
    ''' never duplicates entries. The order is a contract with cboZoom_SelectedIndexChanged: indexes
    ''' 0 to 2 are the three fit modes, and every later entry must be a number followed by "%".
    ''' AttachPagesCtl also relies on index 3 being "100%".
    ''' </summary>
    Private Sub LoadMustBtns()
        Me.btnUndo.Image = My.Resources.ResIcons.Undo.ToBitmap()
        Me.btnRedo.Image = My.Resources.ResIcons.Redo.ToBitmap()
        cboZoom.Items.Clear()
        With cboZoom.Items
            .Add("Fit Screen")
            .Add("Fit Screen Width")
            .Add("Fit Screen Height")
            .Add("100%")
            .Add("25%")
            .Add("50%")
            .Add("75%")
            .Add("125%")
            .Add("150%")
            .Add("200%")
            .Add("250%")
            .Add("300%")
        End With
    End Sub

    ''' <summary>
    ''' 显示文件信息
    ''' </summary>
    Private Sub hlpFileInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hlpFileInfo.Click
        If m_NetPagesCtl Is Nothing Then Return
        m_NetPagesCtl.DisplayRootFileInfo()
    End Sub

    ''' <summary>
    ''' Undo works only on the ActionManager of the active root's active page, and with no active
    ''' page the click does nothing. The buttons are refreshed afterwards because undoing changes
    ''' what CanUndo and CanRedo report.
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        If m_NetPagesCtl Is Nothing Then Return
        If Not (m_NetPagesCtl.ActiveRoot.ActivePage Is Nothing) Then
            With m_NetPagesCtl.ActiveRoot.ActivePage.ActionManager
                Call .ExecUndo(sender)
                Call ManageUndoRedoButtons()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same flow as btnUndo_Click, using ExecRedo.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        If m_NetPagesCtl Is Nothing Then Return
        If Not (m_NetPagesCtl.ActiveRoot.ActivePage Is Nothing) Then
            With m_NetPagesCtl.ActiveRoot.ActivePage.ActionManager
                Call .ExecRedo(sender)
                Call ManageUndoRedoButtons()
            End With
        End If
    End Sub

    Private Sub btnProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProperties.Click
        If m_NetPagesCtl Is Nothing Then Return
        m_NetPagesCtl.NetPageCtl.ShowPropertiesForm()
    End Sub

    Private Sub btnToolBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnToolBox.Click
        If m_NetPagesCtl Is Nothing Then Return
        Me.NetPagesCtl.NetPageCtl.ShowToolBoxForm()
    End Sub

    Private Sub tmrAutoTask_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_NetPagesCtl Is Nothing Then Return
        Call ManageUndoRedoButtons()
    End Sub

    ''' <summary>
    ''' There are three outcomes. With no control, both buttons are disabled. With a control but no
    ''' active page, both buttons keep their current state. Otherwise each button copies CanUndo or
    ''' CanRedo. Going through SetBtnEnabled lets this be called from a thread other than the
    ''' toolbar's.
    ''' </summary>
    Private Sub ManageUndoRedoButtons()
        If m_NetPagesCtl Is Nothing Then
            Me.btnUndo.Enabled = False
            Me.btnRedo.Enabled = False
        Else
            If Not m_NetPagesCtl.ActiveRoot.ActivePage Is Nothing Then
                With m_NetPagesCtl.ActiveRoot.ActivePage.ActionManager
                    Call SetBtnEnabled(Me.btnUndo, .CanUndo)
                    Call SetBtnEnabled(Me.btnRedo, .CanRedo)
                End With
            End If
        End If
    End Sub

    Public Delegate Sub SetBtnEnabledCallback(ByVal btn As ToolStripButton, ByVal bEnabled As Boolean)
    ''' <summary>
    ''' When called from a thread other than the one that owns m_ToolStrip, it wraps itself in a
    ''' SetBtnEnabledCallback and calls Invoke. Invoke blocks until the UI thread has run this same
    ''' method again, and that second run takes the direct branch and sets Enabled.
    ''' </summary>
    Public Sub SetBtnEnabled(ByVal btn As ToolStripButton, ByVal bEnabled As Boolean)
        If Me.m_ToolStrip.InvokeRequired Then
            Dim d As New SetBtnEnabledCallback(AddressOf SetBtnEnabled)
            Call Me.m_ToolStrip.Invoke(d, New Object() {btn, bEnabled})
        Else
            btn.Enabled = bEnabled
        End If
    End Sub
#End Region

#Region "工具的全新概念处理"
    Private Sub btnSaveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAll.Click
        If m_NetPagesCtl Is Nothing Then Return
        Call m_NetPagesCtl.SaveAll()
    End Sub

    ''' <summary>
    ''' v is 1 only when an entry is selected and a control is attached, and any other change is
    ''' ignored. That includes the index of -1 left after LoadMustBtns clears the list. Indexes 0 to
    ''' 2 ask the active root to fit itself, and any later index turns the shown percentage into a
    ''' zoom factor.
    ''' </summary>
    Private Sub cboZoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboZoom.SelectedIndexChanged
        Dim v As Integer
        If cboZoom.SelectedIndex < 0 Then v = 0 Else v = 1
        If m_NetPagesCtl Is Nothing Then v = 0
        Select Case v
            Case 1
                Select Case Me.cboZoom.SelectedIndex
                    Case 0
                        '"Fit Screen"
                        m_NetPagesCtl.ActiveRoot.FitToScreen()
                    Case 1
                        '"Fit Screen Width"
                        m_NetPagesCtl.ActiveRoot.FitToScreenWidth()
                    Case 2
                        '"Fit Screen Height"
                        m_NetPagesCtl.ActiveRoot.FitToScreenHeight()
                    Case Else
                        Dim Temp$ = Me.cboZoom.Text '"300%"
                        Temp = LeftString(Temp, "%")
                        ' Dividing by 100 turns a percentage into a factor. An entry read as 150
                        ' gives a Zoom of 1.5, and one read as 25 gives 0.25.
                        Dim dZoom As Single = TxtToNum(Temp) / 100
                        m_NetPagesCtl.ActiveRoot.Zoom = dZoom
                End Select
        End Select
    End Sub

    Private Sub hlpPagesInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hlpPagesInfo.Click
        If m_NetPagesCtl Is Nothing = False Then
            ' The form is modal and is disposed as soon as ShowDialog returns, because closing a
            ' dialog shown with ShowDialog does not dispose it.
            Dim ofrmPageInfo As New frmPagesInfo(Me.m_NetPagesCtl)
            ofrmPageInfo.ShowDialog()
            ofrmPageInfo.Dispose()
        End If
    End Sub

    Private Sub expToPdf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles expToPdf.Click
        If m_NetPagesCtl Is Nothing = False Then
            ' Opens the export options preset to a PDF file and all opened pages, then disposes
            ' the form once the modal dialog closes.
            Dim ofrmExportOption As New frmExportOption(Me.NetPagesCtl, NetRptExportType.PdfFile, NetRptPrintOption.AllOpenedPages)
            If ofrmExportOption.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            End If
            ofrmExportOption.Dispose()
        End If
    End Sub

    Private Sub expToImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles expToImage.Click
        If m_NetPagesCtl Is Nothing = False Then
            ' Same flow as the PDF export, preset to image files.
            Dim ofrmExportOption As New frmExportOption(Me.NetPagesCtl, NetRptExportType.ImageFile, NetRptPrintOption.AllOpenedPages)
            If ofrmExportOption.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            End If
            ofrmExportOption.Dispose()
        End If
    End Sub

    Private Sub chkVisibleOfHRuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVisibleOfHRuler.Click
        ' The menu item does not toggle itself, since CheckOnClick is never set when it is built,
        ' so the click flips the mark here. The new state goes both to the active root's parent
        ' control and to GlobalConfigFile. With no control attached, only the mark changes.
        Me.chkVisibleOfHRuler.Checked = Not Me.chkVisibleOfHRuler.Checked
        If Not m_NetPagesCtl Is Nothing Then
            Me.m_NetPagesCtl.ActiveRoot.ParentCtl.VisibleOfHRuler = Me.chkVisibleOfHRuler.Checked
            Me.m_NetPagesCtl.GlobalConfigFile.VisibleOfHRuler = Me.chkVisibleOfHRuler.Checked
        End If
    End Sub

    Private Sub chkVisibleOfVRuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVisibleOfVRuler.Click
        ' Same as the horizontal ruler, for the vertical one.
        Me.chkVisibleOfVRuler.Checked = Not Me.chkVisibleOfVRuler.Checked
        If Not m_NetPagesCtl Is Nothing Then
            Me.m_NetPagesCtl.ActiveRoot.ParentCtl.VisibleOfVRuler = Me.chkVisibleOfVRuler.Checked
            Me.m_NetPagesCtl.GlobalConfigFile.VisibleOfVRuler = Me.chkVisibleOfVRuler.Checked
        End If
    End Sub
    ''' <summary>
    ''' Clears all four auto-save marks so the caller can then check exactly one, which makes the
    ''' items behave as a radio group.
    ''' </summary>
    Private Sub NoChooseAllAutoSave()
        miUndoAutoSave.Checked = False
        miAutoSaveOne.Checked = False
        miAutoSaveFive.Checked = False
        miAutoSaveTen.Checked = False
    End Sub
    Private Sub miUndoAutoSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miUndoAutoSave.Click
        ' The option is stored on the control first, then the marks are reset and this item is
        ' checked. With no control attached, neither step happens.
        If Not m_NetPagesCtl Is Nothing Then
            m_NetPagesCtl.AutoSaveOption = NetRptAutoSaveOption.NoAutoSave
            Me.NoChooseAllAutoSave()
            Me.miUndoAutoSave.Checked = True
        End If
    End Sub

    Private Sub miAutoSaveOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAutoSaveOne.Click
        If Not Me.m_NetPagesCtl Is Nothing Then
            m_NetPagesCtl.AutoSaveOption = NetRptAutoSaveOption.SavePerOneMinute
            Me.NoChooseAllAutoSave()
            miAutoSaveOne.Checked = True
        End If
    End Sub

    Private Sub miAutoSaveFive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAutoSaveFive.Click
        If Not Me.m_NetPagesCtl Is Nothing Then
            m_NetPagesCtl.AutoSaveOption = NetRptAutoSaveOption.SavePerFiveMinutes
            Me.NoChooseAllAutoSave()
            Me.miAutoSaveFive.Checked = True
        End If
    End Sub

    Private Sub miAutoSaveTen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAutoSaveTen.Click
        If Not m_NetPagesCtl Is Nothing Then
            m_NetPagesCtl.AutoSaveOption = NetRptAutoSaveOption.SavePerTenMinutes
            Me.NoChooseAllAutoSave()
            Me.miAutoSaveTen.Checked = True
        End If
    End Sub
#End Region

End Class
End Namespace
