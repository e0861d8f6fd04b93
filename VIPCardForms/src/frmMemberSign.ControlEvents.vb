' Handles the member sign-up form's control events. It keeps the shared member table's current
' record in step with the editing controller and loads and saves the optional expand-table record.
' It checks introducer and card numbers against the member table, recomputes the cut-off date
' whenever the grade, validity type or period changes, refreshes the grade and salesperson
' drop-downs after their editors close, and stores photos through the file table. Introducer
' lookup and validation share the m_FindByIDOrCard flag, which is raised around the validation run
' that follows a search pick.
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales.CMemberTbl
Imports VIPCardLibrary.TVIPCardRecord
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.CFormat
Imports VIPCardLibrary.Sales
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardHardwareLib.lbnDevices

Partial Public Class frmMemberSign
    Inherits System.Windows.Forms.Form

#Region "Private fields"
#End Region

#Region "Controls"
#End Region



#Region "实现方法"

#Region "Create Child records"
    ''' <summary>
    ''' Points m_MemberTbl's current record at the controller's record and, with an expand table,
    ''' creates a fresh added-state expand record in m_MemberExpandRecord that OnSetValuesToControls
    ''' later shows.
    ''' </summary>
    Private Sub pCreateChildRecords()
        Dim R As CMemberTbl.CMemberRecord

        R = DirectCast(Me.AC.TableOperater.CurrentRecord, CMemberTbl.CMemberRecord)

        DirectCast(m_MemberTbl, TMainTable).CurRecord = R

        If Me.HasExpandTbl Then
            Me.m_MemberExpandRecord = DirectCast(m_MemberTbl.ExpandTbl.NewRecord(lbeRecordState.rsAdded), CMemberExpandTbl.CMemberExpanRecord)
        End If
    End Sub
    Private Sub OnSaveChildRecords()
        ' CurRecord must be set first so that R_Master below is the record being edited rather
        ' than a stale one.
        DirectCast(m_MemberTbl, TMainTable).CurRecord = Me.AC.TableOperater.CurrentRecord

        Dim R_Master As CMemberTbl.CMemberRecord
        R_Master = DirectCast(DirectCast(m_MemberTbl, TMainTable).CurRecord, CMemberTbl.CMemberRecord)

        If Me.HasExpandTbl Then      '有时保存时不滤掉EMPTY录，扩展表的空录也会保存成功,GetValuesFromControl时,必须加上所有可能的条件
            ' Expand values are pulled from the controls before submitting, so the submitted
            ' record holds what the user typed.
            R_Master.MemberExpandRecord.GetValuesFromControls()
            R_Master.MemberExpandRecord.SubmitExtend(True)
        End If

        ' Zero data is written only for a brand-new member, not on modify.
        If Me.AC.EditStatus = lbeButtonType.btNew Then
            R_Master.MemberDataRecord.SaveZeroData()

        End If
    End Sub
#End Region

#Region "Set values to controls"
    Private Sub OnSetValuesToControls()
        '从记录中取值到控件的代码添加到此处
        '因程序比较复杂,采取了被动事件方式,但获取详细记录失败之后,把控件初始化为空值显得不专业
        '通过延迟到此时再取值
        If Me.HasExpandTbl Then
            ' Only an existing member's expand detail is fetched from storage; a new member shows
            ' the blank record made in pCreateChildRecords.
            If Me.AC.EditStatus = lbeButtonType.btModify Then
                Me.m_MemberExpandRecord.GetDetail()
            End If

            Me.m_MemberExpandRecord.SetValuesToControls()
        End If
    End Sub
#End Region
#End Region

#Region "Intervene Validate Execution"

    ''' <summary>
    ''' Opens the member search in introducer mode, sized as a search form, inside the text editor's
    ''' insight window.
    ''' </summary>
    Private Sub txtIntroducerCardNo_btnSearchClickButton() Handles txtIntroducerCardNo.btnSearchClickButton
        '查询:在TextEditor中直接显示搜索对话框
        Dim frmSearch As New frmMemberSearch(lbeLookupFormLookupForType.LookupIntroducer)
        PCInfo.AdjustFormSize(frmSearch, lbeFormSizeType.SearchForm, frmSearch.Width, 0)
        Me.txtIntroducerCardNo.ShowInsightWindow(frmSearch)
    End Sub
    ''' <summary>
    ''' e carries the chosen member ID; it is written to both the ID editor and the key, then
    ''' validation runs by ID with the flag raised, so no "not found" message can appear, and the
    ''' flag is lowered afterwards.
    ''' </summary>
    Private Sub txtIntroducerCardNo_ExecUserFunc(ByVal sender As Object, ByVal e As Object) Handles txtIntroducerCardNo.ExecUserFunc
        txtIntroducerID.EditorValue = CInt(e)
        txtIntroducerCardNo.Key = CInt(e)

        m_FindByIDOrCard = True
        Dim arg As New System.ComponentModel.CancelEventArgs
        txtIntroducerCardNo_TextBoxValidating(sender, arg)
        m_FindByIDOrCard = False
    End Sub
    Private Sub txtIntroducerCardNo_TextBoxValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtIntroducerCardNo.TextBoxValidating
        Dim R As CMemberTbl.CMemberRecord
        Dim bFound As Boolean

        ' The checking table is created on first use and reused by later validations.
        If m_CheckMemberTbl Is Nothing Then m_CheckMemberTbl = New CMemberTbl(g_App, False, False)
        R = DirectCast((m_CheckMemberTbl.NewRecord(lbeRecordState.rsModified)), CMemberTbl.CMemberRecord)

        bFound = False
        ' After a search pick the member is looked up by ID; for typed text it is looked up by
        ' card number.
        If m_FindByIDOrCard Then
            R.MemberID = CInt(txtIntroducerID.EditorValue)
            bFound = R.GetDetail
        Else
            R.CardNo = txtIntroducerCardNo.Text
            bFound = R.GetDetailExtend(R.CardNo)
        End If


        ' The record's values are written back whether or not the lookup succeeded.
        txtIntroducerID.EditorValue = R.MemberID
        ' A FIT member keeps its ID but shows an empty card number and name.
        If R.IsFIT Then     'FIT
            txtIntroducerCardNo.Text = ""
            txtIntroducerName.EditorValue = ""
        Else
            txtIntroducerCardNo.Text = R.CardNo
            txtIntroducerName.EditorValue = R.MemberName
        End If
        txtIntroducerCardNo.Key = R.MemberID

        ' Only a typed, non-empty card number that was not found cancels validation and keeps
        ' focus; an empty box passes.
        If Not m_FindByIDOrCard AndAlso Len(txtIntroducerCardNo.Text) > 0 AndAlso Not bFound Then
            e.Cancel = True
            MsgBox("推荐人卡号不存在！", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical)
        End If
    End Sub


