' Coordinates editing of one main-table record together with the detail tables bound to it, each
' of which may have a grid. The constructor attaches handlers to the main table's record events.
' When a record is pushed to the controls, each detail grid is refilled; when control values are
' read back, each detail table is reloaded from its grid. AddNew or StartModify creates the
' working record and sets the edit status. SaveData then reads the controls and calls
' SubmitExtend, which saves the main and changed detail tables in one transaction and raises
' AfterCommitTransactionEvent only after a commit.
Imports System.Windows.Forms
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports beldeLio.lbnCommon
Imports VIPCardLibrary

Public Class TOneToMultiDataOp
    '===================== Public ==========================
    Public Event AfterCommitTransactionEvent(ByVal oMainTableRecord As VIPCardLibrary.TVIPCardRecord, ByVal eAction As lbDataAccessHelper.lbnDataAccess.lbeExpandEditStatus)
    '===================== Protected Fields ==================
    Protected m_MainTable As TMainTable
    ''' <summary>
    ''' Working record, Nothing until AddNew or StartModify runs; the save and recycle methods do
    ''' nothing while it is Nothing, and DeleteFromRecycle resets it to Nothing after a commit.
    ''' </summary>
    Protected m_MainTableRecord As TVIPCardRecord = Nothing
    ''' <summary>
    ''' AddNew sets esNew and StartModify sets esModify; SubmitExtend reports esNew as add and any
    ''' other status as modify.
    ''' </summary>
    Protected m_EditStatus As lbeEditStatus = lbeEditStatus.esNone
    ''' <summary>
    ''' Grid row the record was read from in StartModify; after a successful save SubmitExtend
    ''' writes the record back into it, and AddNew clears it so a new record never overwrites that
    ''' row.
    ''' </summary>
    Protected m_UpdatingGridRow As ExportedRow = Nothing
    '==================== Property Procedures ===================

    Default Public ReadOnly Property ChildTables(ByVal nIndex As Integer) As VIPCardLibrary.TDetailTable
        Get
            Return m_MainTable.ChildTables(nIndex)
        End Get
    End Property

    Public ReadOnly Property MainTableRecord() As TVIPCardRecord
        Get
            Return m_MainTableRecord
        End Get
    End Property



    Public ReadOnly Property App() As VIPCardLibrary.TCommonApplicationLib
        Get
            Return m_MainTable.App
        End Get
    End Property

    Public ReadOnly Property DB() As lbDataAccessHelper.lbnDB.lbcDBBase
        Get
            Return m_MainTable.DB
        End Get
    End Property

    Public ReadOnly Property EditStatus() As lbDataAccessHelper.lbnDataAccess.lbeEditStatus
        Get
            Return m_EditStatus
        End Get
    End Property

    '================== Construction ==========================

    Public Sub New(ByVal oTable As VIPCardLibrary.TVIPCardTable)
        m_MainTable = oTable

        ' The check runs before any handler is attached, so a Nothing table fails here instead of
        ' at AddHandler.
        If (oTable Is Nothing) Then Throw New Exception("oTable is nothing.")

        ' These handlers link the main table's record lifecycle to the detail tables;
        ' pSafeRemoveHandlers detaches the same handlers.
        AddHandler m_MainTable.NewRecordEvent, AddressOf OnNewRecordEvent
        AddHandler m_MainTable.SetValuesToControlsEvent, AddressOf SetValuesToControlsEvent
        AddHandler m_MainTable.GetValuesFromControlsEvent, AddressOf OnGetValuesFromControlsEvent

    End Sub
    '=========================== Public Methods ================================
    Public Sub FormuatBindingGrids()

        Dim nnBinding As VIPCardLibrary.TDetailTable
        Dim oNetGrid As beldeLio.NetGrid
        Dim nIndex As Integer
        ' UBound is inclusive, so every detail table is visited; tables without a grid are
        ' skipped, and OnFormatGrid runs after the shared read-only formatting, so a subclass can
        ' override those defaults.
        For nIndex = 0 To m_MainTable.ChildTables.UBound
            nnBinding = m_MainTable.ChildTables(nIndex)
            oNetGrid = nnBinding.BindingGrid
            If (Not oNetGrid Is Nothing) Then
                Call CGridFormat.InitNetGrid(oNetGrid)
                CGridFormat.SetGridReadOnly(oNetGrid)
                oNetGrid.RowHeaders.Visible = False
                OnFormatGrid(nnBinding, oNetGrid)
            End If
        Next
    End Sub
    Protected Overridable Sub OnFormatGrid(ByVal oTable As VIPCardLibrary.TDetailTable, ByVal oGrid As beldeLio.NetGrid)
    End Sub

    '填充Grid后调用该程序
    Protected Overridable Sub AfterFillGrid(ByVal oTable As VIPCardLibrary.TDetailTable, ByVal oGrid As NetGrid)

    End Sub

    Public Sub ClearBindingGrids()
        Dim nIndex As Integer
        Dim oGrid As beldeLio.NetGrid
        For nIndex = 0 To m_MainTable.ChildTables.UBound
            oGrid = m_MainTable.ChildTables(nIndex).BindingGrid
            ' Only the grid rows are cleared; the detail tables' data is left as it is.
            If (Not oGrid Is Nothing) Then oGrid.Rows.Clear()
        Next
    End Sub

    Public Overridable Function AddNew() As lbDataAccessHelper.lbnDataAccess.TRecordBase
        ' The record becomes CurRecord before its values go to the controls, so the form shows the
        ' fresh rsAdded record.
        m_MainTableRecord = m_MainTable.NewRecord(lbeRecordState.rsAdded)
        m_MainTable.CurRecord = m_MainTableRecord
        Call m_MainTableRecord.SetValuesToControls()
        m_UpdatingGridRow = Nothing
        m_EditStatus = lbeEditStatus.esNew
        m_MainTable.SetFirstFocus()
        Return m_MainTableRecord
    End Function

    Public Sub StartModifyGridRow(ByVal oGridRow As beldeLio.lbnCommon.ExportedRow)
        Call StartModify(oGridRow)
    End Sub

    ''' <summary>
    ''' Requires at least one argument because arrParam(0) is read unconditionally; only an
    ''' ExportedRow argument fills the record and links the row, and any other argument leaves the
    ''' new rsModified record as created.
    ''' </summary>
    Public Overridable Function StartModify(ByVal ParamArray arrParam() As Object) As lbDataAccessHelper.lbnDataAccess.TRecordBase
        m_MainTableRecord = m_MainTable.NewRecord(lbeRecordState.rsModified)
        m_UpdatingGridRow = Nothing
        m_EditStatus = lbeEditStatus.esModify

        If (TypeOf (arrParam(0)) Is beldeLio.lbnCommon.ExportedRow) Then
            Call m_MainTableRecord.GetValuesFromGridRow((arrParam(0)), False)
            m_UpdatingGridRow = arrParam(0)
        Else

        End If

        ' Order matters: the record is filled from the row, made current, passed to the
        ' OnStartModify hook, and only then pushed to the controls, so changes made in the hook
        ' appear on screen.
        m_MainTable.CurRecord = m_MainTableRecord
        OnStartModify(m_MainTableRecord)
        m_MainTableRecord.SetValuesToControls()

        Return m_MainTableRecord
    End Function

    Public Overridable Sub OnStartModify(ByVal oModifiedRecord As TVIPCardRecord)
    End Sub

    ''' <summary>
    ''' Returns the record's own recycle result, committing and raising the event on True, rolling
    ''' back and showing errors on False; with no working record it returns the default False.
    ''' </summary>
    Public Overridable Function PutToRecycle() As Boolean

        If (Not m_MainTableRecord Is Nothing) Then
            Call DB.BeginTransaction()
            Dim bRet As Boolean = m_MainTableRecord.PutToRecycle()
            If (bRet = True) Then
                Call DB.CommitTransaction()
                RaiseEvent AfterCommitTransactionEvent(m_MainTableRecord, lbeExpandEditStatus.putToRecycle)

            Else
                Call DB.RollbackTransaction()
                m_MainTable.DB.DisplayErrorMsgIfExist()
            End If
            Return bRet
        Else


        End If
    End Function
    ''' <summary>
    ''' Same transaction pattern as PutToRecycle; it returns False on failure and also when there is
    ''' no working record.
    ''' </summary>
    Public Overridable Function RestoreFromRecycle() As Boolean
        If (Not m_MainTableRecord Is Nothing) Then
            Call DB.BeginTransaction()
            If (m_MainTableRecord.RestoreFromRecycle = True) Then
                Call DB.CommitTransaction()
                RaiseEvent AfterCommitTransactionEvent(m_MainTableRecord, lbeExpandEditStatus.restoreFromRecycle)
                Return True

            Else
                Call DB.RollbackTransaction()
                m_MainTable.DB.DisplayErrorMsgIfExist()
            End If
        End If
    End Function
    ''' <summary>
    ''' Empties every detail table by owner before deleting the main record, all in one transaction;
    ''' success is judged by DB.Errors rather than by return values.
    ''' </summary>
    Public Overridable Function DeleteFromRecycle() As Boolean
        If (Not m_MainTableRecord Is Nothing) Then
            m_MainTable.DB.BeginTransaction()
            Dim oDetailTable As VIPCardLibrary.TVIPCardTable = Nothing
            Dim nIndex As Integer

            For nIndex = 0 To m_MainTable.ChildTables.Count - 1
                oDetailTable = m_MainTable.ChildTables(nIndex)
                oDetailTable.EmptyByOwner()
            Next
            m_MainTableRecord.Delete()
            If (m_MainTable.DB.Errors.Count > 0) Then
                m_MainTable.DB.RollbackTransaction()
                m_MainTable.DB.DisplayErrorMsgIfExist()
                Return False
            Else
                ' After the commit, the changed flags are cleared and the working record is
                ' dropped, so a second call returns False without touching the database.
                m_MainTable.DB.CommitTransaction()
                RaiseEvent AfterCommitTransactionEvent(m_MainTableRecord, lbeExpandEditStatus.deleteFromRecycle)
                m_MainTable.DataChanged = False
                For nIndex = 0 To m_MainTable.ChildTables.Count - 1
                    oDetailTable = m_MainTable.ChildTables(nIndex)
                    If (oDetailTable.DataChanged = True) Then oDetailTable.DataChanged = False
                Next
                m_MainTableRecord = Nothing
                Return True
            End If
        Else

        End If

    End Function
    '从控件中转入数据,处理从网格中转入数据到Table中
    Protected Overridable Sub OnGetValuesFromControlsEvent(ByVal sender As Object, ByVal e As CRecordUpdateArgs)
        ' Each grid is pushed back into its detail table with rows loaded as rsAdded; detail
        ' tables without a grid keep their current contents.
        If (Not m_MainTableRecord Is Nothing) Then
            Dim sRet As String = ""
            Dim oDetailTable As TVIPCardTable
            Dim oNetGrid As NetGrid
            Dim nIndex As Integer
            For nIndex = 0 To m_MainTable.ChildTables.Count - 1
                oDetailTable = m_MainTable.ChildTables(nIndex)
                oNetGrid = oDetailTable.BindingGrid
                If (Not oNetGrid Is Nothing) Then
                    oDetailTable.LoadFromGrid(oNetGrid, False, lbeRecordState.rsAdded)
                End If
            Next
        End If
    End Sub
    Protected Overridable Sub SetValuesToControlsEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CRecordUpdateArgs)
        If (Not m_MainTableRecord Is Nothing) Then
            Dim nIndex As Integer
            Dim oNewDetailTableRecord As TRecordBase
            Dim oDetailTable As TVIPCardTable
            Dim oNetGrid As NetGrid
            For nIndex = 0 To m_MainTable.ChildTables.Count - 1
                oDetailTable = m_MainTable.ChildTables(nIndex)
                oNetGrid = oDetailTable.BindingGrid
                If (Not oNetGrid Is Nothing) Then
                    ' Detail tables with a grid are filled from it and then given the
                    ' AfterFillGrid hook; tables without one load from their table instead.
                    oDetailTable.FillGrid(oNetGrid, True)

                    Me.AfterFillGrid(oDetailTable, oNetGrid)
                Else
                    oDetailTable.LoadFromTable()
                End If
                '新建一条新记录
                oNewDetailTableRecord = oDetailTable.NewRecord(CType(4, lbeRecordState))
                Call oNewDetailTableRecord.SetValuesToControls()
            Next
        End If
    End Sub
    Protected Overridable Sub OnNewRecordEvent(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CRecordArgs)

    End Sub
    Public Overridable Function SubmitExtend(ByVal bPopupErrorMsg As Boolean) As Boolean
        If (Not m_MainTableRecord Is Nothing) Then
            Try
                ' BeginTask pairs with EndTask in the Finally block, which runs on every exit,
                ' including the early Return False paths.
                mdlMain.g_App.DB.BeginTask()
                m_MainTable.DB.BeginTransaction()
                ' The main record is submitted first; if that fails, nothing is written for the
                ' detail tables and the method returns False.
                If (m_MainTableRecord.SubmitExtend(False) = False) Then
                    m_MainTable.DB.RollbackTransaction()
                    If (bPopupErrorMsg = True) Then
                        m_MainTable.DB.DisplayErrorMsgIfExist()
                    End If
                    Return False
                End If
                Dim oTable As TDetailTable
                Dim nIndex As Integer
                For nIndex = 0 To m_MainTable.ChildTables.Count - 1
                    oTable = m_MainTable.ChildTables(nIndex)
                    ' Only detail tables marked as changed are rewritten: their stored rows for
                    ' this owner are recycled, then the in-memory rows are reset with SetNone,
                    ' renumbered and saved again.
                    If (oTable.DataChanged = True) Then
                        oTable.PutToRecycleByOwner()
                        Dim K As Integer
                        For K = 0 To oTable.Rows.UBound
                            oTable.Rows(K).SetNone()
                        Next
                        oTable.SetLineNumbers()
                        oTable.SaveAllRecords()
                    End If
                Next

                ' Errors from every step build up in DB.Errors, and any error rolls back the whole
                ' save; that path falls through and returns the default False.
                If (m_MainTable.DB.Errors.Count > 0) Then
                    m_MainTable.DB.RollbackTransaction()
                    If (bPopupErrorMsg = True) Then
                        m_MainTable.DB.DisplayErrorMsgIfExist()
                    End If
                Else
                    Dim eStatus As lbDataAccessHelper.lbnDataAccess.lbeExpandEditStatus
                    m_MainTable.DB.CommitTransaction()
                    m_MainTable.DataChanged = False
                    For nIndex = 0 To m_MainTable.ChildTables.Count - 1
                        oTable = m_MainTable.ChildTables(nIndex)
                        If (oTable.DataChanged = True) Then oTable.DataChanged = False
                    Next
                    ' The linked grid row is refreshed between BeginUpdate and EndUpdate so the
                    ' grid redraws once.
                    If (Not m_UpdatingGridRow Is Nothing) Then
                        m_UpdatingGridRow.Grid.BeginUpdate()
                        m_MainTableRecord.SetValuesToGridRow(m_UpdatingGridRow)
                        m_UpdatingGridRow.Grid.EndUpdate(True)
                    End If

                    '将记录存入历史的时候,确定修改内容编辑的状态
                    If (Me.EditStatus = lbeEditStatus.esNew) Then
                        eStatus = lbeExpandEditStatus.add
                    Else
                        eStatus = lbeExpandEditStatus.modify
                    End If

                    ' Handlers run before SetModified changes the record's state, so they see the
                    ' record as it was submitted.
                    RaiseEvent AfterCommitTransactionEvent(m_MainTableRecord, eStatus)
                    m_MainTableRecord.SetModified()
                    Return True
                End If
            Catch ex As Exception
                ' Rolls back only when a transaction is still open, because the exception may come
                ' after a commit or a rollback; the error is shown and the method returns False.
                If (m_MainTableRecord.DB.isTransacting = True) Then
                    m_MainTableRecord.DB.RollbackTransaction()
                End If
                MsgBox(ex.Message, MsgBoxStyle.Critical, mdlMain.g_App.MsgBoxTitle)
            Finally
                mdlMain.g_App.DB.EndTask()
            End Try
        End If
    End Function
    Public Sub SaveData()
        If (Not m_MainTableRecord Is Nothing) Then
            ' Control values must reach the record before SubmitExtend runs, otherwise unsaved
            ' edits on the form would be lost; the save result is not returned to the caller.
            m_MainTableRecord.GetValuesFromControls()
            Call SubmitExtend(True)
        Else

        End If
    End Sub
    Public Overridable Sub AdjustTabIndex()
        ' Tab order is renumbered starting from 0.
        Dim nMax As Integer = m_MainTable.AdjustTabIndex(0)
    End Sub
    Private Sub pSafeRemoveHandlers()
        ' Detaches the three handlers attached in the constructor and releases the main table; the
        ' guard makes repeated calls harmless.
        If Not (m_MainTable Is Nothing) Then
            RemoveHandler m_MainTable.NewRecordEvent, AddressOf OnNewRecordEvent
            RemoveHandler m_MainTable.SetValuesToControlsEvent, AddressOf SetValuesToControlsEvent
            RemoveHandler m_MainTable.GetValuesFromControlsEvent _
                     , AddressOf OnGetValuesFromControlsEvent

            m_MainTable = Nothing
        End If

    End Sub

End Class
