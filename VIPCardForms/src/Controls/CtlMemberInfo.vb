Imports VIPCardLibrary.Sales

''' <summary>
''' The member a till form works for: card, name, grade and (when asked) the stored value and
''' points balances; BackgroudText shows while no member is chosen.
''' </summary>
Public Class CtlMemberInfo
    Inherits UserControl

    Private ReadOnly lblInfo As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft}
    Private m_MemberTbl As CMemberTbl
    Private m_ShowBalances As Boolean = True
    Private m_BackgroudText As String = ""

    Public Sub New()
        Controls.Add(lblInfo)
    End Sub

    Public Property BackgroudText() As String
        Get
            Return m_BackgroudText
        End Get
        Set(ByVal value As String)
            m_BackgroudText = value
            If m_MemberTbl Is Nothing OrElse lblInfo.Tag Is Nothing Then lblInfo.Text = value
        End Set
    End Property

    ''' <summary>The member table whose records are shown; bShowBalances adds the balances.</summary>
    Public Sub Init(ByVal oMemberTbl As CMemberTbl, ByVal bShowBalances As Boolean)
        m_MemberTbl = oMemberTbl
        m_ShowBalances = bShowBalances
        lblInfo.Tag = Nothing
        lblInfo.Text = m_BackgroudText
    End Sub

    ''' <summary>Shows the member (Nothing or a walk-in customer: the background text).</summary>
    Public Sub SetValuesToControl(ByVal oMember As CMemberTbl.CMemberRecord)
        lblInfo.Tag = oMember
        If oMember Is Nothing Then
            lblInfo.Text = m_BackgroudText
            Return
        End If
        Dim s As String = "卡号：" & oMember.CardNo & "    姓名：" & oMember.MemberName
        If Not oMember.IsFIT() Then
            Dim oGrade As CMemberGradeTbl.CMemberGradeRecord = oMember.GetGradeRecord
            If oGrade IsNot Nothing Then s &= "    级别：" & oGrade.GradeName
            If m_ShowBalances Then
                Dim oData As CMemberDataTbl.CMemberDataRecord = oMember.MemberDataRecord
                s &= vbCrLf & "储值余额：" & CFormat.FormatMoney(oData.StoredValueAmount) & "    积分余额：" & CFormat.FormatNumber2(oData.StoredScoreQty)
            End If
        End If
        lblInfo.Text = s
    End Sub
End Class
