' Provides a dialog for adding, changing or browsing one gift category record. The constructor
' stores the table, the requested edit status and an optional grid row. On load, the form binds
' two text boxes to table fields, attaches the table's operator to the AC action control, and
' fires the button that matches the status. After AC commits, the form sets the table's
' DataChanged flag. For a modify, it also refreshes the originating grid row and closes.
Imports System
Imports System.Windows.Forms
Imports Microsoft.VisualBasic

Imports WeifenLuo.WinFormsUI.Docking

Imports lbBasicFunctions
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities

Imports beldeLio.lbnCommon

Imports VIPCardLibrary.Products
Imports VIPCardLibrary

'修改时间:2009-12-22

Public Class frmGiftCategory

    Dim m_GiftCategoryTbl As CGiftCategoryTbl = Nothing
    Dim m_FormCommonOp As TFormCommonOp = New TFormCommonOp(g_App, Me)
    Dim m_GridRow As ExportedRow
    Dim m_CurAction As lbeEditStatus

    ''' <summary>
    ''' In modify mode a grid row must be passed, because the commit handler dereferences
    ''' m_GridRow.Grid.
    ''' </summary>
    Public Sub New(ByVal oGiftCategoryTbl As CGiftCategoryTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As ExportedRow = Nothing)

        m_CurAction = e
        m_GridRow = oGridRow
        m_GiftCategoryTbl = oGiftCategoryTbl
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Lets the form see key presses before the focused control does; the parameterless
        ' constructor does not set this.
        KeyPreview = True
    End Sub

    Public Sub New()

        MyBase.New()

        'This call is required by the designer.
        InitializeComponent()

    End Sub

    Private Sub frmGiftCategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' EndTask sits in Finally, so the task is always closed. If setup fails, the form's
            ' controls are disabled and the error is shown instead.
            g_App.DB.BeginTask()
            InitMe()
        Catch exp As System.Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(exp.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub InitMe()
        ' With no table supplied, as after the parameterless constructor, a fresh table is built
        ' here.
        If m_GiftCategoryTbl Is Nothing Then
            m_GiftCategoryTbl = New CGiftCategoryTbl(g_App)
        End If

        With m_GiftCategoryTbl.Fields
            .Item("CategoryName").AttachControl(txtCategoryName)
            .Item("CategoryNote").AttachControl(txtCategoryNote)
        End With

        AC.OnlyOneButtonMode = True
        AC.AttachTableOperater(m_GiftCategoryTbl.TableOperater)
        m_GiftCategoryTbl.TableOperater.AdjustTabIndex(0)
        ' Places AC after the field controls in tab order; for example, a Fields.Count of 2 gives
        ' AC a TabIndex of 3.
        AC.TabIndex = m_GiftCategoryTbl.Fields.Count + 1

        ' Any status other than these three leaves the title unchanged and runs no action.
        If m_CurAction = lbeEditStatus.esNew Then
            Me.Text = Me.Text + "->新增"
            AC.ExecAction(lbeButtonType.btNew)
        ElseIf m_CurAction = lbeEditStatus.esModify Then
            Me.Text = Me.Text + "->修改"
            AC.ExecAction(lbeButtonType.btModify)
        ElseIf m_CurAction = lbeEditStatus.esBrowse Then
            Me.Text = Me.Text + "->查询"
            AC.ExecAction(lbeButtonType.btSearch)
        End If
    End Sub

    Private Sub AC_AfterAction(sender As Object, e As lbDataAccessHelper.lbnDataAccess.DataAction.CDataActionParams) Handles AC.AfterAction
        Dim ua As lbeButtonType
        If e.ClickButton = lbeButtonType.btSave Then
        Else
            Select Case AC.EditStatus
                Case lbeEditStatus.esNew
                Case lbeEditStatus.esModify
            End Select
        End If
    End Sub

    Private Sub AC_AfterCommitTransaction(sender As Object, e As lbDataAccessHelper.lbnDataAccess.DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
        Dim ua, ub As lbeButtonType
        Select Case e.EditStatus
            Case lbeEditStatus.esNew
            Case lbeEditStatus.esModify
        End Select

        ' A new record only raises DataChanged and the form stays open. A modify repaints the grid
        ' row between BeginUpdate and EndUpdate, then reports success and closes.
        Select Case e.EditStatus
            Case lbeEditStatus.esNew
                ' 新增记录
                m_GiftCategoryTbl.DataChanged = True

            Case lbeEditStatus.esModify
                ' 同步网格行显示
                m_GridRow.Grid.BeginUpdate()

                e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)

                m_GridRow.Grid.EndUpdate(True)

                e.CloseForm = True

                m_GiftCategoryTbl.DataChanged = True
                MsgBox(m_GiftCategoryTbl.TableText & "修改成功!")
                Close()
        End Select
    End Sub

    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction

    End Sub

    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As lbDataAccessHelper.lbnDataAccess.DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        ' Hands AC the grid row given at construction, which may be Nothing.
        e.GetBackGridRow = m_GridRow
    End Sub

    Private Sub AC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles AC.Load

    End Sub

End Class
