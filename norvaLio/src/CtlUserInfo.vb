' Copies user registration details between this control's text boxes and radio buttons and a
' CUserRegisterInfo object. Init must run first: it binds the object and sets whether the inputs
' can be edited. UpdateData then moves data in either direction using that same bound object, so
' edits read from the form land directly in the caller's object.
Namespace valtaTia
Public Class CtlUserInfo
    ''' <summary>
    ''' Starts as a fresh object, so the Nothing check in UpdateData only fires when Init was passed
    ''' Nothing.
    ''' </summary>
    Dim m_RegisterInfo As New valtaTia.CUserRegisterInfo
    Dim m_Editable As Boolean = True
    Public Sub Init(ByVal oRegisterInfo As valtaTia.CUserRegisterInfo, ByVal bEditable As Boolean)
        m_RegisterInfo = oRegisterInfo
        m_Editable = bEditable
        ' Errors while toggling controls are swallowed, but the object and flag above are already
        ' stored by then.
        Try
            txtUserID.Enabled = m_Editable
            txtUserName.Enabled = m_Editable
            txtAddress.Enabled = m_Editable
            txtEmailAddress.Enabled = m_Editable
            txtPhone.Enabled = m_Editable
            txtQQ.Enabled = m_Editable
            GroupBox1.Enabled = m_Editable
            rdoTest.Enabled = m_Editable
            rdoBuy.Enabled = m_Editable
        Catch ex As Exception

        End Try
    End Sub

    Public Sub UpdateData(ByVal bTrue As Boolean)
        'True: 得到输入
        'False: 显示内容
        If m_RegisterInfo Is Nothing Then
            MsgBox("Please call CtlUserInfo.Init(byval oRegisterInfo as CUserRegisterInfo) first!", MsgBoxStyle.Critical)
            Return
        End If
        With m_RegisterInfo
            ' True reads the form into the object; anything else pushes the object's values onto
            ' the form.
            If bTrue = True Then
                .UserID = txtUserID.Text
                .UserName = txtUserName.Text
                .Address = txtAddress.Text
                .EmailAddress = txtEmailAddress.Text
                .Phone = txtPhone.Text
                .QQ = txtQQ.Text
                ' Any state other than rdoTest checked is stored as 1, including neither button
                ' being checked.
                If rdoTest.Checked = True Then
                    .BuyInfo.TestOrBuy = 0
                Else
                    .BuyInfo.TestOrBuy = 1
                End If
                ' Non-numeric text, such as an empty box or "abc", stores 0.1 instead of letting
                ' CDbl throw.
                If IsNumeric(txtYears.Text) = True Then
                    .BuyInfo.BuyYears = CDbl(txtYears.Text)
                Else
                    .BuyInfo.BuyYears = 0.1
                End If
            Else
                txtUserID.Text = .UserID
                txtUserName.Text = .UserName
                txtAddress.Text = .Address
                txtEmailAddress.Text = .EmailAddress
                txtPhone.Text = .Phone
                txtQQ.Text = .QQ
                ' Only a stored 0 selects the test button; every other value selects the buy
                ' button.
                If .BuyInfo.TestOrBuy = 0 Then
                    rdoTest.Checked = True
                Else
                    rdoBuy.Checked = True
                End If
                ' The Double is converted to text implicitly, so 0.1 shows as "0.1".
                txtYears.Text = .BuyInfo.BuyYears
            End If
        End With

    End Sub
End Class
End Namespace
