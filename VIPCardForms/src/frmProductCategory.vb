' Edits a product category in new, modify or search mode: each category field is bound to a text
' editor and driven through the AC data-action control, with a shop picker whose selections are
' stored as the category's shop list. On load, InitMe runs inside a database task, binds the
' fields and starts the requested action. AC_AfterAction then fills the shop picker,
' AC_AfterUpdate saves changed shop selections, and AC_AfterCommitTransaction refreshes the
' caller's grid row or flags category combo lists as changed. The shop picker is enabled only
' while the AllowShopLimited editor's value is above zero.
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports lbDataAccessHelper.lbnUtilities
Imports VIPCardLibrary

Imports VIPCardLibrary.Products
Imports VIPCardLibrary.Sales
Imports VIPCardHardwareLib
Imports lbDataAccessHelper
''' <summary>
''' 产品类别
''' </summary>
''' <remarks></remarks>
Public Class frmProductCategory

#Region " Windows 窗体设计器生成的代码 "

	''' <summary>
	''' In modify mode the commit handler calls m_GridRow.Grid, so callers opening a modify form
	''' pass the grid row being edited; the row is also handed back to AC through
	''' GetBackRecordEvent.
	''' </summary>
	Public Sub New(ByVal oProductCategoryTbl As CProductCategoryTbl, ByVal e As lbeEditStatus, _
	 Optional ByVal oGridRow As beldeLio.lbnCommon.ExportedRow = Nothing)
        MyBase.New()

		m_CurAction = e
		m_GridRow = oGridRow

		m_ProductCategoryTbl = oProductCategoryTbl
        '此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call
        Me.KeyPreview = True
	End Sub

	''' <summary>
	''' Leaves m_ProductCategoryTbl Nothing, so InitMe builds a new table, and does not set
	''' KeyPreview, so Escape reaches the form only when no control handles it first.
	''' </summary>
	Public Sub New()
		MyBase.New()

        '此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
	End Sub

#End Region
	Private m_ProductCategoryTbl As CProductCategoryTbl = Nothing
    Private m_GridRow As beldeLio.lbnCommon.ExportedRow

	Private m_CurAction As lbeEditStatus

	Private m_ShopTbl As CShopTbl = Nothing

	''' <summary>
	''' Works from any focused control because the main constructor turns on KeyPreview.
	''' </summary>
	Private Sub frmProductCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		If e.KeyCode = Keys.Escape Then Me.Close()
	End Sub


	''' <summary>
	''' EndTask sits in Finally so the task opened by BeginTask is closed even when InitMe throws;
	''' on failure the controls are disabled and the error is shown.
	''' </summary>
	Private Sub frmProductCategory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			g_App.DB.BeginTask()
			Me.InitMe()
		Catch ex As Exception
			EnabledFormControls(Me, False, True)
			MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
		Finally
			g_App.DB.EndTask()
		End Try
	End Sub

	Private Sub InitMe()
		If m_ProductCategoryTbl Is Nothing Then
            m_ProductCategoryTbl = New CProductCategoryTbl(g_App, True)
		End If
		' Field names must match the table's fields; each editor is bound to its field before AC
		' is attached.
		With m_ProductCategoryTbl.Fields
			.Item("CategoryName").AttachControl(Me.txtCategoryName)
			.Item("CategoryType").AttachControl(Me.txtCategoryType)
            .Item("SafetyStockLevel").AttachControl(Me.txtSafetyStockLevel)
            .Item("CategoryNote").AttachControl(Me.txtCategoryNote)
            .Item("AllowShopLimited").AttachControl(Me.txtAllowShopLimited)
		End With
        m_ShopTbl = New CShopTbl(g_App, True)
        m_ShopTbl.LoadFromTable()

		Me.AC.OnlyOneButtonMode = True
		Me.AC.AttachTableOperater(m_ProductCategoryTbl.TableOperater)
		m_ProductCategoryTbl.TableOperater.AdjustTabIndex(0)
		' With five fields this gives tab index 6, after the field tab order set from 0.
		Me.AC.TabIndex = m_ProductCategoryTbl.Fields.Count + 1

		' Runs only after the fields and table operator are attached, so the started action works
		' on bound editors.
		If m_CurAction = lbeEditStatus.esNew Then
			Me.Text = Me.Text & "->新增"
			Me.AC.ExecAction(lbeButtonType.btNew)
		ElseIf m_CurAction = lbeEditStatus.esModify Then
			Me.Text = Me.Text & "->修改"
			Me.AC.ExecAction(lbeButtonType.btModify)
		ElseIf m_CurAction = lbeEditStatus.esSearch Then
			Me.Text = Me.Text & "->查询"
			Me.AC.ExecAction(lbeButtonType.btSearch)
		End If

        ' Repeats the check in txtAllowShopLimited_EditorCheckedChanged so the picker's initial
        ' state matches the value shown after the action.
        If Me.txtAllowShopLimited.EditorValue > 0 Then
            CtlShopSelected.Enabled = True
        Else
            CtlShopSelected.Enabled = False
        End If
    End Sub

	Private Sub AC_AfterAction(ByVal sender As Object, ByVal e As DataAction.CDataActionParams) Handles AC.AfterAction
		Dim oCurRecord As CProductCategoryTbl.CProductCategoryRecord
		' Cancel is skipped, and only new and modify load shops; search leaves the picker
		' untouched.
		If e.ClickButton <> lbeButtonType.btCancel Then
            Select Case AC.EditStatus
                Case lbeEditStatus.esNew, lbeEditStatus.esModify
                    oCurRecord = DirectCast(AC.TableOperater.CurrentRecord, CProductCategoryTbl.CProductCategoryRecord)
                    m_ProductCategoryTbl.CurProductCategRecord = oCurRecord
                    oCurRecord.CategoryShopTbl.LoadFromTable()
                    CtlShopSelected.LabelText = "店铺"
                    ' The picker gets the candidate shops from pGetShopComboBoxItems and the
                    ' record's saved shop IDs as the current selection.
                    CtlShopSelected.Init(pGetShopComboBoxItems, oCurRecord.CategoryShopTbl.GetShopIDSortedList())
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Keeps only the user's shops whose Value2 equals the table's PointedShopOwnerUserID, in a
    ''' list sorted by key; if none match, the list is empty.
    ''' </summary>
    Private Function pGetShopComboBoxItems() As TIntKeyValueList
        Dim retList As New TIntKeyValueList(TIntKeyValueList.SortByMode.ByKey, True)


        Dim oShopList As TIntKeyValueList
        Dim oshop As TIntKeyValue
        oshop = Nothing


        Dim userid As String
        Dim i As Integer
        oShopList = g_App.UserShopComboBoxFillItems(False)

        userid = m_ProductCategoryTbl.PointedShopOwnerUserID
        For i = 0 To oShopList.UBound
            oshop = oShopList.ItemByIndex(i)
            If oshop.Value2 = userid Then
                retList.Add(oshop)
            End If
        Next
        oShopList = Nothing
        pGetShopComboBoxItems = retList
    End Function

    Private Sub AC_AfterUpdate(ByVal sender As Object, ByVal e As DataAction.DataActionAfterUpdateArgs) Handles AC.AfterUpdate
        Dim oCurRecord As CProductCategoryTbl.CProductCategoryRecord
        Select Case e.EditStatus

            Case lbeEditStatus.esNew, lbeEditStatus.esModify
                ' Shop rows are written only when the picker reports a change. The selections are
                ' loaded into the record's shop table, EmptyByOwner is called, and then every
                ' record is saved.
                If CtlShopSelected.DataChanged Then
                    oCurRecord = DirectCast(AC.TableOperater.CurrentRecord, CProductCategoryTbl.CProductCategoryRecord)
                    m_ProductCategoryTbl.CurProductCategRecord = oCurRecord
                    oCurRecord.CategoryShopTbl.LoadFromSortedList(CtlShopSelected.GetSelectedSortedList())
                    oCurRecord.CategoryShopTbl.EmptyByOwner()
                    oCurRecord.CategoryShopTbl.SaveAllRecords()
                End If


        End Select
    End Sub

    ''' <summary>
    ''' New records only set flags: DataChanged for the caller and the category combo refresh flag.
    ''' Modify refreshes the updated record's grid row between BeginUpdate and EndUpdate, then
    ''' closes the form.
    ''' </summary>
    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
        Select Case e.EditStatus
            Case lbeEditStatus.esNew
				m_ProductCategoryTbl.DataChanged = True
                g_App.ObjectManager.EnumComboItems.gProductCategChanged = True
			Case lbeEditStatus.esModify
				m_GridRow.Grid.BeginUpdate()
				e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
				m_GridRow.Grid.EndUpdate(True)
				e.CloseForm = True
                g_App.ObjectManager.EnumComboItems.gProductCategChanged = True
                MsgBox(m_ProductCategoryTbl.TableText & "修改成功!")
				Me.Close()
		End Select
	End Sub

	Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction
	End Sub

	Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
		e.GetBackGridRow = m_GridRow
	End Sub

	Private Sub AC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles AC.Load
	End Sub

    ''' <summary>
    ''' A positive AllowShopLimited value enables the shop picker; zero or below disables it.
    ''' </summary>
    Private Sub txtAllowShopLimited_EditorCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAllowShopLimited.EditorCheckedChanged
        If Me.txtAllowShopLimited.EditorValue > 0 Then
            CtlShopSelected.Enabled = True
        Else
            CtlShopSelected.Enabled = False
        End If
    End Sub

    Private Sub AC_AfterNewRecord(ByVal eEditStatus As lbDataAccessHelper.lbnDataAccess.lbeEditStatus, ByVal oCurRecord As lbDataAccessHelper.lbnDataAccess.TRecordBase) Handles AC.AfterNewRecord
        Dim TempRecord As VIPCardLibrary.Products.CProductCategoryTbl.CProductCategoryRecord
        If eEditStatus = lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esNew Then
            TempRecord = oCurRecord
        ElseIf eEditStatus = lbDataAccessHelper.lbnDataAccess.lbeEditStatus.esModify Then
        End If
    End Sub
End Class
