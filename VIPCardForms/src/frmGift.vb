' Edit form for one gift record, opened in new, modify or search mode. The constructor stores the
' gift table, the requested mode and the grid row, and the Load handler then binds the table
' fields to the text controls and starts that mode on the AC action control. AC raises events
' around each action: new records get default shop and category values, and committed changes
' either restart entry or refresh the grid row and close. The photo control reads and writes image
' bytes through the system file table and captures new pictures from a video dialog.
Imports VIPCardLibrary
Imports VIPCardLibrary.Products
Imports VIPCardHardwareLib
Imports VIPCardHardwareLib.lbnDevices
Imports lbBasicFunctions_V1.mdlFuncs
Imports mdlMain = VIPCardForms.mdlMain
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio.lbnCommon

Public Class frmGift
    ''' <summary>
    ''' Supplied by the caller, or created in InitMe when it is still Nothing.
    ''' </summary>
    Private m_GiftTbl As CGiftTbl = Nothing

    ''' <summary>
    ''' Grid row the record came from. The modify commit path uses its Grid without a null check, so
    ''' modify mode needs it passed in.
    ''' </summary>
    Private m_GridRow As ExportedRow

    Private m_CurAction As lbeEditStatus

    ''' <summary>
    ''' Shop of the last committed new record, kept so a follow-up new record can start with the
    ''' same shop; it is 0 until a commit happens.
    ''' </summary>
    Private m_OldShopID As Integer = 0

    Private m_FormCommonOp As New TFormCommonOp(g_App, Me)

    ''' <summary>
    ''' Only stores state; binding and the starting action happen later, in InitMe during Load.
    ''' </summary>
    Public Sub New(ByVal oGiftTbl As CGiftTbl, ByVal e As lbeEditStatus, Optional ByVal oGridRow As ExportedRow = Nothing)
        MyBase.New()

        m_CurAction = e

        m_GridRow = oGridRow

        m_GiftTbl = oGiftTbl

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Leaves the table and grid row as Nothing, so InitMe creates a fresh gift table.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    Private Sub frmGift_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' BeginTask is paired with EndTask in Finally, so the task is closed even when InitMe
            ' throws; on failure the form controls are disabled and the error is shown.
            g_App.DB.BeginTask()

            Call InitMe()
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub InitMe()
        Me.KeyPreview = True

        If m_GiftTbl Is Nothing Then
            m_GiftTbl = New CGiftTbl(g_App, True)
        End If

        With m_GiftTbl.Fields
            .Item("ShopID").AttachControl(txtShopID)
            .Item("GiftCategoryID").AttachControl(txtGiftCategoryID)
            .Item("GiftName").AttachControl(txtGiftName)
            .Item("NeedScoreQty").AttachControl(txtNeedScoreQty)
            .Item("Quantity").AttachControl(txtQuantity)
            .Item("MaxExchangeQty").AttachControl(txtMaxExchangeQty)
            .Item("CutOffDate").AttachControl(txtCutOffDate)
            .Item("PhotoFileID").AttachControl(txtPhotoFileID)
        End With


        AC.OnlyOneButtonMode = True

        AC.AttachTableOperater(m_GiftTbl.TableOperater)

        ' AC gets a tab index one past the field count: with eight fields it would be 9.
        m_GiftTbl.TableOperater.AdjustTabIndex(0)
        AC.TabIndex = m_GiftTbl.Fields.Count + 1

        ' Title suffix and starting action follow the mode; any other status starts no action.
        If m_CurAction = lbeEditStatus.esNew Then
            Me.Text = Me.Text & "->新增"
            AC.ExecAction(lbeButtonType.btNew)
        ElseIf m_CurAction = lbeEditStatus.esModify Then
            Me.Text = Me.Text & "->修改"
            AC.ExecAction(lbeButtonType.btModify)
        ElseIf m_CurAction = lbeEditStatus.esSearch Then
            Me.Text = Me.Text & "->查询"
            AC.ExecAction(lbeButtonType.btSearch)
        End If
    End Sub


    Private Sub AC_AfterAction(ByVal sender As Object, ByVal e As DataAction.CDataActionParams) Handles AC.AfterAction
        If e.ClickButton = lbeButtonType.btModify Then
            ' The shop cannot change while modifying.
            txtShopID.Enabled = False

            Exit Sub
        ElseIf e.ClickButton = lbeButtonType.btNew Then
            ' Any error from the shop lookup below is ignored, leaving the shop box as it was.
            On Error Resume Next

            txtShopID.EditorValue = m_GiftTbl.Fields.Item("ShopID").ComboBoxFillItems.GetValue(m_OldShopID)

        End If
    End Sub

    Private Sub AC_AfterCommitTransaction(ByVal sender As Object, ByVal e As DataAction.DataActionAfterUpdateArgs) Handles AC.AfterCommitTransaction
        Select Case e.EditStatus
            Case lbeEditStatus.esNew
                ' Marks the table as changed for the caller after a successful insert.
                m_GiftTbl.DataChanged = True

                If MsgBox("是否继续新增记录吗？", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    ' Answering Yes keeps the form open and remembers this shop for the next new
                    ' record.
                    m_OldShopID = CType(m_GiftTbl.TableOperater.CurrentRecord, CGiftTbl.CGiftRecord).ShopID

                    Exit Sub
                End If

                Me.Close()

            Case lbeEditStatus.esModify
                If True Then
                    ' The row refresh is wrapped in BeginUpdate/EndUpdate so the grid redraws
                    ' once.
                    m_GridRow.Grid.BeginUpdate()
                    e.UpdatedRecord.UpdateGridRowValues(e.UpdatedRecord.RelatedGridRow)
                    m_GridRow.Grid.EndUpdate(True)

                    e.CloseForm = True

                    m_GiftTbl.DataChanged = True

                    MsgBox("礼品信息修改成功!")

                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub AC_AfterNewRecord(ByVal eEditStatus As lbeEditStatus, ByVal oCurRecord As TRecordBase) Handles AC.AfterNewRecord
        If eEditStatus = lbeEditStatus.esNew Then
            With CType(oCurRecord, CGiftTbl.CGiftRecord)
                .ShopID = g_App.AppService.GlobalValue("SelectedShopID")
                ' A negative selected shop falls back to the current user's operating shop.
                If .ShopID < 0 Then
                    .ShopID = g_App.CurrentUser.OpShopID
                End If
                .GiftCategoryID = g_App.AppService.GlobalValue("SelectedGiftCategID")
            End With
        End If
    End Sub

    Private Sub AC_BeforeTransaction(ByRef bCancel As Boolean) Handles AC.BeforeTransaction

    End Sub

    Private Sub AC_GetBackRecordEvent(ByVal sender As Object, ByRef e As DataAction.DataActionGetBackRecordArgs) Handles AC.GetBackRecordEvent
        ' Returns the originating row to AC.
        e.GetBackGridRow = m_GridRow
    End Sub


    Private Sub AC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles AC.Load

    End Sub

    Private Sub txtPhotoFileID_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPhotoFileID.Load

    End Sub

    Private Sub txtPhotoFileID_ReadFileBodyEvent(ByVal sender As Object, ByVal e As CReadImageFileBodyArgs) Handles txtPhotoFileID.ReadFileBodyEvent
        ' A new record shell is used only to carry the FileID; IDs of 0 or less, or a failed
        ' GetDetail, give empty bytes and title.
        Dim oTbl As New Sys.CFileTbl(g_App)
        Dim oRecord As Sys.CFileTbl.CFileRecord = oTbl.NewRecord(lbeRecordState.rsAdded)

        oRecord.FileID = e.FileID

        If oRecord.FileID > 0 AndAlso oRecord.GetDetail Then
            e.FileBytes = oRecord.FileBody
            e.FileTitle = oRecord.FileTitle
        Else
            e.FileBytes = Nothing
            e.FileTitle = ""
        End If
    End Sub

    Private Sub txtPhotoFileID_WriteFileBodyEvent(ByVal sender As Object, ByVal e As CWriteImageFileBodyArgs) Handles txtPhotoFileID.WriteFileBodyEvent
        Dim oTbl As New Sys.CFileTbl(g_App)
        Dim oRecord As Sys.CFileTbl.CFileRecord = oTbl.NewRecord(lbeRecordState.rsAdded)

        oRecord.FileID = e.rtFileID

        ' An ID of 0 is saved as a new file; a nonzero ID becomes an update if it exists,
        ' otherwise an insert.
        If oRecord.FileID = 0 Then
            oRecord.SetAdded()
        Else
            If oRecord.CheckExist(True) Then
                oRecord.SetModified()
            Else
                oRecord.SetAdded()
            End If
        End If

        oRecord.FileBody = e.FileBytes
        oRecord.FileTitle = e.FileTitle

        oRecord.SubmitExtend(True)

        ' Reading FileID after submitting returns the resulting ID to the control.
        e.rtFileID = oRecord.FileID
    End Sub

    Private Sub txtPhotoFileID_GrabImageEvent(ByVal sender As Object, ByVal e As CGrabImageArgs) Handles txtPhotoFileID.GrabImageEvent
        Dim strGrabImageFileName As String
        Dim strPhotoFileName As String
        Dim oForm As WinVideo.frmGrapImage

        ' Both images use fixed names in the document folder; only an OK result passes the photo
        ' path back, anything else cancels.
        strGrabImageFileName = SafePath(g_App.FileManager.DocPath) & "GrabImage.bmp"
        strPhotoFileName = SafePath(g_App.FileManager.DocPath) & "PhotoImage.Jpg"

        oForm = New WinVideo.frmGrapImage(strGrabImageFileName, strPhotoFileName)
        If oForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            e.FileName = strPhotoFileName
            e.Cancel = False
        Else
            e.Cancel = True
        End If
        oForm.Dispose()
    End Sub
End Class
