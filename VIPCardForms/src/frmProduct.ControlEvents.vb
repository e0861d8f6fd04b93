' Loads, edits and saves the parts of a product that sit outside the main record: the document
' record, the optional expand record, and two detail grids for overtime rules and product
' mentions. It also handles photo file storage, camera capture and the category and unit lookup
' lists. OnSetValuesToControls fills controls and grids from the records and then clears the
' DataChanged flags. After that, the add and delete handlers set a flag whenever a grid is edited.
' OnSaveChildRecords reads controls and grids back into the tables and writes each detail table
' only when its flag is set.
Imports VIPCardLibrary.Sys
Imports VIPCardLibrary.Sys.CFileTbl
Imports VIPCardLibrary.Sys.CFileTbl.CFileRecord

Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Products.CReservation
Imports VIPCardLibrary.Consume
Imports VIPCardLibrary.Finance
Imports VIPCardLibrary.Products.CResource
Imports VIPCardLibrary.Products.CResource.CAreaTbl.CAreaRecord
Imports VIPCardLibrary.Products.CResource.CResourceTbl
Imports VIPCardLibrary.Products.CResource.CResourceTbl.CResourceRecord
Imports VIPCardLibrary.Products.CResource.CSeatTbl
Imports VIPCardLibrary.Products.CResource.CSeatTbl.CSeatRecord
Imports VIPCardLibrary.Products.CResource.CSeatStatusTbl
Imports VIPCardLibrary.Products.CResource.CSeatTypeTbl
Imports VIPCardLibrary.Products.CProductExpandTbl
Imports VIPCardLibrary.Products.CProductExpandTbl.CProductExpanRecord
Imports VIPCardLibrary.Products.CProductDocumentTbl
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities

Imports VIPCardHardwareLib.lbnDevices.WinVideo
Imports VIPCardLibrary.Products.CProductTbl

Imports VIPCardHardwareLib
Imports VIPCardLibrary.Products.CProductMentionTbl
Imports VIPCardLibrary.Products.CProductTbl.CProductRecord
Imports VIPCardLibrary.Products.CProductOverTimeRuleTbl
Imports VIPCardLibrary.Products.CProductOverTimeRuleTbl.CProductOverTimeRuleRecord


