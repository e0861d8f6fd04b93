' Shows one product record and its child records on a form by binding table fields to editor
' controls. On Load, InitMe runs inside a database task: it attaches the product and mention
' fields to their controls and builds editors for the expand table if there is one. It hides the
' multi-mention tab when the registry does not require it, then loads the record through
' OnProductRecordChanged. Assigning ProductRecord later follows the same path: set the current
' record, create fresh child records, then push values to the controls. The photo handlers move
' image bytes through a file table and capture pictures with a grab dialog.
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Sys
Imports lbBasicFunctions_V1.lbnPotatoShell
Imports beldeLio
Imports beldeLio.lbnCommon
Public Class frmProductViewer
    ''' <summary>
    ''' Can come from the constructor or be created in InitMe when it is Nothing. The ProductRecord
    ''' setter replaces it with the new record's own Table.
    ''' </summary>
    Private m_ProductTbl As CProductTbl = Nothing
    Private m_ProductRecord As CProductTbl.CProductRecord

    Private m_bProductText As Boolean = False
    ''' <summary>
    ''' Child records are rebuilt by pCreateChildRecords for every product shown. The expand record
    ''' stays Nothing when the table has no expand table.
    ''' </summary>
    Private m_ProductDocumentRecord As CProductDocumentTbl.CProductDocumentRecord = Nothing
    Private m_ProductExpandRecord As CProductExpandTbl.CProductExpanRecord = Nothing
    Private m_ProductOverTimeRuleRecord As CProductOverTimeRuleTbl.CProductOverTimeRuleRecord = Nothing

    Private m_ProductMentionRecord As CProductMentionTbl.CProductMentionRecord = Nothing
    ''' <summary>
    ''' Keeps the multi-mention tab after it leaves TabControl1 so FormClosed can dispose it. A page
    ''' no longer in TabPages is not disposed along with the form's controls.
    ''' </summary>
    Private m_RemovedTabPage As TabPage = Nothing
    Public CategoryChanged As Boolean = False

    ''' <summary>
    ''' oProductTbl may be Nothing, but oProductRecord must be set before Load, because
    ''' OnSetValuesToControls calls SetValuesToControls on it.
    ''' </summary>
    Public Sub New(ByVal oProductTbl As CProductTbl, ByVal oProductRecord As CProductTbl.CProductRecord)

        m_ProductTbl = oProductTbl
        m_ProductRecord = oProductRecord
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.KeyPreview = True
    End Sub
    Public Property ProductRecord() As CProductTbl.CProductRecord
        Get
            Return m_ProductRecord
        End Get
        Set(ByVal value As CProductTbl.CProductRecord)
            ' Assigning the record that is already shown returns early, so nothing is reloaded.
            If m_ProductRecord Is value Then
                Exit Property
            End If
            Dim oOldProductRecord As CProductTbl.CProductRecord = m_ProductRecord
            m_ProductRecord = value
            ' The table is taken from the new record so the child tables used next belong to the
            ' same table as the record. For this reason value must not be Nothing.
            m_ProductTbl = m_ProductRecord.Table
            OnProductRecordChanged(oOldProductRecord, m_ProductRecord)
        End Set
    End Property

    ''' <summary>
    ''' The record is made current before child records are created, and controls are filled only
    ''' after that, so the child records and grid follow the new product.
    ''' </summary>
    Private Sub OnProductRecordChanged(ByVal oOldProductRecord As CProductTbl.CProductRecord, _
    ByVal oNewProductRecord As CProductTbl.CProductRecord)

        m_ProductTbl.CurRecord = oNewProductRecord
        pCreateChildRecords(oNewProductRecord)
        OnSetValuesToControls()
    End Sub

    Private Sub frmProductViewer_FormClosed(ByVal sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If m_RemovedTabPage IsNot Nothing Then
            m_RemovedTabPage.Dispose()
            m_RemovedTabPage = Nothing
        End If
    End Sub

    Private Sub frmProductViewer_Load(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles Me.Load
        ' The database task brackets all of InitMe. Finally ends it even if binding or loading
        ' throws. On an error, False is passed to EnabledFormControls and the message is shown.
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

        If m_ProductTbl Is Nothing Then
            m_ProductTbl = New CProductTbl(g_App, lbeProductType.Sold, False)
        End If

        ' Caching is switched off on the product and mention tables before any field is bound.
        m_ProductTbl.StopUsingCache = True
        m_ProductTbl.ProductMentionTbl.StopUsingCache = True

        Dim oFields As lbDataAccessHelper.lbnDataAccess.TFieldList

        oFields = m_ProductTbl.Fields
        oFields("ProductCode").AttachControl(txtProductCode)
        oFields("ProductName").AttachControl(txtProductName)

        oFields("CategoryID").AttachControl(txtCategoryID)

        oFields("ShortCut").AttachControl(txtShortCut)
        oFields("Specification").AttachControl(txtSpecification)
        oFields("ABC").AttachControl(txtABC)
        oFields("UnitID").AttachControl(txtUnitID)

        oFields("PurchasePrice").AttachControl(txtPurchasePrice)
        oFields("SalePrice").AttachControl(txtSalePrice)
        oFields("SalePrice1").AttachControl(txtSalePrice1)
        oFields("SalePrice2").AttachControl(txtSalePrice2)
        oFields("SafetyStockLevel").AttachControl(txtSafetyStockLevel)
        oFields("ProductNote").AttachControl(txtProductNote)

        oFields("SP_IsSpecialProduct").AttachControl(txtSP_IsSpecialProduct)
        oFields("SP_SpecialPrice").AttachControl(txtSP_SpecialPrice)
        oFields("AllowDiscount").AttachControl(txtSP_AllowDiscount)
        oFields("AllowScore").AttachControl(txtSP_AllowScore)
        oFields("PhotoFileID").AttachControl(txtPhotoFileID)
        ' The same variable is reused for the mention table's fields.
        oFields = Nothing

        oFields = m_ProductTbl.ProductMentionTbl.Fields
        oFields("MentionName").AttachControl(txtMentionName)
        oFields("DeductFromTotal").AttachControl(txtDeductFromTotal)
        oFields("MentionType").AttachControl(txtMentionType)
        oFields("MentionValue").AttachControl(txtMentionValue)
        oFields("MentionValue2").AttachControl(txtMentionValue2)
        oFields = Nothing

        If m_ProductTbl.HasExpandTable Then
            m_ProductTbl.ExpandTable.CreateEditorControls(tabPageExpand, False, 6)
        End If
        CGridFormat.InitNetGrid(grdProductMention)

        '单步提成也可以直接用
        If Not g_App.RegistryInfo.MustMultiMention Then
            ' The tab reference is kept before removal so FormClosed can still dispose it.
            m_RemovedTabPage = tabPageMultiMention
            TabControl1.TabPages.Remove(tabPageMultiMention)
        End If

        ' The second mention value editor is shown only for the service profession setting.
        If g_App.RegistryInfo.IsServiceProfession Then
            txtMentionValue2.Visible = True
        Else
            txtMentionValue2.Visible = False
        End If

        ' Nothing stands for the old record on the first load.
        OnProductRecordChanged(Nothing, m_ProductRecord)
    End Sub

    Private Sub pCreateChildRecords(ByVal oProductRecord As CProductTbl.CProductRecord)
        m_ProductTbl.CurRecord = oProductRecord

        ' Each call creates new records in added state and replaces those built for the previous
        ' product.
        m_ProductDocumentRecord = DirectCast(m_ProductTbl.DocumentTbl.NewRecord(lbeRecordState.rsAdded), CProductDocumentTbl.CProductDocumentRecord)
        If m_ProductTbl.HasExpandTable Then
            m_ProductExpandRecord = DirectCast(m_ProductTbl.ExpandTable.NewRecord(lbeRecordState.rsAdded), CProductExpandTbl.CProductExpanRecord)
        End If
        m_ProductOverTimeRuleRecord = DirectCast(m_ProductTbl.OverTimeRule.NewRecord(lbeRecordState.rsAdded), CProductOverTimeRuleTbl.CProductOverTimeRuleRecord)
        m_ProductMentionRecord = DirectCast(m_ProductTbl.ProductMentionTbl.NewRecord(lbeRecordState.rsAdded), CProductMentionTbl.CProductMentionRecord)
    End Sub

    Private Sub OnSetValuesToControls()
        m_ProductRecord.SetValuesToControls()
        ' Document and expand details are loaded with GetDetail before their values are pushed to
        ' the controls. The mention grid is filled after that.
        m_ProductDocumentRecord.GetDetail()
        If m_ProductTbl.HasExpandTable Then
            m_ProductExpandRecord.GetDetail()
        End If

        m_ProductDocumentRecord.SetValuesToControls()
        If m_ProductTbl.HasExpandTable Then
            m_ProductExpandRecord.SetValuesToControls()
        End If

        m_ProductTbl.ProductMentionTbl.FillGrid(grdProductMention, False)
        AfterFillGrid(m_ProductTbl.ProductMentionTbl, grdProductMention)
        m_ProductMentionRecord.SetValuesToControls()

    End Sub
    ''' <summary>
    ''' NetGrid在填充完数据后生发
    ''' </summary>
    Protected Sub AfterFillGrid(ByVal oTable As TDetailTable, ByVal oGrid As beldeLio.NetGrid)
        ' Wrapping the change in BeginUpdate and EndUpdate hides the row headers in a single
        ' repaint.
        oGrid.BeginUpdate()
        oGrid.RowHeaders.Visible = False
        oGrid.EndUpdate(True)
    End Sub

    ''' <summary>
    ''' Turns the editor's displayed text back into a key through the CategoryID field's combo
    ''' items, then stores it as the record's CategoryID.
    ''' </summary>
    Private Sub txtCategoryID_EditorSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim eCategoryType As lbeCategoryType

        With m_ProductRecord
            .CategoryID = m_ProductTbl.Fields("CategoryID").ComboBoxFillItems.GetKey(CStr(txtCategoryID.EditorValue))
            eCategoryType = .GetCategoryRecord().CategoryType
        End With
    End Sub

    ''' <summary>
    ''' A grid cell whose column name matches a mention field with combo items shows the item text
    ''' instead of the stored number. For example, a stored 2 is shown as the text listed for key 2.
    ''' The cell value must convert with CInt.
    ''' </summary>
    Private Sub grdProductMention_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs) Handles grdProductMention.CellFormatting
        Dim oField As TField

        If m_ProductTbl IsNot Nothing Then
            oField = Nothing
            If m_ProductTbl.ProductMentionTbl.Fields.TryGetValue(e.Cell.Column.Name, oField) Then
                If oField.HasComboBoxFillItems Then
                    e.Value = oField.ComboBoxFillItems.GetValue(CInt(e.Value))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A FileID of zero or less skips the lookup. Either that or a failed GetDetail returns no
    ''' bytes and an empty title.
    ''' </summary>
    Private Sub txtPhotoFileID_ReadFileBodyEvent(ByVal sender As Object, ByVal e As CReadImageFileBodyArgs)
        Dim oTable As CFileTbl
        Dim oRecord As CFileTbl.CFileRecord

        oTable = New CFileTbl(g_App)
        oRecord = DirectCast(oTable.NewRecord(lbeRecordState.rsModified), CFileTbl.CFileRecord)
        oRecord.FileID = e.FileID
        If oRecord.FileID > 0 AndAlso oRecord.GetDetail Then
            e.FileBytes = oRecord.FileBody
            e.FileTitle = oRecord.FileTitle
        Else
            e.FileBytes = Nothing
            e.FileTitle = ""
        End If
    End Sub

    ''' <summary>
    ''' A FileID of 0 always means a new file. Any other ID is marked modified only if it exists,
    ''' otherwise it is added too. After SubmitExtend the record's FileID is copied back to
    ''' e.rtFileID. For example, a call with rtFileID 0 returns whatever ID the submit left on the
    ''' record.
    ''' </summary>
    Private Sub txtPhotoFileID_WriteFileBodyEvent(ByVal sender As Object, ByVal e As CWriteImageFileBodyArgs)
        Dim oTable As CFileTbl
        Dim oRecord As CFileTbl.CFileRecord

        oTable = New CFileTbl(g_App)
        oRecord = DirectCast(oTable.NewRecord(lbeRecordState.rsAdded), CFileTbl.CFileRecord)
        oRecord.FileID = e.rtFileID
        If oRecord.FileID = 0 Then
            oRecord.SetAdded()
        ElseIf oRecord.CheckExist(True) Then
            oRecord.SetModified()
        Else
            oRecord.SetAdded()
        End If
        oRecord.FileBody = e.FileBytes
        oRecord.FileTitle = e.FileTitle
        oRecord.SubmitExtend(True)
        e.rtFileID = oRecord.FileID
    End Sub

    ''' <summary>
    ''' Every grab reuses the same bitmap and JPEG names under DocPath. On OK only the JPEG path is
    ''' handed back, any other result cancels, and the dialog is disposed in every case.
    ''' </summary>
    Private Sub txtPhotoFileID_GrabImageEvent(ByVal sender As System.Object, ByVal e As CGrabImageArgs) Handles txtPhotoFileID.GrabImageEvent
        Dim oDialog As VIPCardHardwareLib.lbnDevices.WinVideo.frmGrapImage
        Dim sImageFileName As String
        Dim sPhotoFileName As String

        sImageFileName = SafePath(g_App.FileManager.DocPath) & "GrabImage.bmp"
        sPhotoFileName = SafePath(g_App.FileManager.DocPath) & "PhotoImage.Jpg"
        oDialog = New VIPCardHardwareLib.lbnDevices.WinVideo.frmGrapImage(sImageFileName, sPhotoFileName)
        Try
            If oDialog.ShowDialog = DialogResult.OK Then
                e.FileName = sPhotoFileName
                e.Cancel = False
            Else
                e.Cancel = True
            End If
        Finally
            oDialog.Dispose()
        End Try
    End Sub
    Private Sub txtPurchasePrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtProductName_EditorTextChanged(ByVal sender As Object, _
                                                   ByVal e As System.EventArgs)

    End Sub


    Private Sub txtProductName_EditorKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    End Sub


    Private Sub btnCategoryID_LinkClicked(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub

    Private Sub btnUnitID_LinkClicked(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub

    Private Sub txtPhotoFileID_AfterLoadFileEvent(ByVal sender As System.Object, _
    ByVal e As lbDataAccessHelper.lbnDataAccess.CFileNameArgs)

    End Sub


End Class