#End Region

#Region "数据检查便利化"

    Private Sub txtValidityType_EditorSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValidityType.EditorSelectedIndexChanged
        ' "永久" (permanent) disables the period editor, any other type enables it; the cut-off date
        ' is recalculated either way.
        If txtValidityType.EditorValue = "永久" Then
            txtPeriodOfValidity.Enabled = False
        Else
            txtPeriodOfValidity.Enabled = True
        End If
        Me.CalcCutOffDate()
    End Sub
    Private Sub txtPeriodOfValidity_EditorValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPeriodOfValidity.EditorValueChanged
        Me.CalcCutOffDate()
    End Sub
    ''' <summary>
    ''' Does nothing without a current record; control values are pulled into the record first, then
    ''' the cut-off date is computed from CurrentDate.
    ''' </summary>
    Private Sub CalcCutOffDate()
        Dim R As CMemberTbl.CMemberRecord = DirectCast(Me.AC.TableOperater.CurrentRecord, CMemberTbl.CMemberRecord)
        If Not R Is Nothing Then
            '市场维护限制,只有GetValuesFromControls和SetValuesToControls才能判断ENABLED
            R.GetValuesFromControls()
            txtCut_Off_Date.EditorValue = R.CalcCut_Off_Date(CurrentDate)
        End If
    End Sub
    '检查卡号是否重复
    Private Sub txtCardNo_EditorValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCardNo.EditorValidating
        Dim R As CMemberTbl.CMemberRecord = DirectCast(Me.AC.TableOperater.CurrentRecord, CMemberTbl.CMemberRecord)

        Dim strCardNo As String = CType(txtCardNo.EditorValue, String)
        ' An empty card number skips the duplicate check; a duplicate cancels validation so the
        ' user must change it.
        If Len(strCardNo) > 0 AndAlso R.CheckCardNoExist(strCardNo) Then
            e.Cancel = True
            MsgBox("卡号已经存在", MsgBoxStyle.Critical, "警告")
        End If
    End Sub


#End Region

#Region "刷新下拉框"
    Private Sub btnMemberGradeID_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btnMemberGradeID.LinkClicked
        Dim frmMemberGrade As New frmMemberGrade
        frmMemberGrade.ShowDialog()
        frmMemberGrade.Dispose()
        ' After the grade editor closes, the global flag is set and the grade list is refilled so
        ' newly added grades can be picked.
        g_App.gMemberGradeChanged = True        '用gMemberGradeChanged用于日后是否修改了卡类型
        m_MemberTbl.Fields("MemberGradeID").RefreshComboBoxFillItems(g_App.GradeIDComboBoxFillItems)
    End Sub
    Private Sub btnSalesPersonWorkerID_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btnSalesPersonWorkerID.LinkClicked
        Dim frmWorker As New frmWorkerList
        frmWorker.ShowDialog()
        g_App.gWorkerChanged = True

        ' A fresh worker table is built to re-read the salesperson list after the worker editor
        ' closes.
        Dim mWorkerTb As New VIPCardLibrary.HumanResources.CWorkerTbl(g_App, False, g_App.CurrentUser, True)
        m_MemberTbl.Fields("SalesPersonWorkerID").RefreshComboBoxFillItems( _
                mWorkerTb.SalesWorkerIDComboBoxFillItems(True))
    End Sub
