' Collects a list of member products with counts and validity settings, then hands them to the
' caller as the member grade init table of the args object. On load, the init table's fields are
' bound to the input controls and the grid is built with the table's columns plus a delete button
' column. The user picks a product through the search window, and Add either bumps an existing
' grid row or appends a new one. OK rebuilds the table from the grid rows and closes with
' DialogResult.OK, after which the caller reads MemberBatchOpArgs.
Imports System.ComponentModel
Imports lbBasicFunctions_V1.lbtCommon
Imports beldeLio.lbnCommon
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities
Imports VIPCardLibrary
Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Products.CProductTbl
Imports VIPCardLibrary.Sales
Imports VIPCardLibrary.Sales.CMemberGradeInitTbl

Namespace NSales.NMember
Public Class frmMemberBatchSendCountParam

    ''' <summary>
    ''' This is the caller's own args object from the constructor; this form never creates it, and
    ''' only btnOK_Click writes to it.
    ''' </summary>
    Private m_MemberBatchOpArgs As CMemberBatchOpSendCountArgs
    Public ReadOnly Property MemberBatchOpArgs As CMemberBatchOpSendCountArgs
        Get
            Return m_MemberBatchOpArgs
        End Get
    End Property

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Dim nR As Integer

        ' Clearing first makes the table hold exactly the grid rows and nothing left from Load.
        m_MemberGradeTbl.MemberGradeInitTbl.Rows.Clear()
        Dim oRcd As CMemberGradeInitTblRecord
        ' The date is read once, so every row's cut-off date is computed from the same day even if
        ' the loop runs past midnight.
        Dim dbDate As DateTime = CFormat.CurrentDate()
        For nR = 0 To grd2.Rows.UBound

            oRcd = m_MemberGradeTbl.MemberGradeInitTbl.NewRecord(lbeRecordState.rsAdded)
            ' Values come from the grid row, not the input controls, because the grid holds the
            ' accumulated list.
            oRcd.GetValuesFromGridRow(grd2.Rows(nR), False)
            oRcd.TempCut_Off_Date = oRcd.CalcCut_Off_Date(dbDate)

            m_MemberGradeTbl.MemberGradeInitTbl.Rows.AddObject(oRcd, -1)

        Next

        ' The table object itself is assigned to the args, not a copy of its rows.
        m_MemberBatchOpArgs.MemberGradeInitTbl = m_MemberGradeTbl.MemberGradeInitTbl

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

    Private m_MemberGradeTbl As CMemberGradeTbl = Nothing
    Private m_ProductTbl As CProductTbl = Nothing

    ''' <summary>
    ''' Both tables need g_App. The product table is limited to member-type products.
    ''' </summary>
    Private Sub frmMemberBatchSendCountParam_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        m_MemberGradeTbl = New CMemberGradeTbl(g_App)
        m_ProductTbl = New CProductTbl(g_App, Products.lbeProductType.tProduct_Member, False)

        ' Binding the fields to the controls is what lets GetValuesFromControls in btnAdd_B_Click
        ' read the current inputs.
        With m_MemberGradeTbl.MemberGradeInitTbl.Fields
            .Item("ProductCode").AttachControl(Me.txtProductCode)
            .Item("InitProductValue").AttachControl(Me.txtInitProductValue)
            .Item("PeriodOfValidity").AttachControl(Me.txtPeriodOfValidity_B)
            .Item("ValidityType").AttachControl(Me.txtValidityTypeB)
        End With

        m_MemberGradeTbl.AdjustTabIndex(0)


        ' Count and validity period both start at 1.
        Me.txtInitProductValue.EditorValue = 1
        Me.txtPeriodOfValidity_B.EditorValue = 1


        CGridFormat.InitNetGrid(Me.grd2)
        With m_MemberGradeTbl.MemberGradeInitTbl
            .Rows.Clear()
            ' The table was just cleared, so the grid gets the column layout but no rows.
            .FillGrid(Me.grd2, False)

            OnAfterFilledGrid(Me.grd2)
        End With

    End Sub

    Private Sub OnAfterFilledGrid(oGrid As beldeLio.NetGrid)

        With oGrid
            .BeginUpdate()


            Dim oColumn As ExportedColumn
            ' The button column is added after FillGrid, so it follows all the data columns.
            oColumn = .Columns.Add("DeleteBtn", "删除", 80)

            oColumn.ColumnType = beldeLio.Enums.NetGridColumnType.Button
            Dim oImageList As ImageList = TAppService.gGetImageList(VipCardIcons.lbeMenuImgList.AllIcons)
            oColumn.ButtonImage = oImageList.Images(TAppService.gGetImageKey(VipCardIcons.lbeMenuItemIcon.Delete))
            oImageList = Nothing

            .ExpandLastSecondColumnWidth = True
            .EndUpdate(True)
        End With

    End Sub

    Private WithEvents m_ProductSearch As frmProductSearch

    ''' <summary>
    ''' The search window passes the chosen product ID in e. Key, Text and Tag then carry the ID,
    ''' code and name that btnAdd_B_Click copies into a new grid row.
    ''' </summary>
    Private Sub m_ProductSearch_ExecUserFunc(sender As Object, e As Object) Handles m_ProductSearch.ExecUserFunc
        Dim nKey As Integer = CType(e, Integer)
        Dim oRcd As CProductRecord = m_ProductTbl.NewRecord(lbeRecordState.rsModified)
        oRcd.ProductID = nKey
        oRcd.GetDetail()

        Me.txtProductCode.Key = oRcd.ProductID
        Me.txtProductCode.Text = oRcd.ProductCode
        Me.txtProductCode.Tag = oRcd.ProductName

    End Sub

    Private Sub txtProductCode_btnSearchClickButton() Handles txtProductCode.btnSearchClickButton
        If (m_ProductSearch Is Nothing) Then
            ' The search window is created once and reused on later clicks.
            m_ProductSearch = New frmProductSearch(Me, Enums.lbeProductViewMode.tProductAll)
        End If

        txtProductCode.ShowInsightWindow(m_ProductSearch)

    End Sub

    Private Sub txtProductCode_TextBoxValidating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtProductCode.TextBoxValidating
    End Sub


    ''' <summary>
    ''' Only the args are stored here. The tables stay Nothing until Load runs.
    ''' </summary>
    Public Sub New(eBatchOp As CMemberBatchOpSendCountArgs)

        m_MemberGradeTbl = Nothing
        m_ProductTbl = Nothing
        m_MemberBatchOpArgs = eBatchOp

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    Private Sub btnAdd_B_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd_B.Click
        ' Only the text is checked, but matching an existing row uses Key, which the search sets.
        If Len(Me.txtProductCode.Text) < 1 Then
            MsgBox("请先输入消费项目！", MsgBoxStyle.Critical)
            Return
        End If

        With grd2

            .BeginUpdate()

            ' Any index above -1 means the product is already listed. For example, a row with
            ' count 3 becomes 4, and the count and validity inputs are ignored.
            Dim nR As Integer = Me.pFind(Me.txtProductCode.Key)
            If nR > -1 Then
                Dim oRow = .Rows(nR)

                oRow("InitProductValue").Value += 1

            Else
                Dim oRcd As CMemberGradeInitTblRecord = m_MemberGradeTbl.MemberGradeInitTbl.NewRecord(lbeRecordState.rsAdded)
                oRcd.GetValuesFromControls()
                ' A new row takes its count and validity settings from the bound controls.
                oRcd.TempCut_Off_Date = oRcd.CalcCut_Off_Date(CFormat.CurrentDate())

                Dim oRow = .Rows.Add("")
                oRcd.SetValuesToGridRow(oRow)

                ' The product columns are set after SetValuesToGridRow, so they come from the
                ' search selection.
                oRow("ProductID").Value = Me.txtProductCode.Key
                oRow("ProductCode").Value = Me.txtProductCode.Text
                oRow("ProductName").Value = Me.txtProductCode.Tag

            End If
            .EndUpdate(True)
        End With

    End Sub

    ''' <summary>
    ''' Searches the ProductID column from the first row to the last.
    ''' </summary>
    Private Function pFind(nProductID As Integer) As Integer
        Dim nStartRow As Integer = 0
        Dim nEndRow As Integer = Me.grd2.Rows.UBound
        Return Me.grd2.Find("ProductID", nProductID, nStartRow, nEndRow)
    End Function

    Private Sub txtValidityTypeB_EditorSelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles txtValidityTypeB.EditorSelectedIndexChanged

        ' Period entry is disabled only when the validity type is exactly "永久".
        txtPeriodOfValidity_B.Enabled = (txtValidityTypeB.EditorValue <> "永久")
    End Sub

    Private Sub grd2_CellButtonClick(sender As Object, e As PositionEventArgs) Handles grd2.CellButtonClick
        With grd2
            Dim sColName As String = .Columns(e.ColumnIndex).Name
            Select Case sColName
                Case "DeleteBtn"
                    ' The row is removed only when RowIsValid reports it as valid.
                    If .RowIsValid(e.RowIndex) = True Then
                        .Rows.Remove(e.RowIndex)
                    End If

            End Select
        End With
    End Sub

    Private Sub grd2_CellFormatting(sender As Object, e As NetGridCellFormattingArgs) Handles grd2.CellFormatting
        ' The table is Nothing until Load runs, so formatting events fired earlier change nothing.
        If m_MemberGradeTbl IsNot Nothing Then

            Dim oFld As TField = Nothing
            If m_MemberGradeTbl.MemberGradeInitTbl.Fields.TryGetValue(e.Cell.Column.Name, oFld) Then
                ' Columns backed by a field with combo items show the value returned by
                ' ComboBoxFillItems.GetValue for the stored cell value.
                If oFld.HasComboBoxFillItems Then
                    e.Value = oFld.ComboBoxFillItems.GetValue(e.Value)
                End If
            End If

        End If
    End Sub
End Class
End Namespace
