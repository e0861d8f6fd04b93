''' <summary>
''' Lets the user view and edit a database connection-info object, then copies the edits back into
''' it and saves it when OK is clicked. Init fills the primary server, user, password and
''' initial-database boxes from the object and keeps a reference to it. SetServer2 then shows or
''' hides a second group of fields, stacks the items that are present one under another, and resizes
''' the group box and form to fit. OK_Button_Click writes the boxes back into that same object, so
''' Init must be called before the dialog is used.
''' </summary>
Public Class lbfrmSetProgramLogon
    Private m_ProgramConn As beldeLio.lbnDB.CConnectInfo
    ''' <summary>
    ''' Set by SetServer2 and read on OK, so the second-group boxes are written back only when that
    ''' group was shown.
    ''' </summary>
    Private m_HasServer2 As Boolean = False
    Public Sub Init(ByVal oProgramConn As lbnDB.CConnectInfo, Optional ByVal bReadOnly As Boolean = False)
        Me.m_ProgramConn = oProgramConn
        With m_ProgramConn
            Me.txtServer.Text = .ServerName
            Me.txtUserID.Text = .UserID
            Me.txtPassword.Text = .Pwd
            Me.txtInitDatabase.Text = .InitDatabase
            Me.lblDefaultDB.Text = "Default Database: " & .DefaultDatabase
        End With
        ' Read-only mode disables every edit box and OK but leaves Cancel enabled, so the dialog
        ' can then only be closed without saving.
        Me.txtServer.Enabled = Not bReadOnly
        Me.txtUserID.Enabled = Not bReadOnly
        Me.txtPassword.Enabled = Not bReadOnly
        Me.txtInitDatabase.Enabled = Not bReadOnly
        OK_Button.Enabled = Not bReadOnly
        SetServer2(oProgramConn, bReadOnly)
    End Sub
    Private Sub SetServer2(ByVal oProgramConn As lbnDB.CConnectInfo, Optional ByVal bReadOnly As Boolean = False)
        Me.m_HasServer2 = oProgramConn.HasServer2()
        Dim iOldWidth As Integer = Me.Width
        Dim iGap As Integer = 90
        Dim iTop As Integer = 9
        Dim iNextGap As Integer = 7
        ' Each visible item takes one row: text box height plus 7 pixels. For example, with
        ' 20-pixel boxes a row is 27 pixels, so items land at tops 16, 43 and 70. After three
        ' items iTop is 90 and the group height is 97.
        Dim iNextTop As Integer = txtServer.Height + iNextGap
        If Me.m_HasServer2 = True Then
            gbOthers.Visible = True
            With m_ProgramConn
                If Not .FormItem_Server2 Is Nothing Then
                    SetFormItem(.FormItem_Server2, lblServer2, txtServer2, True, iTop + iNextGap)
                    iTop = iTop + iNextTop
                Else
                    ' Items that are not present get a top of 1, which SetFormItem ignores because
                    ' it moves controls only when they are visible.
                    SetFormItem(.FormItem_Server2, lblServer2, txtServer2, False, 1)
                End If
                If Not .FormItem_User2 Is Nothing Then
                    SetFormItem(.FormItem_User2, lblUser2, txtUser2, True, iTop + iNextGap)
                    iTop = iTop + iNextTop
                Else
                    SetFormItem(.FormItem_User2, lblUser2, txtUser2, False, 1)
                End If
                If Not .FormItem_Pwd2 Is Nothing Then
                    SetFormItem(.FormItem_Pwd2, lblPwd2, txtPwd2, True, iTop + iNextGap)
                    iTop = iTop + iNextTop
                Else
                    SetFormItem(.FormItem_Pwd2, lblPwd2, txtPwd2, False, 1)
                End If
                If Not .FormItem_InitDatabase2 Is Nothing Then
                    SetFormItem(.FormItem_InitDatabase2, lblInitDB2, txtInitDB2, True, iTop + iNextGap)
                    iTop = iTop + iNextTop
                Else
                    SetFormItem(.FormItem_InitDatabase2, lblInitDB2, txtInitDB2, False, 1)
                End If
                If Not .FormItem_ScalaViewPostfix Is Nothing Then
                    SetFormItem(.FormItem_ScalaViewPostfix, lblScalaViewPostfix, txtScalaViewPostfix, True, iTop + iNextGap)
                    iTop = iTop + iNextTop
                Else
                    SetFormItem(.FormItem_ScalaViewPostfix, lblScalaViewPostfix, txtScalaViewPostfix, False, 1)
                End If
                ' The group ends one gap below the last row. The form keeps its width and ends 90
                ' pixels below the group.
                gbOthers.Size = New Size(gbOthers.Width, iTop + iNextGap)
                Me.Size = New Size(iOldWidth, gbOthers.Top + gbOthers.Height + iGap)
                Me.txtServer2.Text = .Server2
                Me.txtUser2.Text = .User2
                Me.txtPwd2.Text = .Pwd2
                Me.txtInitDB2.Text = .InitDatabase2
                Me.txtScalaViewPostfix.Text = .ScalaViewPostfix
            End With
        Else
            gbOthers.Visible = False
            ' With no second group, the form ends 90 pixels below the main connection group
            ' instead.
            Me.Size = New Size(iOldWidth, Me.gbConn.Top + Me.gbConn.Height + iGap)
        End If
        Me.txtServer2.Enabled = Not bReadOnly
        Me.txtUser2.Enabled = Not bReadOnly
        Me.txtPwd2.Enabled = Not bReadOnly
        Me.txtInitDB2.Enabled = Not bReadOnly
        Me.txtScalaViewPostfix.Enabled = Not bReadOnly
    End Sub
    ''' <summary>
    ''' Hides or shows a label and text box together. When shown, it takes the caption from the form
    ''' item and puts both controls at the same top, keeping their left positions. The form item may
    ''' be Nothing only when bVisible is False.
    ''' </summary>
    Private Sub SetFormItem(ByVal oFormItem As lbnDB.CFormItem, ByVal lbl As Label, ByVal txt As TextBox, ByVal bVisible As Boolean, ByVal iTop As Integer)
        lbl.Visible = bVisible
        txt.Visible = bVisible
        If bVisible = True Then
            lbl.Text = oFormItem.LabelText
            lbl.Location = New Point(lbl.Left, iTop)
            txt.Location = New Point(txt.Left, iTop)
        End If
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Server and user are required, while password and initial database may be empty. On a
        ' failed check, focus moves to the empty box and the dialog stays open.
        If Len(txtServer.Text) < 1 Then
            MsgBox("Server Name is empty!")
            txtServer.Select()
            Exit Sub
        End If

        If Len(txtUserID.Text) < 1 Then
            MsgBox("UserID is empty!")
            txtUserID.Select()
            Exit Sub
        End If
        With m_ProgramConn
            ' If Init never ran, nothing is stored, yet the dialog still closes with OK.
            If Not m_ProgramConn Is Nothing Then
                .ServerName = Me.txtServer.Text
                .UserID = Me.txtUserID.Text
                .Pwd = txtPassword.Text
                .InitDatabase = txtInitDatabase.Text
                If Me.m_HasServer2 = True Then
                    .Server2 = Me.txtServer2.Text
                    .User2 = Me.txtUser2.Text
                    .Pwd2 = Me.txtPwd2.Text
                    .InitDatabase2 = Me.txtInitDB2.Text
                    .ScalaViewPostfix = Me.txtScalaViewPostfix.Text
                End If
                ' The object is written to disk only when it has a non-empty file name. Otherwise
                ' the edits exist only in the in-memory object.
                If Len(m_ProgramConn.FileName) > 0 Then .SaveFile(m_ProgramConn.FileName)
            End If
        End With
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Nothing is copied back on Cancel, so the connection object keeps its earlier values.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lbfrmSetProgramLogon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub gbConn_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gbConn.Enter

    End Sub
End Class
