' Edits one product parameter record: a product, its discount and score factors, and the member
' grades it applies to. The constructor takes the table, the edit mode and, for edits, the grid
' row; the Load handler then binds fields to editors and starts the matching action. The score
' factor is stored in one form but edited in another through txtScoreFactorExtend, converted on
' load and again before saving. The product code box resolves a code or a search pick into a
' product ID, and after a commit the form refreshes the grid row or offers to add another record.
Option Explicit On
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Products
Imports VIPCardLibrary
Imports beldeLio.lbnCommon
Imports VIPCardLibrary.Enums
Imports lbBasicFunctions.lbnApplicationHelper

Public Class frmProductParam
    Private m_ProductParamTbl As CProductParamTbl = Nothing

    Private m_GridRow As ExportedRow
    Private m_CurAction As lbeEditStatus
    Private m_FormCommonOp As New TFormCommonOp(g_App, Me)

    ''' <summary>
    ''' The arguments are stored before InitializeComponent because InitMe, run from Load, reads
    ''' them. KeyPreview lets the form see key presses before the focused control does.
    ''' </summary>
    Public Sub New(ByVal oProductParamTbl As CProductParamTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As ExportedRow = Nothing)
        m_CurAction = e
        m_GridRow = oGridRow
        m_ProductParamTbl = oProductParamTbl
        InitializeComponent()
        Me.KeyPreview = True

    End Sub


    Private Sub frmProductParam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' BeginTask and EndTask are paired through Finally, so EndTask runs even when InitMe
            ' throws.
            g_App.DB.BeginTask
            Call InitMe()
        Catch ex As Exception
            ' If setup fails, the controls are disabled and the error is shown, leaving the form
            ' open but not editable.
            Call TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask
        End Try

    End Sub

    Private Sub InitMe()
        Dim ff As TFieldList
        With m_ProductParamTbl
            ff = .Fields
            ff("ProductID").AttachControl (txtProductID)
            ff("DiscountFactor").AttachControl (txtDiscountFactor)
            ff("ScoreFactorType").AttachControl (txtScoreFactorType)
            ff("ScoreFactor").AttachControl (txtScoreFactor)
            ff("OnlyProductScore").AttachControl (txtOnlyProductScore)
            ff("ApplyToSameCategoryProduct").AttachControl (txtApplyToSameCategoryProduct)
            ' The grade choices are added before the field is attached to its editor.
            ff("MemberGradeIDList").ComboBoxFillItems.AddFrom(g_App.GradeIDComboBoxFillItems,True)
            ff("MemberGradeIDList").AttachControl (txtMemberGradeIDList)
            ff = Nothing
            AC.OnlyOneButtonMode = True
            AC.AttachTableOperater(m_ProductParamTbl.TableOperater)
            ' Field editors take tab indexes starting at 1, and AC is placed after the last field.
            m_ProductParamTbl.TableOperater.AdjustTabIndex(1)
            AC.TabIndex = m_ProductParamTbl.Fields.Count + 1
            ' The mode appends New, Modify or Query to the title and starts the matching button
            ' action.
            If m_CurAction = lbeEditStatus.esNew Then
                Me.Text += "->新增"
                AC.ExecAction(lbeButtonType.btNew)
            ElseIf m_CurAction = lbeEditStatus.esModify Then
                Me.Text += "->修改"
                AC.ExecAction(lbeButtonType.btModify)
            ElseIf m_CurAction = lbeEditStatus.esBrowse Then
                Me.Text += "->查询"
                AC.ExecAction(lbeButtonType.btSearch)
            End If

            ' The extended score editor takes the same tab index as txtOnlyProductScore.
            txtScoreFactorExtend.TabIndex = txtOnlyProductScore.TabIndex

            ' In by-ratio mode the stored factor is points per 100 spent, and the editor shows
            ' money per point. A stored 20 shows as Round(1/20*100, 0) = 5; in by-value mode the
            ' number is copied as is.
            If (txtScoreFactorType.EditorValue = "按比例") Then
                txtScoreFactorExtend.EditorValue = Math.Round(SafeDiv(1,txtScoreFactor.EditorNumericValue)*100,0)
            Else
                txtScoreFactorExtend.EditorValue = txtScoreFactor.EditorValue
            End If

            ' When modifying, the product is looked up by ID to show its code and name. The code
            ' box is disabled so the product cannot be changed.
            If (m_CurAction = lbeEditStatus.esModify) Then
                Dim rProduct As CProductTbl.CProductRecord = CType(GetProductTbl.NewRecord(lbeRecordState.rsModified), CProductTbl.CProductRecord)
                rProduct.ProductID = CType(txtProductID.EditorValue, Integer)
                rProduct.GetDetail()
                txtProductCode.Text = rProduct.ProductCode
                lblProductName.Text = "产品名称：" & rProduct.ProductName
                txtProductCode.Enabled = False
            End If

            ' Called directly so the note text matches the score type loaded into the form.
            Call txtScoreFactorType_EditorSelectedIndexChanged(Me,Nothing)

        End With

    End Sub
    Private Sub AC_AfterAction(ByVal sender As Object,ByVal e As DataAction.CDataActionParams) Handles AC.AfterAction
        If e.ClickButton <> lbeButtonType.btCancel Then
            Select Case AC.EditStatus
                Case lbeEditStatus.esModify, lbeEditStatus.esNew
                    Dim rec As CProductParamTbl.CProductParamRecord = CType(AC.TableOperater.CurrentRecord, CProductParamTbl.CProductParamRecord)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' A new record marks the table as changed and asks whether to add another; No closes the form.
    ''' A modify pushes the saved values into the related grid row, then closes.
    ''' </summary>
    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
        Select Case e.EditStatus
            Case lbeEditStatus.esNew
                m_ProductParamTbl.DataChanged = True
                If MsgBox("是否继续新增记录吗？", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                    Me.Close()
                End If
            Case lbeEditStatus.esModify
                If True Then
                    ' m_GridRow is used here, so modify mode relies on the grid row passed to the
                    ' constructor.
                    m_GridRow.Grid.BeginUpdate()
                    e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
                    m_GridRow.Grid.EndUpdate(True)
                    e.CloseForm = True   '自动退出窗体
                    MsgBox(m_ProductParamTbl.TableText & "修改成功!")
                    Me.Close()
                End If

        End Select
    End Sub

    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction

        ' This reverses the load-time conversion. Entering 3 money per point stores Round(1/3*100,
        ' 2) = 33.33, which reloads as 3.
        If (txtScoreFactorType.EditorValue = "按比例") Then
            txtScoreFactor.EditorValue = Math.Round(SafeDiv(1,txtScoreFactorExtend.EditorNumericValue)*100,2)
        Else
            txtScoreFactor.EditorValue = txtScoreFactorExtend.EditorValue
        End If

        Dim rec As TRecordBase = AC.TableOperater.CurrentRecord
        ' The record reads the controls only after txtScoreFactor has been rewritten, so the
        ' converted value is the one saved.
        rec.GetValuesFromControls()
        ' Setting bCancel stops the save when no member grade is selected.
        If (txtMemberGradeIDList.GetSelectedSortedList().Count < 1) Then
            MsgBox("至少选择一种会员级别！",MsgBoxStyle.Critical,g_App.MsgBoxTitle)
            bCancel = True
        End If
    End Sub

    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        ' Hands back the grid row this form was opened from.
        e.GetBackGridRow = m_GridRow
    End Sub

    Private Sub AC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles AC.Load
    End Sub


#Region "====产品编号======="

    Private WithEvents m_ProductSearch As frmProductSearch

    Private m_ProductTbl As CProductTbl = Nothing

    ''' <summary>
    ''' The product table is created on first use and reused by every product lookup in this form.
    ''' </summary>
    Private Function GetProductTbl() As CProductTbl
        If (m_ProductTbl Is Nothing) Then
            m_ProductTbl = New CProductTbl(g_App, lbeProductType.Product, False)
        End If
        Return m_ProductTbl
    End Function

    ''' <summary>
    ''' The search form passes the chosen product ID in e. The product is then loaded to fill the
    ''' code box, its key and the hidden ID field.
    ''' </summary>
    Private Sub m_ProductSearch_ExecUserFunc(ByVal sender As Object, ByVal e As Object) Handles m_ProductSearch.ExecUserFunc
        Dim iProductID As Integer = CType(e, Integer)
        Dim rSearchProduct As CProductTbl.CProductRecord
        rSearchProduct = CType(GetProductTbl.NewRecord(lbeRecordState.rsModified), CProductTbl.CProductRecord)
        rSearchProduct.ProductID = iProductID
        rSearchProduct.GetDetail()
        txtProductCode.Text = rSearchProduct.ProductCode
        txtProductCode.Key = iProductID
        txtProductID.EditorValue = iProductID
    End Sub


    Private Sub txtProductCode_TextBoxKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductCode.TextBoxKeyDown
        If (e.KeyCode = Keys.Enter) Then

        End If
    End Sub

    Private Sub txtProductCode_btnSearchClickButton() Handles txtProductCode.btnSearchClickButton
        ' The search form is created once and reused each time the search button is clicked.
        If (m_ProductSearch Is Nothing) Then
            m_ProductSearch = New frmProductSearch(Me, lbeProductViewMode.AllView)
        End If

        txtProductCode.ShowInsightWindow(m_ProductSearch)

    End Sub
    ''' <summary>
    ''' The name label is reset first, so it shows a name only after a successful lookup.
    ''' </summary>
    Private Sub txtProductCode_TextBoxValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtProductCode.TextBoxValidating
        Dim strProductCode As String = txtProductCode.Text
        lblProductName.Text = "产品名称："
        ' An empty code skips the lookup and lets focus leave, with the name label and the
        ' product ID cleared.
        If Len(txtProductCode.Text) < 1 Then
            txtProductCode.Key = 0
            txtProductID.EditorValue = ""
        Else

            Dim rSearchProduct As CProductTbl.CProductRecord
            rSearchProduct = CType(GetProductTbl.NewRecord(lbeRecordState.rsModified), CProductTbl.CProductRecord)
            ' An unknown code shows an error, selects the text and cancels validation, so focus
            ' stays in the box.
            If rSearchProduct.GetDetailExtend(strProductCode) = False Then
                MsgBox("产品代码不存在!", MsgBoxStyle.Critical, g_App.MsgBoxTitle)
                txtProductCode.Key = rSearchProduct.ProductID
                txtProductCode.Text = rSearchProduct.ProductCode
                txtProductCode.TextBoxSelect()
                e.Cancel = True
            Else
                ' A product that is not in the Using state is cleared from the box and rejected.
                ' Otherwise its ID, code and name are filled in.
                If rSearchProduct.State <> lbeProductState.Using Then
                    txtProductCode.Key = 0
                    txtProductCode.Text = ""
                    MsgBox("产品已被停用！", MsgBoxStyle.Critical)
                    e.Cancel = True
                Else
                    txtProductCode.Key = rSearchProduct.ProductID
                    txtProductCode.Text = rSearchProduct.ProductCode
                    lblProductName.Text = "产品名称：" & rSearchProduct.ProductName
                    txtProductID.EditorValue = rSearchProduct.ProductID
                End If
            End If
        End If
    End Sub

    Private Sub txtScoreFactorType_EditorSelectedIndexChanged(sender As Object, e As EventArgs) Handles txtScoreFactorType.EditorSelectedIndexChanged

        ' The hint under the extended editor explains its unit: money per point for by-ratio, or a
        ' fixed point count for by-value.
        If (txtScoreFactorType.EditorValue = "按比例") Then
            txtScoreFactorExtend.NoteText = "按比例：10=10元换1积分,5=5元换1积分,1=1元换1积分"
        Else
            txtScoreFactorExtend.NoteText = "按数值：50=该产品积50分，10表示该产品积10分"
        End If
    End Sub

    Private Sub txtScoreFactorType_Load(sender As Object, e As EventArgs) Handles txtScoreFactorType.Load

    End Sub
#End Region


End Class