#End Region

#Region "参照其他字段赋值"
    Private Sub txtMemberGradeID_EditorSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMemberGradeID.EditorSelectedIndexChanged
        '优惠券,有效涎,卡类型......
        Dim gradeID As Integer = txtMemberGradeID.GetComboxEditorKey()

        ' The grade's period and validity type come from the cache, then the cut-off date is
        ' recalculated.
        Dim R As Sales.CMemberGradeTbl.CMemberGradeRecord = g_App.CacheContainer.GetMemberGradeRecord(gradeID)
        txtPeriodOfValidity.EditorValue = R.PeriodOfValidity
        txtValidityType.SetComboxEditorKey(R.ValidityType)

        Me.CalcCutOffDate()
    End Sub
#End Region
#Region "照片"
    ''' <summary>
    ''' Marking the member table as changed lets a save pick up a newly loaded photo.
    ''' </summary>
    Private Sub txtPhotoFileID_AfterLoadFileEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CFileNameArgs) Handles txtPhotoFileID.AfterLoadFileEvent
        '使用事件
        DirectCast(m_MemberTbl, TTableBase).DataChanged = True
    End Sub
    Private Sub txtPhotoFileID_ReadFileBodyEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CReadImageFileBodyArgs) Handles txtPhotoFileID.ReadFileBodyEvent
        Dim mFileTb As New Sys.CFileTbl(g_App)
        Dim mFileR As Sys.CFileTbl.CFileRecord = DirectCast(mFileTb.NewRecord(lbeRecordState.rsModified), Sys.CFileTbl.CFileRecord)

        mFileR.FileID = e.FileID

        ' The body is downloaded only for a positive file ID whose record loads; otherwise bytes
        ' and title are cleared.
        If mFileR.FileID > 0 AndAlso mFileR.GetDetail Then     '真用，有内容时才下载
            e.FileBytes = mFileR.FileBody
            e.FileTitle = mFileR.FileTitle
        Else    '防止用户已经下载后又换了空照片的情况发生
            e.FileBytes = Nothing
            e.FileTitle = ""
        End If
    End Sub
    Private Sub txtPhotoFileID_WriteFileBodyEvent(ByVal sender As Object, ByVal e As CWriteImageFileBodyArgs) Handles txtPhotoFileID.WriteFileBodyEvent
        Dim mFileTb As New Sys.CFileTbl(g_App)
        Dim mFileR As Sys.CFileTbl.CFileRecord = DirectCast(mFileTb.NewRecord(lbeRecordState.rsAdded), Sys.CFileTbl.CFileRecord)

        ' ID 0 means a new file; a non-zero ID is modified if it exists and added again if not.
        mFileR.FileID = e.rtFileID
        If mFileR.FileID = 0 Then     '新增录
            mFileR.SetAdded()
        Else
            If mFileR.CheckExist(True) Then
                mFileR.SetModified()
            Else
                mFileR.SetAdded()
            End If
        End If

        mFileR.FileBody = e.FileBytes
        mFileR.FileTitle = e.FileTitle
        mFileR.SubmitExtend(True)
        ' The saved file's ID is handed back to the control, so a new photo gets its assigned ID.
        e.rtFileID = mFileR.FileID
    End Sub

    Private Sub txtPhotoFileID_GrabImageEvent(ByVal sender As Object, ByVal e As CGrabImageArgs) Handles txtPhotoFileID.GrabImageEvent
        ' Both grab files use fixed names in the document path, so each capture overwrites the
        ' previous one.
        Dim BmpFileName As String = SafePath(g_App.FileManager.DocPath) & "GrabImage.bmp"
        Dim PhotoFileName As String = SafePath(g_App.FileManager.DocPath) & "PhotoImage.Jpg"

        Dim mGrap As New WinVideo.frmGrapImage(BmpFileName, PhotoFileName)
        ' Only an OK result returns the JPEG path; any other result cancels the grab.
        If mGrap.ShowDialog = Windows.Forms.DialogResult.OK Then
            e.FileName = PhotoFileName
            e.Cancel = False
        Else
            e.Cancel = True
        End If
        mGrap.Dispose()

    End Sub

#End Region

End Class
