' Loads or starts the parameter record for one shop and shapes the detail grids shown with it.
' StartModify builds a record for the given shop ID and checks whether one is already stored. A
' stored record is put in modify mode and its details are loaded; otherwise it is put in new mode.
' Either way the record becomes the table's current record and its values are pushed to the
' controls. AfterFillGrid then adds a delete button column to each detail grid, and for the member
' management fee table it hides all other columns behind one description column.
Imports lbnDataAccess = lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Public Class TShopParamOp
    Inherits TOneToMultiDataOp
    Public Sub New(ByVal oTable As VIPCardLibrary.Sales.CShopParameterTbl)
        MyBase.New(oTable)
    End Sub

    Public Overrides Function StartModify(ByVal ParamArray arrParam() As Object) As lbnDataAccess.TRecordBase
        With Me
            ' The first parameter is read as text and run through TxtToNum before CInt, so "15"
            ' becomes shop ID 15.
            Dim lngID As Integer = CInt(TxtToNum(CStr(arrParam(0))))
            ' The record is always created as added; its real state is set only after the
            ' existence check below.
            .m_MainTableRecord = CType(.m_MainTable.NewRecord(lbnDataAccess.lbeRecordState.rsAdded), VIPCardLibrary.TVIPCardRecord)
            Dim curRecord As VIPCardLibrary.Sales.CShopParameterTbl.CShopParameterRecord = CType(.m_MainTableRecord, VIPCardLibrary.Sales.CShopParameterTbl.CShopParameterRecord)
            curRecord.ShopID = lngID
            If curRecord.CheckExist(True) Then
                curRecord.SetModified()
                .m_EditStatus = lbnDataAccess.lbeEditStatus.esModify
                curRecord.GetDetail()
            Else
                curRecord.SetAdded()
                .m_EditStatus = lbnDataAccess.lbeEditStatus.esNew
            End If
            ' The record must be current on the table before OnStartModify runs and before values
            ' are copied to the controls.
            .m_MainTable.CurRecord = .m_MainTableRecord
            .m_UpdatingGridRow = Nothing
            .OnStartModify(.m_MainTableRecord)

            .m_MainTableRecord.SetValuesToControls()
            Return m_MainTableRecord
        End With
    End Function

    Public Overrides Sub OnStartModify(ByVal oModifiedRecord As VIPCardLibrary.TVIPCardRecord)

    End Sub
    Public ReadOnly Property OpRecord() As VIPCardLibrary.Sales.CShopParameterTbl.CShopParameterRecord
        Get
            Return CType(m_MainTableRecord, VIPCardLibrary.Sales.CShopParameterTbl.CShopParameterRecord)
        End Get
    End Property
    Protected Overrides Sub AfterFillGrid(ByVal oTable As VIPCardLibrary.TDetailTable, ByVal oGrid As beldeLio.NetGrid)
        MyBase.AfterFillGrid(oTable, oGrid)
        Dim col As lbnCommon.ExportedColumn

        With oGrid
            .BeginUpdate()
            If oTable.TableName = "Sales_MemberManagementFee" Then
                ' Hides each column the base fill created, indexes 0 through UBound.
                For i As Integer = 0 To .Columns.UBound
                    .Columns(i).Visible = False
                Next
                col = .Columns.Add("spDescription", "描述", 100)
                ' Gives the description the width left after the 80-wide button column and one row
                ' height, so a 500-wide grid with 20-high rows gets 400.
                col.Width = .Width - 80 - .Rows.DefaultRowHeight
                col = .Columns.Add("DeleteBtn", "删除", 80)
                col.ColumnType = Enums.NetGridColumnType.Button
                Dim oImgLst As ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
                col.ButtonImage = oImgLst.Images(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))
                oImgLst = Nothing
            Else
                col = .Columns.Add("DeleteBtn", "删除", 80)
                col.ColumnType = Enums.NetGridColumnType.Button
                Dim oImgLst As ImageList = TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
                col.ButtonImage = oImgLst.Images(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))
                oImgLst = Nothing
            End If

            .ExpandLastSecondColumnWidth = True
            ' Ends the update opened by BeginUpdate above, after every column change.
            .EndUpdate(True)
        End With
    End Sub
End Class