Partial Public Class frmProduct
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every editor and grid is read back into its record or table before any submit below runs, so
    ''' each submit sees current values. Reading happens on every save, but the document and detail
    ''' tables are written only when DataChanged is set.
    ''' </summary>
    Private Sub OnSaveChildRecords()

        '保存非栏目内容
        m_ProductDocumentRecord.GetValuesFromControls()

        '保存栏目内容
        If m_ProductTbl.HasExpandTable() Then
            ' HasExpandTable guards both this read and the submit below, because the expand record
            ' is used only when the product table has an expand table.
            m_ProductExpandRecord.GetValuesFromControls()
        End If

        ' LoadFromGrid rebuilds the rule rows from what the grid currently shows. SetLineNumbers
        ' then numbers them in grid order, so rows deleted from the grid leave no gaps.
        m_ProductTbl.OverTimeRule.LoadFromGrid(grdOverTime)
        m_ProductTbl.OverTimeRule.SetLineNumbers()

        m_ProductTbl.ProductMentionTbl.LoadFromGrid(grdProductMention)
        m_ProductTbl.ProductMentionTbl.SetLineNumbers()


        ' The flag is reset after submitting, so a second save with no further edits does not
        ' submit the document again.
        If m_ProductTbl.DocumentTbl.DataChanged Then
            m_ProductDocumentRecord.SubmitExtend()
            m_ProductTbl.DocumentTbl.DataChanged = False
        End If

        ' Unlike the other child records, the expand record has no DataChanged check and is
        ' submitted on every save when present.
        If m_ProductTbl.HasExpandTable() Then
            m_ProductExpandRecord.SubmitExtend()
        End If

        ' The owner's existing rows go through PutToRecycleByOwner first, and only then does
        ' SaveAllRecords write the rows just loaded from the grid.
        If m_ProductTbl.OverTimeRule.DataChanged = True Then
            m_ProductTbl.OverTimeRule.PutToRecycleByOwner()
            m_ProductTbl.OverTimeRule.SaveAllRecords()
            m_ProductTbl.OverTimeRule.DataChanged = False
        End If

        If m_ProductTbl.ProductMentionTbl.DataChanged = True Then
            m_ProductTbl.ProductMentionTbl.PutToRecycleByOwner()
            m_ProductTbl.ProductMentionTbl.SaveAllRecords()
            m_ProductTbl.ProductMentionTbl.DataChanged = False
        End If

        ' Inventory is written only when StopProductInventory is above zero and the inventory box
        ' is visible. GetDetail on a record keyed by product and the user's shop decides whether
        ' the row is marked modified (found) or added (not found).
        If g_App.RegistryInfo.StopProductInventory > 0 AndAlso txtProductInventory.Visible = True Then
            Dim oProductInventoryTbl As New CProductInventoryTbl(g_App)
            Dim ProductInventoryRecord As CProductInventoryTbl.CProductInventoryRecord
            ProductInventoryRecord = CType(oProductInventoryTbl.NewRecord(lbeRecordState.rsAdded), CProductInventoryTbl.CProductInventoryRecord)

            ProductInventoryRecord.ProductID = CType(AC.TableOperater.CurrentRecord, CProductRecord).ProductID
            ProductInventoryRecord.ShopID = g_App.CurrentUser.OpShopID
            If ProductInventoryRecord.GetDetail Then
                ProductInventoryRecord.SetModified()
            Else
                ProductInventoryRecord.SetAdded()
            End If

            ' The quantity is submitted only when the field's OldValue differs from the editor.
            ' For example, a stored 10 with the editor at 10 writes nothing, while an editor value
            ' of 12 sets Quantity to 12 and submits it.
            If oProductInventoryTbl.Fields("Quantity").OldValue <> txtProductInventory.EditorNumericValue Then
                ProductInventoryRecord.Quantity = txtProductInventory.EditorNumericValue
                ProductInventoryRecord.SubmitExtend(False)
            End If
        End If


    End Sub

    ''' <summary>
    ''' The records are loaded with GetDetail before SetValuesToControls, since the controls show
    ''' whatever the records hold. Each FillGrid is followed by AfterFillGrid to add the extra
    ''' columns. The flags are cleared last, so the form starts unchanged and only later edits mark
    ''' a table for saving.
    ''' </summary>
    Private Sub OnSetValuesToControls()

        m_ProductDocumentRecord.GetDetail()
        If m_ProductTbl.HasExpandTable() Then
            m_ProductExpandRecord.GetDetail()
        End If
        '设置非扩展栏目值
        m_ProductDocumentRecord.SetValuesToControls()

        '栏目
        If m_ProductTbl.HasExpandTable() Then
            m_ProductExpandRecord.SetValuesToControls()
        End If

        m_ProductTbl.OverTimeRule.FillGrid(grdOverTime)
        AfterFillGrid(m_ProductTbl.OverTimeRule, grdOverTime)

        m_ProductTbl.ProductMentionTbl.FillGrid(grdProductMention)
        AfterFillGrid(m_ProductTbl.ProductMentionTbl, grdProductMention)

        m_ProductMentionRecord.SetValuesToControls()

        m_ProductTbl.DocumentTbl.DataChanged = False
        m_ProductTbl.OverTimeRule.DataChanged = False
        m_ProductTbl.ProductMentionTbl.DataChanged = False

    End Sub

    ''' <summary>
    ''' Shapes a grid right after it is filled. For the overtime grid it hides every data column and
    ''' adds one description column, whose text is produced by grdOverTime_CellFormatting. Every
    ''' grid then gets a delete button column.
    ''' </summary>
    Protected Sub AfterFillGrid(ByVal oTable As VIPCardLibrary.TDetailTable, ByVal oGrid As beldeLio.NetGrid)

        oGrid.BeginUpdate()

        oGrid.RowHeaders.Visible = False
        Dim oCol As beldeLio.lbnCommon.ExportedColumn
        If oGrid.Name = grdOverTime.Name Then
            For Ct As Integer = 0 To oGrid.Columns.UBound
                oGrid.Columns(Ct).Visible = False
            Next
            oCol = oGrid.Columns.Add("spDescription", "超时计费规则（不设置则按比例计算）", 100)
            ' The description column fills the grid width minus the 80-wide delete column, a
            ' row-height margin and 5. For example, a 500-wide grid with a 20 default row height
            ' gives 500 - 80 - 20 - 5 = 395.
            oCol.Width = oGrid.Width - 80 - oGrid.Rows.DefaultRowHeight - 5
            oGrid.ColumnHeaders(oCol.Index()).HorizontalAlignment = beldeLio.Enums.HorizontalAlignment.Left

        End If

        ' This column is added after the description column. grdOverTime_CellFormatting depends on
        ' that order, because it targets UBound - 1, the column just before this one.
        oCol = oGrid.Columns.Add("DeleteBtn", "删除", 80)
        oCol.ColumnType = beldeLio.Enums.NetGridColumnType.Button

        Dim oImgList As ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
        oCol.ButtonImage = oImgList.Images(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))
        oImgList = Nothing

        oGrid.ExpandLastSecondColumnWidth = True
        oGrid.EndUpdate()

    End Sub
    Private Sub txtPurchasePrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPurchasePrice.Load

    End Sub
    Private Sub txtProductDocument_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        '用于检测输入文字信息

        m_ProductTbl.DocumentTbl.DataChanged = True

    End Sub

    ''' <summary>
    ''' Only a key press sets this flag, so the shortcut is regenerated when the user types and not
    ''' when the name is set in code.
    ''' </summary>
    Private Sub txtProductName_EditorKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtProductName.EditorKeyPress
        '标准行为，用户修改内容
        m_bProductText = True
    End Sub

    ''' <summary>
    ''' The flag is consumed by the first text change after a key press. The shortcut becomes
    ''' ChineseSpell's spelling of MyLeft(name, 50).
    ''' </summary>
    Private Sub txtProductName_EditorTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProductName.EditorTextChanged
        If m_bProductText Then
            Dim sFullSpell As String
            sFullSpell = CType(txtProductName.EditorValue, String)
            txtShortCut.Text = beldeLio.lbnUtilities.ChineseSpell.Default.GetChsSpell(MyLeft(sFullSpell, 50))
            m_bProductText = False
        End If
    End Sub


    ''' <summary>
    ''' Does nothing without a current record. Otherwise it stores the selected category key on the
    ''' record. An OverTime category enables the overtime group and disables the stock level and
    ''' inventory editors; any other category does the reverse.
    ''' </summary>
    Private Sub txtCategoryID_EditorSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCategoryID.EditorSelectedIndexChanged
        If Not AC.TableOperater.CurrentRecord Is Nothing Then
            With CType(AC.TableOperater.CurrentRecord, CProductRecord)
                .CategoryID = m_ProductTbl.Fields("CategoryID").ComboBoxFillItems.GetKey(CType(txtCategoryID.EditorValue, String))
                Dim eType As lbeCategoryType = .GetCategoryRecord.CategoryType
                If eType = lbeCategoryType.OverTime Then
                    GroupBoxOverTime.Enabled = True
                    txtSafetyStockLevel.Enabled = False
                    txtProductInventory.Enabled = False

                Else
                    GroupBoxOverTime.Enabled = False
                    txtSafetyStockLevel.Enabled = True
                    txtProductInventory.Enabled = True
                End If
            End With
        End If
    End Sub


    ''' <summary>
    ''' Builds a rule record from the entry controls and appends it as a grid row. Saving happens
    ''' only in OnSaveChildRecords, which reloads the table from the grid, so this only marks the
    ''' table changed.
    ''' </summary>
    Private Sub btnWholeOrderAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWholeOrderAdd.Click
        With grdOverTime
            Dim oRecord As CProductOverTimeRuleRecord
            oRecord = CType(m_ProductTbl.OverTimeRule.NewRecord(lbeRecordState.rsAdded), CProductOverTimeRuleRecord)
            oRecord.GetValuesFromControls()

            .BeginUpdate()
            Dim oGridRow As beldeLio.lbnCommon.ExportedRow
            oGridRow = .Rows.Add("")
            oRecord.SetValuesToGridRow(oGridRow)

            .EndUpdate()

            m_ProductTbl.OverTimeRule.DataChanged = True
        End With
    End Sub

    ''' <summary>
    ''' Same pattern as the overtime add: the mention record is copied into a new grid row and the
    ''' table is flagged for OnSaveChildRecords.
    ''' </summary>
    Private Sub btnAddProductMention_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddProductMention.Click
        With grdProductMention
            Dim oRecord As CProductMentionRecord
            oRecord = CType(m_ProductTbl.ProductMentionTbl.NewRecord(lbeRecordState.rsAdded), CProductMentionRecord)
            oRecord.GetValuesFromControls()

            .BeginUpdate()
            Dim oGridRow As beldeLio.lbnCommon.ExportedRow
            oGridRow = .Rows.Add("")
            oRecord.SetValuesToGridRow(oGridRow)

            .EndUpdate()

            m_ProductTbl.ProductMentionTbl.DataChanged = True
        End With
    End Sub

    ''' <summary>
    ''' Only the DeleteBtn column reacts, and only for a valid row. Removing the grid row is enough,
    ''' because the table is rebuilt from the grid at save.
    ''' </summary>
    Private Sub grdOverTime_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grdOverTime.CellButtonClick
        With grdOverTime
            Dim sCol As String = .Columns(e.ColumnIndex).Name
            Select Case sCol
                Case "DeleteBtn"
                    '删除按钮
                    If .RowIsValid(e.RowIndex) Then
                        .Rows.Remove(e.RowIndex)
                        m_ProductTbl.OverTimeRule.DataChanged = True
                    End If
            End Select

        End With
    End Sub

    ''' <summary>
    ''' Same delete behaviour as the overtime grid, applied to the mention table's flag.
    ''' </summary>
    Private Sub grdProductMention_CellButtonClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grdProductMention.CellButtonClick
        With grdProductMention
            Dim sCol As String = .Columns(e.ColumnIndex).Name
            Select Case sCol
                Case "DeleteBtn"
                    '删除按钮
                    If .RowIsValid(e.RowIndex) Then
                        .Rows.Remove(e.RowIndex)
                        m_ProductTbl.ProductMentionTbl.DataChanged = True
                    End If
            End Select

        End With
    End Sub

    ''' <summary>
    ''' Fills the description column from the two hidden code columns. Each integer code is turned
    ''' into its combo display text, and the two texts are joined into one sentence. For example,
    ''' display values A and B give "不足A 个周期, 按B 个周期计算".
    ''' </summary>
    Private Sub grdOverTime_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdOverTime.CellFormatting
        With grdOverTime
            If e.ColumnIndex = .Columns.UBound() - 1 Then
                With .Rows(e.RowIndex)
                    Dim sLessThanTimePeriod, sChargeTimePeriod As String
                    sLessThanTimePeriod = m_ProductTbl.OverTimeRule.Fields("LessThanTimePeriod").ComboBoxFillItems.GetValue(CInt(.Item("LessThanTimePeriod").Value))
                    sChargeTimePeriod = m_ProductTbl.OverTimeRule.Fields("ChargeTimePeriod").ComboBoxFillItems.GetValue(CInt(.Item("ChargeTimePeriod").Value))
                    e.Value = "不足" & sLessThanTimePeriod & " 个周期, 按" & sChargeTimePeriod & " 个周期计算"

                End With
            End If
        End With
    End Sub

    ''' <summary>
    ''' Any column whose name matches a mention field that has combo items shows the display text
    ''' instead of the stored integer code. Other columns, such as DeleteBtn, keep their value, and
    ''' nothing is formatted while m_ProductTbl is Nothing.
    ''' </summary>
    Private Sub grdProductMention_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grdProductMention.CellFormatting
        If m_ProductTbl Is Nothing = False Then
            Dim oField As TField = Nothing
            If m_ProductTbl.ProductMentionTbl.Fields.TryGetValue(e.Cell.Column.Name, oField) Then
                If oField.HasComboBoxFillItems Then
                    e.Value = oField.ComboBoxFillItems.GetValue(CInt(e.Value))
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Loading a new photo marks the product table changed so it is included in the next save.
    ''' </summary>
    Private Sub txtPhotoFileID_AfterLoadFileEvent(ByVal sender As System.Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CFileNameArgs) Handles txtPhotoFileID.AfterLoadFileEvent
        m_ProductTbl.DataChanged = True
    End Sub


    ''' <summary>
    ''' Supplies the stored bytes and title for a file id. Because AndAlso short-circuits, an id of
    ''' zero or less skips GetDetail. That case, or a failed GetDetail, returns Nothing bytes and an
    ''' empty title.
    ''' </summary>
    Private Sub txtPhotoFileID_ReadFileBodyEvent(ByVal sender As System.Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CReadImageFileBodyArgs) Handles txtPhotoFileID.ReadFileBodyEvent
        Dim tblFile As New CFileTbl(g_App)
        Dim recFile As CFileRecord
        Dim bGetFileOK As Boolean
        recFile = CType(tblFile.NewRecord(lbeRecordState.rsAdded), CFileRecord)
        recFile.FileID = e.FileID
        bGetFileOK = (recFile.FileID > 0 AndAlso recFile.GetDetail)
        If bGetFileOK Then
            e.FileBytes = recFile.FileBody
            e.FileTitle = recFile.FileTitle
        Else
            e.FileBytes = Nothing
            e.FileTitle = ""
        End If
    End Sub

    ''' <summary>
    ''' An id of 0 is always added. A nonzero id is modified if CheckExist finds it and added
    ''' otherwise. The id read back after SubmitExtend is returned, so the control keeps the id of a
    ''' newly added file.
    ''' </summary>
    Private Sub txtPhotoFileID_WriteFileBodyEvent(ByVal sender As System.Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CWriteImageFileBodyArgs) Handles txtPhotoFileID.WriteFileBodyEvent
        Dim tblFile As New CFileTbl(g_App)
        Dim recFile As CFileRecord
        recFile = CType(tblFile.NewRecord(), CFileRecord)
        recFile.FileID = e.rtFileID
        If recFile.FileID = 0 Then
            recFile.SetAdded()
        ElseIf recFile.CheckExist Then
            recFile.SetModified()
        Else
            recFile.SetAdded()
        End If
        recFile.FileBody = CType(e.FileBytes, Byte())
        recFile.FileTitle = e.FileTitle
        recFile.SubmitExtend()
        e.rtFileID = recFile.FileID
    End Sub

    ''' <summary>
    ''' The capture dialog works with two fixed file names under DocPath. On OK the control receives
    ''' the JPG name; any other result cancels. The dialog is disposed on both paths.
    ''' </summary>
    Private Sub txtPhotoFileID_GrabImageEvent(ByVal sender As System.Object, ByVal e As lbDataAccessHelper.lbnDataAccess.CGrabImageArgs) Handles txtPhotoFileID.GrabImageEvent
        Dim sTmpFileName As String = SafePath(g_App.FileManager.DocPath) & "GrabImage.bmp"
        Dim sFileName As String = SafePath(g_App.FileManager.DocPath) & "PhotoImage.Jpg"

        Dim frmGrab As New VIPCardHardwareLib.lbnDevices.WinVideo.frmGrapImage(sTmpFileName, sFileName)

        If frmGrab.ShowDialog = DialogResult.OK Then
            e.FileName = sFileName
            e.Cancel = False
        Else
            e.Cancel = True
        End If
        frmGrab.Dispose()
    End Sub

    ''' <summary>
    ''' The category combo items are reloaded, and CategoryChanged set, only when
    ''' gProductCategChanged reports an edit made in the list dialog.
    ''' </summary>
    Private Sub btnCategoryID_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btnCategoryID.LinkClicked
        Dim oCategoryList As frmProductCategoryList = New frmProductCategoryList()
        oCategoryList.ShowDialog()
        If g_App.ObjectManager.EnumComboItems.gProductCategChanged Then
            CategoryChanged = True
            m_ProductTbl.Fields("CategoryID").RefreshComboBoxFillItems(m_ProductTbl.CategIDComboBoxFillItems)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the category link, the unit combo items are reloaded every time the unit list dialog
    ''' closes, whether or not anything was edited.
    ''' </summary>
    Private Sub btnUnitID_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles btnUnitID.LinkClicked
        Dim oUnitList As frmUnitList = New frmUnitList
        oUnitList.ShowDialog()
        m_ProductTbl.Fields("UnitID").RefreshComboBoxFillItems(m_ProductTbl.UnitIDComboBoxFillItems)
    End Sub

    Private Sub AC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AC.Load

    End Sub

    Private Sub txtPhotoFileID_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPhotoFileID.Load

    End Sub
End Class
