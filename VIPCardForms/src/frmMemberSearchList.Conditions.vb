' Turns the member search screen's inputs into rows of the current search's detail table, and
' saves and restores the raw control values kept under a search header. pUpdateCurSearchFromForm
' copies control input into the records and builds a blank member record as a baseline.
' pFieldValueIsSet counts a field as entered only when its value differs from that baseline, and
' each entered field becomes a detail row. Rows are tagged "a" for member table fields, "b" for
' member data fields and "c" for expand table fields, followed by hand-built range conditions. The
' introducer box resolves card numbers to a member ID held in its Key, which the search uses in
' place of the typed text.
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary
Imports VIPCardLibrary.Enums

Partial Public Class frmMemberSearchList
   Inherits System.Windows.Forms.Form

#Region "列表成员变量"

#End Region

   Private Sub pUpdateCurSearchFromForm()
      Dim oField As TField
      Dim oDetailRecord As Sys.CSearchDetailTbl.CSearchDetailRecord
      Dim oSearchDetailTbl As Sys.CSearchDetailTbl
      Dim oMemberTbl As Sales.CMemberTbl
      Dim oMemberRecord As Sales.CMemberTbl.CMemberRecord
      Dim oMemberExpandRecord As Sales.CMemberExpandTbl.CMemberExpanRecord

      ' Pull the screen input into the records first, so the field values read in the loops below
      ' reflect what the user typed.
      m_MemberRecord.GetValuesFromControls()
      If Not m_MemberExpandRecord Is Nothing Then m_MemberExpandRecord.GetValuesFromControls()

      ' The fresh added record is only a baseline for pFieldValueIsSet: a field becomes a
      ' condition only when its value differs from this record's value.
      oMemberTbl = New Sales.CMemberTbl(g_App, True, False)
      oMemberRecord = oMemberTbl.NewRecord(lbeRecordState.rsAdded)
      oMemberRecord.MemberGradeID = 0   '指定为零,则意味着表格的所有字段都是没有初始默认.
      oMemberRecord.SetValuesToFields()

      If oMemberTbl.HasExpandTable Then
         ' This expand baseline is read only in the expand loop below, which passes bExpandTbl so
         ' that zero general values count as unset.
         oMemberExpandRecord = oMemberTbl.ExpandTbl.NewRecord(lbeRecordState.rsAdded)
      Else
         oMemberExpandRecord = Nothing
      End If
      oSearchDetailTbl = m_SearchHeaderTbl.SearchDetailTbl      '得到查询细节表
      ' Clearing first means repeated calls rebuild the conditions and never append to the
      ' previous set.
      oSearchDetailTbl.Rows.Clear()  '清除所有数据
      ' The serial advances once for every controlled field, whether or not a row is added, so
      ' serials can have gaps; if only the third field is entered, its row gets serial 3.
      Dim nSerial As Integer = 1
      '得到屏幕输入的所有控制字段 
      For Each oField In m_MemberTbl.ControledFields
         With oField
            Select Case .Name
               '------------------------------------------------------------
               Case "BirthdayCalc", "RegisterDateRecent"
                  '不处理的字段写在这里,在后续代码中再进行处理
               '-----------------------------------------------------------
               Case "IntroducerCardNo"
                  ' The condition goes on IntroducerID using the numeric Key set by the picker or
                  ' by validation, not the card text; an empty box adds no condition even if Key
                  ' still holds an old ID.
                  If oField.Name = "IntroducerCardNo" AndAlso Len(txtIntroducerCardNo.Text) > 0 Then
                     Dim oFieldIntroducerID As TField
                     oFieldIntroducerID = m_MemberTbl.Fields.Item("IntroducerID")
                     oDetailRecord = pAddSearchDetailRecord(oSearchDetailTbl, "a", nSerial, oFieldIntroducerID, TxtToNum(txtIntroducerCardNo.Key))
                  End If
               '-----------------------------------------------------------
               Case Else
                  '检查设置了值的,添加到查询细节表中
                  If .CanWhere AndAlso pFieldValueIsSet(oField, oMemberRecord.Table) Then
                     oDetailRecord = pAddSearchDetailRecord(oSearchDetailTbl, "a", nSerial, oField, oField.Value)
                  End If
            End Select
         End With
         nSerial += 1
      Next

      If m_MemberTbl.HasExpandTable Then
         Dim oMemberExpandTbl As Sales.CMemberExpandTbl = m_MemberTbl.ExpandTbl
         For Each oField In oMemberExpandTbl.ControledFields
            With oField
               ' Only real table fields of the expand table are checked here, and they get the "c"
               ' tag.
               If .IsTableField AndAlso pFieldValueIsSet(oField, oMemberExpandRecord.Table, True) Then
                  oDetailRecord = pAddSearchDetailRecord(oSearchDetailTbl, "c", nSerial, oField, oField.Value)
               End If
            End With
            nSerial += 1
         Next
      End If

      '--生效日期
      If Not (txtRegisterDateFrom.EditorValue = txtRegisterDateFrom.MinDate AndAlso txtRegisterDateTo.EditorValue = txtRegisterDateFrom.MinDate) Then
         ' Skipped only when both ends still hold the minimum date; setting either end adds one
         ' row carrying From and To as a range.
         oField = m_MemberTbl.Fields.Item("RegisterDate")
         oDetailRecord = pAddSearchDetailRecord(oSearchDetailTbl, "a", nSerial, oField, txtRegisterDateFrom.EditorValue, txtRegisterDateTo.EditorValue)
         nSerial += 1
      End If

      '---金额
      Dim oMemberDataTbl As Sales.CMemberDataTbl = m_MemberTbl.MemberDataTbl
      Dim sAmountDesc As String = ""

      ' A non-empty text at either end is enough here, so an amount typed as 0 still produces a
      ' condition.
      If Len(txtStoredValueAmountFrom.EditorValue) > 0 OrElse Len(txtStoredValueAmountTo.EditorValue) > 0 Then
         oField = oMemberDataTbl.Fields.Item("StoredValueAmount")
         oDetailRecord = pAddSearchDetailRecord(oSearchDetailTbl, "b", nSerial, oField, TxtToNum(txtStoredValueAmountFrom.EditorValue), TxtToNum(txtStoredValueAmountTo.EditorValue))
         nSerial += 1
      End If

      If Len(txtStoredScoreQtyFrom.EditorValue) > 0 OrElse Len(txtStoredScoreQtyTo.EditorValue) > 0 Then
         oField = oMemberDataTbl.Fields.Item("StoredScoreQty")
         oDetailRecord = pAddSearchDetailRecord(oSearchDetailTbl, "b", nSerial, oField, TxtToNum(txtStoredScoreQtyFrom.EditorValue), TxtToNum(txtStoredScoreQtyTo.EditorValue))
         nSerial += 1
      End If

      '---次数
      If TxtToNum(txtConsumedCountFrom.EditorValue) > 0 OrElse TxtToNum(txtConsumedCountTo.EditorValue) > 0 Then
         ' Unlike the amount checks, this test is numeric, so 0 entered at both ends adds no
         ' condition.
         oField = oMemberDataTbl.Fields.Item("ConsumedCount")
         oDetailRecord = pAddSearchDetailRecord(oSearchDetailTbl, "b", nSerial, oField, TxtToNum(txtConsumedCountFrom.EditorValue), TxtToNum(txtConsumedCountTo.EditorValue))
         nSerial += 1
      End If

      '--出生年月
      If Not txtBirthdayCalc.ValueIsEmpty Then
         ' BirthdayCalc was skipped in the field loop and is added here with its numeric editor
         ' value.
         oField = m_MemberTbl.Fields.Item("BirthdayCalc")
         oDetailRecord = pAddSearchDetailRecord(oSearchDetailTbl, "a", nSerial, oField, TxtToNum(txtBirthdayCalc.EditorValue))
         nSerial += 1
      End If

      '--到期日
      If TxtToNum(txtCut_Off_DateDaysFrom.EditorValue) > 0 OrElse TxtToNum(txtCut_Off_DateDaysTo.EditorValue) > 0 Then
         ' The due date condition carries the two day counts typed by the user, not dates.
         oField = m_MemberTbl.Fields.Item("Cut_Off_Date")
         oDetailRecord = pAddSearchDetailRecord(oSearchDetailTbl, "a", nSerial, oField, TxtToNum(txtCut_Off_DateDaysFrom.EditorValue), TxtToNum(txtCut_Off_DateDaysTo.EditorValue))
         nSerial += 1
      End If

      If Len(txtConsumedAmountFrom.EditorValue) > 0 OrElse Len(txtConsumedAmountTo.EditorValue) > 0 Then
         oField = oMemberDataTbl.Fields.Item("ConsumedAmount")
         oDetailRecord = pAddSearchDetailRecord(oSearchDetailTbl, "b", nSerial, oField, TxtToNum(txtConsumedAmountFrom.EditorValue), TxtToNum(txtConsumedAmountTo.EditorValue))
         nSerial += 1
      End If
      '登记范围
      If Not txtRegisterDateRecent.ValueIsEmpty Then
         oField = m_MemberTbl.Fields.Item("RegisterDate")
         ' Recent registration reuses RegisterDate with today at both ends; the range kind is
         ' stored separately below.
         oDetailRecord = pAddSearchDetailRecord(oSearchDetailTbl, "a", nSerial, oField, CFormat.CurrentDate(), CFormat.CurrentDate())
         ' The combo's displayed value is mapped back to its key through the field's fill items
         ' and narrowed to Byte.
         oDetailRecord.RecentDateRangeVal = CType(m_MemberTbl.Fields.Item("RegisterDateRecent").ComboBoxFillItems.GetKey(txtRegisterDateRecent.EditorValue), Byte)
         nSerial += 1
      End If
      '最后消费天数
      If TxtToNum(txtUnConsumedDays.EditorValue) > 0 Then
         oField = oMemberDataTbl.Fields.Item("LastConsumedDate")
         ' The day count is both the row's value and, cast to lbeRecentDateRange, its range value.
         oDetailRecord = pAddSearchDetailRecord(oSearchDetailTbl, "b", nSerial, oField, TxtToNum(txtUnConsumedDays.EditorValue))
         oDetailRecord.RecentDateRangeVal = CType(TxtToNum(txtUnConsumedDays.EditorValue), lbeRecentDateRange)
         nSerial += 1
      End If

      '-- 其它字段检查,完全可以这样继续加单独的WHERE 子句 at 2009.9.1

   End Sub

   ''' <summary>
   ''' Returns the formatted current date moved back nDays days; nDays = 7 gives the date a week
   ''' earlier, and a negative nDays gives a later date.
   ''' </summary>
   Private Function GetPrevDate(ByVal nDays As Integer) As Date
      Dim oNow As Date
      oNow = CFormat.FormatDate(Now)
      Return DateAdd(DateInterval.Day, 0 - nDays, oNow)
   End Function

   ''' <summary>
   ''' Returns False for fields absent from the baseline table. Date fields count as set when they
   ''' differ from a baseline date, or, without one, when later than the 1910 literal. With
   ''' bExpandTbl, general fields holding 0 count as unset. Fields bound to an empty text editor
   ''' count as unset even if their value differs. Everything else is a string comparison against
   ''' the baseline value.
   ''' </summary>
   Private Function pFieldValueIsSet(ByVal oField As TField, ByVal oTable As TTableBase, Optional ByVal bExpandTbl As Boolean = False) As Boolean
      Dim oCtl As CtlTextEditor
      If oTable.Fields.ContainsKey(oField.Name) Then   '检查是在传入的表格里 
         If oField.MyDataCategory = MyDataCategory.Date Then
            If IsDate(oField.Value) AndAlso IsDate(oTable.Fields.Item(oField.Name).Value) Then
               Return oField.Value <> oTable.Fields.Item(oField.Name).Value
            ElseIf IsDate(oField.Value) Then
               Return oField.Value > CDate("01/01/1910")
            Else
               Return False
            End If
         ElseIf bExpandTbl AndAlso oField.MyDataCategory = MyDataCategory.General Then
            If oField.Value = 0 Then
               Return False '不检查为零的情况
            Else
               Return CStr(oField.Value) <> oTable.Fields.Item(oField.Name).Value
            End If
         ElseIf oField.HasBindedControl AndAlso (TypeOf oField.BindedControl.FormControl Is CtlTextEditor) Then
            oCtl = oField.BindedControl.FormControl
            If Len(oCtl.EditorValue) < 1 Then
               Return False
            Else
               Return CStr(oField.Value) <> oTable.Fields.Item(oField.Name).Value
            End If
         Else
            Return CStr(oField.Value) <> oTable.Fields.Item(oField.Name).Value
         End If
      Else
         Return False
      End If
   End Function


   Private Sub grd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.Load
   End Sub

   Private Sub grd_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseClick
   End Sub

   ''' <summary>
   ''' Returns False with no header record or when the database reports errors. Otherwise it
   ''' replaces the stored values with the current non-empty controls and returns True.
   ''' </summary>
   Private Function pSaveCtlValues() As Boolean
      If Not m_SearchHeaderRecord Is Nothing Then
         Dim oSearchCtlValuesTbl As Sys.CSearchCtlValuesTbl
         Dim oSearchCtlValuesRecord As Sys.CSearchCtlValuesTbl.CSearchCtlValuesRecord

         oSearchCtlValuesTbl = m_SearchHeaderRecord.SearchCtlValuesTbl
         oSearchCtlValuesRecord = Nothing
         oSearchCtlValuesTbl.Rows.Clear()
         ' Every item in m_ControlList must be a CtlTextEditor, or the loop cast fails.
         For Each oCtl As CtlTextEditor In m_ControlList
            If Not oCtl.ValueIsEmpty Then
               oSearchCtlValuesRecord = oSearchCtlValuesTbl.NewRecord(lbeRecordState.rsAdded)
               oSearchCtlValuesRecord.CtlName = oCtl.Name
               oSearchCtlValuesRecord.CtlValue = oCtl.EditorValue
               oSearchCtlValuesTbl.Rows.AddObject(oSearchCtlValuesRecord, -1)
            End If
         Next

         ' The delete of earlier rows and the save of new ones share one transaction, so an error
         ' rolls both back and the old values remain.
         oSearchCtlValuesTbl.DB.BeginTransaction()
         oSearchCtlValuesTbl.EmptyByOwner()      '--先清除之前的数据
         oSearchCtlValuesTbl.SaveAllRecords()
         ' Success is judged by the DB error collection, not by return values of the calls above.
         If oSearchCtlValuesTbl.DB.Errors.Count > 0 Then
            oSearchCtlValuesTbl.DB.RollbackTransaction()
            oSearchCtlValuesTbl.DB.DisplayErrorMsgIfExist()
            Return False
         Else
            oSearchCtlValuesTbl.DB.CommitTransaction()
            Return True
         End If
      Else
         Return False
      End If
   End Function

   ''' <summary>
   ''' Does nothing when the header record is Nothing.
   ''' </summary>
   Private Sub pLoadCtlValues(ByVal oSearchHeaderRecord As Sys.CSearchHeaderTbl.CSearchHeaderRecord)
      Dim oSearchCtlValuesTbl As Sys.CSearchCtlValuesTbl
      Dim oSearchCtlValuesRecord As VIPCardLibrary.Sys.CSearchCtlValuesTbl.CSearchCtlValuesRecord
      If Not oSearchHeaderRecord Is Nothing Then
         oSearchCtlValuesTbl = oSearchHeaderRecord.SearchCtlValuesTbl
         oSearchCtlValuesRecord = Nothing
         oSearchCtlValuesTbl.LoadFromTable()

         ' Any error while restoring a control moves on to the next statement, so one bad value
         ' does not stop the rest from loading.
         On Error Resume Next
         For Each oCtl As CtlTextEditor In m_ControlList
            oSearchCtlValuesRecord = oSearchCtlValuesTbl.Find(oCtl.Name)
            If Not oSearchCtlValuesRecord Is Nothing Then
               oCtl.EditorValue = oSearchCtlValuesRecord.CtlValue
            Else
               ' Controls without a saved row are emptied so values from the previous search do
               ' not linger.
               oCtl.EmptyValue()
            End If
         Next
      End If
   End Sub

   Private Sub txtIntroducerCardNo_btnSearchClickButton() Handles txtIntroducerCardNo.btnSearchClickButton
      ' Opens the member search form as a popup picker for the introducer card, sized to the
      ' medium form size.
      Dim frmCardNoList As New frmMemberSearch(1)
      PCInfo.AdjustFormSize(frmCardNoList, lbeFormSizeType.Medium, frmCardNoList.Width, 0)
      txtIntroducerCardNo.ShowInsightWindow(frmCardNoList)
   End Sub

   Private Sub txtIntroducerCardNo_ExecUserFunc(ByVal sender As Object, ByVal e As Object) Handles txtIntroducerCardNo.ExecUserFunc
      ' The event carries the member ID in e and the card number in sender; the ID goes to Key,
      ' which the search condition reads.
      txtIntroducerCardNo.Key = CInt(e)
      txtIntroducerCardNo.Text = sender
   End Sub

   Private Sub txtIntroducerCardNo_TextBoxValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtIntroducerCardNo.TextBoxValidating
      Dim txt As CtlSearch
      Dim s As String
      Dim oMember As Sales.CMemberTbl.CMemberRecord

      ' A blank record is used only to look up the typed card through GetDetailExtend.
      oMember = m_MemberTbl.NewRecord(lbeRecordState.rsModified)

      txt = txtIntroducerCardNo
      s = txt.Text
      If Len(s) > 0 Then
         If oMember.GetDetailExtend(s) Then
            ' On success both Key and text are replaced with the record's values, so the text
            ' shows the record's CardNo.
            txtIntroducerCardNo.Key = oMember.MemberID
            txtIntroducerCardNo.Text = oMember.CardNo
         Else
            ' Cancelling keeps focus in the box until a valid card is entered or the text is
            ' cleared; empty text passes without a lookup.
            e.Cancel = True
            MsgBox("推荐人卡号不存在！", MsgBoxStyle.Critical)
         End If
      End If

   End Sub

End Class
