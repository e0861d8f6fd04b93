' An edit form for member investment rule records. It binds the rule table's fields to text boxes
' and hands the table's operator to the action control AC. It then triggers new, modify or search
' according to the edit status passed in. After a commit, a new record raises change flags and the
' user is asked whether to keep adding. A modified record refreshes its source grid row and the
' form closes.
Imports System.Windows.Forms
Imports VIPCardLibrary.Sales
Imports lbBasicFunctions.lbnConvert
Imports lbBasicFunctions.lbnUtilities
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports beldeLio.lbnCommon
Imports VIPCardLibrary

Public Class frmMemberInvestRule

    ''' <summary>
    ''' This stays Nothing when the parameterless constructor is used, and InitMe then creates a
    ''' fresh table.
    ''' </summary>
    Private m_MemberInvestRuleTbl As VIPCardLibrary.Sales.CMemberInvestRuleTbl = Nothing
    ''' <summary>
    ''' This is the grid row the form was opened from. It is handed back to AC when it asks for the
    ''' record's row, and its grid is refreshed after a modify.
    ''' </summary>
    Private m_GridRow As lbnCommon.ExportedRow
    Private m_CurAction As lbDataAccessHelper.lbnDataAccess.lbeEditStatus
    Private m_FormCommonOp As VIPCardLibrary.TFormCommonOp

    Public Sub New(ByVal oMemberInvestRuleTbl As VIPCardLibrary.Sales.CMemberInvestRuleTbl, ByVal e As lbDataAccessHelper.lbnDataAccess.lbeEditStatus, Optional ByVal oGridRow As lbnCommon.ExportedRow = Nothing)
        m_FormCommonOp = New VIPCardLibrary.TFormCommonOp(g_App, Me)
        m_CurAction = e
        m_GridRow = oGridRow
        m_MemberInvestRuleTbl = oMemberInvestRuleTbl
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' This constructor leaves the table, edit status and grid row unset, so only InitMe supplies
    ''' the table.
    ''' </summary>
    Public Sub New()
        m_FormCommonOp = New VIPCardLibrary.TFormCommonOp(g_App, Me)
        InitializeComponent()
    End Sub

    Private Sub frmMemberInvestRule_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitMe()
    End Sub

    Private Sub InitMe()
        Me.KeyPreview = True '不设true会导致方向键不起作用
        If m_MemberInvestRuleTbl Is Nothing Then
            m_MemberInvestRuleTbl = New VIPCardLibrary.Sales.CMemberInvestRuleTbl(g_App)
        End If
        Dim Fields As lbDataAccessHelper.lbnDataAccess.TFieldList
        Fields = m_MemberInvestRuleTbl.Fields
        ' Each field is bound to its text box so the table operator reads and writes values
        ' through these controls.
        Fields.Item("RuleName").AttachControl(Me.txtRuleName)
        Fields.Item("PeriodOperation").AttachControl(Me.txtPeriodOperation)
        Fields.Item("PeriodValue").AttachControl(Me.txtPeriodValue)
        Fields.Item("PeriodType").AttachControl(Me.txtPeriodType)
        Fields.Item("IncomeRatePerYear").AttachControl(Me.txtIncomeRatePerYear)
        Fields = Nothing

        Me.AC.OnlyOneButtonMode = True
        Me.AC.AttachTableOperater(m_MemberInvestRuleTbl.TableOperater)

        Me.m_MemberInvestRuleTbl.TableOperater.AdjustTabIndex(0)
        ' AC is placed after the field controls. With five fields, for example, its tab index is
        ' 6.
        Me.AC.TabIndex = Me.m_MemberInvestRuleTbl.Fields.Count() + 1
        ' The title gets a mode suffix: new, modify or query. Browse status runs the search
        ' button.
        If m_CurAction = lbnDataAccess.lbeEditStatus.esNew Then
            Me.Text = Me.Text & "->新增"
            Me.AC.ExecAction(lbDataAccessHelper.lbnDataAccess.lbeButtonType.btNew)
        ElseIf m_CurAction = lbeEditStatus.esModify Then
            Me.Text = Me.Text & "->修改"
            Me.AC.ExecAction(lbDataAccessHelper.lbnDataAccess.lbeButtonType.btModify)
        ElseIf m_CurAction = lbeEditStatus.esBrowse Then
            Me.Text = Me.Text & "->查询"
            Me.AC.ExecAction(lbDataAccessHelper.lbnDataAccess.lbeButtonType.btSearch)
        End If
    End Sub

    Private Sub AC_AfterAction(ByVal sender As Object, ByVal e As lbnDataAccess.DataAction.CDataActionParams) Handles AC.AfterAction

    End Sub

    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As lbnDataAccess.DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
        Select Case e.EditStatus
            Case lbnDataAccess.lbeEditStatus.esNew
                ' A new record raises shared changed flags on the table and on the application's
                ' enum combo items.
                Me.m_MemberInvestRuleTbl.DataChanged = True
                CType(g_App, TCommonApplicationLib).ObjectManager.EnumComboItems.gUnitChanged = True

                ' The user is asked whether to add another record, and any answer but Yes closes
                ' the form.
                If MsgBox("是否继续新增记录吗？", vbQuestion + vbYesNo) <> vbYes Then
                    Me.Close()
                End If
            Case lbnDataAccess.lbeEditStatus.esModify
                Dim Flag As Boolean = True
                If Flag = True Then
                    ' The row refresh is wrapped in BeginUpdate and EndUpdate, which copies the
                    ' updated record's values into its related grid row.
                    m_GridRow.Grid.BeginUpdate()
                    e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
                    m_GridRow.Grid.EndUpdate(True)
                    e.CloseForm = True
                    Me.m_MemberInvestRuleTbl.DataChanged = True
                    CType(g_App, TCommonApplicationLib).ObjectManager.EnumComboItems.gUnitChanged = True
                    MsgBox("投资理财规则修改成功!")
                    Me.Close()
                End If

        End Select
    End Sub

    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction
    End Sub

    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As lbnDataAccess.DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        ' The constructor's grid row is returned so AC can link the record it acts on to that row.
        e.GetBackGridRow = m_GridRow
    End Sub

    Private Sub AC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles AC.Load

    End Sub

End Class
