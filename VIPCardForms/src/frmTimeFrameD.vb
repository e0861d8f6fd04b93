' Provides a dialog for adding, modifying or viewing one time-frame detail row: a start and end
' time, a discount factor, a score factor and a product. The load handler binds the table's fields
' to the editors and then runs the new, modify or search action for the mode passed to the
' constructor. Product lookups run either by ID, through the search window or its result, or by
' code, and both fill the code and name display. After a commit, a new row saves its start and end
' times as defaults for the next new row, and a modified row is written back into the grid row it
' came from.
Imports VIPCardLibrary
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Sales
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon
Imports lbDataAccessHelper.lbnUtilities

Public Class frmTimeFrameD
#Region "私有变量"
    Private m_TimeFrameHRecord As CTimeFrameHTbl.CTimeFrameHTblRecord = Nothing
    Private m_TimeFrameDTbl As CTimeFrameDTbl = Nothing
    Private m_GridRow As ExportedRow
    Private m_CurAction As lbeEditStatus
    Private m_ProductTbl As Products.CProductTbl = Nothing
    Private WithEvents m_ProductSearch As frmProductSearch

    Dim m_OldTimeDRecord As CTimeFrameDTbl.CTimeFrameDRecord = Nothing
    ''' <summary>
    ''' Shared helper built from g_App and this form when the form instance is created.
    ''' </summary>
    Dim m_FormCommonOp As New TFormCommonOp(g_App, Me)
#End Region

    ''' <summary>
    ''' The mode and the optional grid row are stored before the designer runs, so the load handler
    ''' can use them. oGridRow is needed only for the modify commit and for AC's get-back-record
    ''' event.
    ''' </summary>
    Public Sub New(ByVal oTimeFrameDTbl As CTimeFrameDTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As ExportedRow = Nothing)
        m_CurAction = e
        m_GridRow = oGridRow
        m_TimeFrameDTbl = oTimeFrameDTbl

        ' 此调用是设计器需要的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' Parameterless constructor that sets no table or mode.
    ''' </summary>
    Public Sub New()

        ' 此调用是设计器需要的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

#Region "窗体事件"
    Private Sub frmTimeFrameD_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not (m_ProductSearch Is Nothing) Then
            ' Sets the search window's Tag to "1" before closing it, so the search window is
            ' closed together with this dialog.
            m_ProductSearch.Tag = "1"
            m_ProductSearch.Close()
        End If
    End Sub

    Private Sub frmTimeFrameD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' InitMe runs between BeginTask and EndTask. If it fails, the form's controls are disabled
        ' and the error is shown.
        Try
            g_App.DB.BeginTask()
            InitMe()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub InitMe()

        With m_TimeFrameDTbl.Fields
            .Item("StartTime").AttachControl(txtStartTime)
            .Item("EndTime").AttachControl(txtEndTime)
            .Item("DiscountFactor").AttachControl(txtDiscountFactor)

            txtDiscountFactor.MaxValue = 100
            ' The lowest discount allowed comes from the core consume parameters, and the highest
            ' is 100.
            txtDiscountFactor.MinValue = g_App.CoreParameter.ConsumeParams.会员级别最低折扣

            .Item("ScoreFactor").AttachControl(txtScoreFactor)
            .Item("ProductID").AttachControl(txtProductID)
        End With

        FillTimeComboBox(txtStartTime)
        FillTimeComboBox(txtEndTime)

        AC.OnlyOneButtonMode = True
        AC.AttachTableOperater(m_TimeFrameDTbl.TableOperater)
        '调整按钮的TaBIndex
        m_TimeFrameDTbl.TableOperater.AdjustTabIndex(0)
        ' After AdjustTabIndex(0), AC's TabIndex is set to the field count plus one, which puts it
        ' after the bound editors in tab order.
        AC.TabIndex = m_TimeFrameDTbl.Fields.Count + 1

        ' Created before the mode action runs, because the modify branch of AC_AfterAction calls
        ' txtProductID_Validated, which reads m_ProductTbl.
        m_ProductTbl = New CProductTbl(g_App, Products.lbeProductType.套餐主题, False)

        If m_CurAction = lbeEditStatus.esNew Then
            Me.Text = Me.Text & "->新增"
            AC.ExecAction(lbeButtonType.btNew)
            ' Fills in the times saved under this form's name when the last new row was committed.
            txtStartTime.EditorValue = g_App.AppService.GlobalValue(Me.Name & "StartTime")
            txtEndTime.EditorValue = g_App.AppService.GlobalValue(Me.Name & "EndTime")
        ElseIf m_CurAction = lbeEditStatus.esModify Then
            Me.Text = Me.Text & "->修改"
            AC.ExecAction(lbeButtonType.btModify)
        ElseIf m_CurAction = lbeEditStatus.esBrowse Then
            Me.Text = Me.Text & "->查询"
            AC.ExecAction(lbeButtonType.btSearch)
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Fills the combo box only when the editor is a combo box. It adds 48 half-hour entries: step
    ''' 1 gives "00:00", step 2 gives "00:30", step 3 gives "01:00", and step 48 gives "23:30".
    ''' </summary>
    Private Sub FillTimeComboBox(ByVal oTimeComboBox As CtlTextEditor)
        Dim oComboBox As ComboBox
        If oTimeComboBox.EditorType = lbeEditorType.ComboBox Then
            oComboBox = CType(oTimeComboBox.EditingControl, ComboBox)

            oComboBox.Items.Clear()

            Dim hour As Integer = 0
            Dim min As Integer = 0
            Dim timeStr As String = ""
            For i As Integer = 1 To 48
                timeStr = Format(hour, "00") & ":" & Format(min, "00")
                oComboBox.Items.Add(timeStr)
                min = min + 30
                If min >= 60 Then
                    min = 0
                    hour = hour + 1
                End If
            Next
            oComboBox = Nothing
        End If
    End Sub

#Region "资料层事件"
    Private Sub AC_AfterAction(ByVal sender As Object, ByVal e As DataAction.CDataActionParams) Handles AC.AfterAction
        ' Does nothing after Cancel. After Modify it loads the product code and name for the
        ' current ProductID. After New it clears the product name.
        If Not (e.ClickButton = lbeButtonType.btCancel) Then
            If e.EditStatus = lbeButtonType.btModify Then
                txtProductID_Validated(sender, Nothing)
            ElseIf e.EditStatus = lbeButtonType.btNew Then
                lblProductName.Text = ""
            End If
        End If
    End Sub

    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
        Select Case e.EditStatus
            Case lbeEditStatus.esNew
                ' Keeps the committed record and sets DataChanged on the table passed to the
                ' constructor, so the holder of that table can see the change.
                m_OldTimeDRecord = CType(AC.TableOperater.CurrentRecord, CTimeFrameDTbl.CTimeFrameDRecord)
                m_TimeFrameDTbl.DataChanged = True

                g_App.AppService.GlobalValue(Me.Name & "StartTime") = txtStartTime.EditorValue
                g_App.AppService.GlobalValue(Me.Name & "EndTime") = txtEndTime.EditorValue

                Me.Close()

            Case lbeEditStatus.esModify
                ' The grid row is updated and the form closed only when a grid row was passed in.
                ' Without one, the form stays open.
                If Not m_GridRow Is Nothing Then

                    m_GridRow.Grid.BeginUpdate()

                    e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
                    ' ProductCode and ProductName are copied from the editors, because
                    ' UpdateGridRowValues fills only the record's own columns.
                    m_GridRow.Item("ProductCode").Value = txtProductCode.Text
                    m_GridRow.Item("ProductName").Value = lblProductName.Text

                    m_GridRow.Grid.EndUpdate(True)

                    e.CloseForm = True
                    MsgBox("时段信息修改成功!")

                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction
        ' The transaction is cancelled while the product code is empty.
        If Len(txtProductCode.Text) < 1 Then
            bCancel = True
            MsgBox("消费项目不能为空！", MsgBoxStyle.Critical)
        End If
    End Sub


    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        e.GetBackGridRow = m_GridRow
    End Sub


    Private Sub AC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AC.Load

    End Sub
#End Region

    Private Sub m_ProductSearch_ExecUserFunc(ByVal sender As Object, ByVal e As Object) Handles m_ProductSearch.ExecUserFunc
        ' The search result is converted to the product ID, and the ID handler then refreshes the
        ' code and name.
        txtProductID.EditorValue = CInt(e)
        txtProductID_Validated(Nothing, Nothing)
    End Sub

    Private Sub txtProductID_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProductID.Validated
        ' Builds a product record in the modified state from the ID text, converted by TxtToNum,
        ' and shows its code and name.
        Dim aRecord As Products.CProductTbl.CProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsModified)

        aRecord.ProductID = CInt(TxtToNum(CStr(txtProductID.EditorValue)))

        '设置productID之后如果调用setkey就会在getdetial的时候按key在getfieldsTable中检索，检索不到返回false退出
        '所以需要下面这句，单独获取detial信息
        aRecord.GetDetail()

        txtProductCode.Text = aRecord.ProductCode
        lblProductName.Text = aRecord.ProductName
    End Sub

#Region "产品Search控件操作"
    Private Sub txtProductCode_btnSearchClickButton() Handles txtProductCode.btnSearchClickButton
        ' The search window is created once and reused on each later click.
        If m_ProductSearch Is Nothing Then
            m_ProductSearch = New frmProductSearch(Me, Enums.lbeProductViewMode.通用消费项目)
        End If

        txtProductCode.ShowInsightWindow(m_ProductSearch)
    End Sub

    Private Sub txtProductCode_TextBoxValidating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtProductCode.TextBoxValidating
        Dim ProductCode As String = txtProductCode.Text
        ' Looks up the product by the typed code, then writes its ID, normalized code and name
        ' back to the editors.
        Dim aRecord As Products.CProductTbl.CProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsModified)

        aRecord.GetDetailExtend(ProductCode)

        txtProductID.EditorValue = aRecord.ProductID
        txtProductCode.Text = aRecord.ProductCode
        lblProductName.Text = aRecord.ProductName
    End Sub

    Private Sub txtProductCode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProductCode.Load

    End Sub
#End Region


End Class
