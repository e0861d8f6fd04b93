' Edit form for a single vendor record. It binds each CVendorTbl field to a text box, hands the
' table's operator to the AC action control, and opens in the add, modify or search mode chosen by
' the constructor. After a commit, a new record marks the table changed and asks whether to keep
' adding. A modification copies the saved values back into the grid row and closes the form.
Imports VIPCardLibrary
Imports VIPCardLibrary.Service
Imports VIPCardLibrary.Enums
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon
Imports VIPCardLibrary.Purchase

Public Class frmVendor
#Region "私有变量"
    Private m_VendorTbl As CVendorTbl
    Private m_GridRow As ExportedRow
    Private m_CurAction As lbeEditStatus
#End Region
    ''' <summary>
    ''' For modify, oGridRow must be supplied, because the commit handler uses its Grid.
    ''' </summary>
    Public Sub New(ByVal oVendorTbl As CVendorTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As ExportedRow = Nothing)
        MyBase.New()
        m_VendorTbl = Nothing
        m_CurAction = e
        m_GridRow = oGridRow
        m_VendorTbl = oVendorTbl

        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Without a table, InitMe builds a logistics vendor table itself.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        m_VendorTbl = Nothing
        InitializeComponent()
    End Sub
    Private Sub frmVendor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub frmVendor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitMe()
    End Sub
    Private Sub InitMe()
        ' KeyPreview lets the form's KeyDown handler catch Escape even while a text box has focus.
        Me.KeyPreview = True
        ' A table created here is used only when the caller passed none.
        If m_VendorTbl Is Nothing Then
            m_VendorTbl = New CVendorTbl(g_App, lbeVendorType.LogisticsVendor, True)
        End If
        With m_VendorTbl.Fields
            .Item("VendorName").AttachControl(txtVendorName)

            .Item("ContactName").AttachControl(txtContactName)

            .Item("AccountNumber").AttachControl(txtAccountNumber)

            .Item("BankName").AttachControl(txtBankName)
            .Item("TaxNumber").AttachControl(txtTaxNumber)
            .Item("AddressLine1").AttachControl(txtAddressLine1)
            .Item("AddressLine2").AttachControl(txtAddressLine2)
            .Item("AddressLine3").AttachControl(txtAddressLine3)
            .Item("AddressLine4").AttachControl(txtAddressLine4)

            .Item("PostalCode").AttachControl(txtPostalCode)
            .Item("EmailAddress").AttachControl(txtEmailAddress)
            .Item("PhoneNo").AttachControl(txtPhoneNo)
            .Item("MobilePhoneNo").AttachControl(txtMobilePhoneNo)
            .Item("QQ").AttachControl(txtQQ)
            .Item("CreditRating").AttachControl(txtCreditRating)
            .Item("ActiveFlag").AttachControl(txtActiveFlag)
            .Item("VendorNote").AttachControl(txtVendorNote)
            .Item("dboWebServiceURL").AttachControl(txtdboWebServiceURL)

        End With

        AC.OnlyOneButtonMode = True
        ' Attaching the operator before AdjustTabIndex lets AC drive the bound fields; the fields
        ' take tab stops from 0 and AC follows at Count + 1.
        AC.AttachTableOperater(m_VendorTbl.TableOperater)
        m_VendorTbl.TableOperater.AdjustTabIndex(0)
        AC.TabIndex = m_VendorTbl.Fields.Count + 1
        ' The title gets the mode tag before the matching button action runs, so the form opens
        ' already in that mode.
        If (m_CurAction = lbeEditStatus.esNew) Then
            Me.Text &= "->新增"
            AC.ExecAction(lbeButtonType.btNew)
        ElseIf (m_CurAction = lbeEditStatus.esModify) Then
            Me.Text &= "->修改"
            AC.ExecAction(lbeButtonType.btModify)
        ElseIf (m_CurAction = lbeEditStatus.esSearch) Then
            Me.Text &= "->查询"
            AC.ExecAction(lbeButtonType.btSearch)
        End If
    End Sub

    Private Sub AC_AfterAction(ByVal sender As System.Object, ByVal e As DataAction.CDataActionParams) Handles AC.AfterAction

    End Sub

    Private Sub AC_AfterCommitTransaction(ByVal sender As System.Object, ByVal e As DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
        Select Case e.EditStatus
            Case lbeEditStatus.esNew
                ' DataChanged tells whoever owns the table that the caller's list needs reloading.
                m_VendorTbl.DataChanged = True
                If (MsgBox("是否继续新增记录吗？", vbQuestion Or vbYesNo) <> vbYes) Then
                    Me.Close()
                End If
            Case lbeEditStatus.esModify
                If True Then    '更新数据成功后更新Grid绑定的数据表
                    ' Suspending the grid keeps it from redrawing between the cell updates;
                    ' EndUpdate(True) then refreshes it once.
                    m_GridRow.Grid.BeginUpdate()
                    e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
                    m_GridRow.Grid.EndUpdate(True)
                    e.CloseForm = True
                    m_VendorTbl.DataChanged = True
                    MsgBox("供应商信息修改成功!")
                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction

    End Sub

    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        ' AC receives the row given to the constructor, which is Nothing when none was passed.
        e.GetBackGridRow = m_GridRow
    End Sub

End Class
