Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums

Namespace Sys
    ''' <summary>Core parameters (Sys_CoreParameter): one value per tenant, group and name.</summary>
    Public Class CCoreParameterTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_CoreParameter", "系统参数")
            AddField("RegisterID", "注册号", MyDataCategory.Integer, True)
            AddField("ParamGroup", "参数组", MyDataCategory.General, True)
            AddField("ParamName", "参数", MyDataCategory.General, True)
            AddField("ParamValue", "值", MyDataCategory.General)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub
    End Class

    ''' <summary>
    ''' g_App.CoreParameter: the tenant's core parameters by group, read by Refresh. A parameter
    ''' without a row reads as 0 / empty.
    ''' </summary>
    Public Class CCoreParameter
        Private m_App As TVIPCardApplicationLib
        Private m_Values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public ReadOnly ConsumeParams As CConsumeParams
        Public ReadOnly PasswordParams As CPasswordParams
        Public ReadOnly PlaceParams As CPlaceParams
        Public ReadOnly AuthorizeParams As CAuthorizeParams
        Public ReadOnly OtherParams As COtherParams
        Public ReadOnly OutlineParams As COutlineParams

        Public Sub New(ByVal oApp As TVIPCardApplicationLib)
            m_App = oApp
            ConsumeParams = New CConsumeParams(Me, "ConsumeParams")
            PasswordParams = New CPasswordParams(Me, "PasswordParams")
            PlaceParams = New CPlaceParams(Me, "PlaceParams")
            AuthorizeParams = New CAuthorizeParams(Me, "AuthorizeParams")
            OtherParams = New COtherParams(Me, "OtherParams")
            OutlineParams = New COutlineParams(Me, "OutlineParams")
        End Sub

        ''' <summary>Reads the parameters of the current tenant again.</summary>
        Public Sub Refresh()
            Dim oTbl As New CCoreParameterTbl(m_App)
            Dim oRec As TRecordBase = oTbl.NewRecord()
            oRec.FieldValue("RegisterID") = m_App.RegisterID
            Dim t As DataTable = oTbl.GetDataTableByFields(oRec, "RegisterID")
            m_Values.Clear()
            If t IsNot Nothing Then
                For Each r As DataRow In t.Rows
                    m_Values(CStr(r("ParamGroup")) & "." & CStr(r("ParamName"))) = If(IsDBNull(r("ParamValue")), "", CStr(r("ParamValue")))
                Next
            End If
            m_App.OnCoreParamChanged()
        End Sub

        Friend Function GetValue(ByVal sGroup As String, ByVal sName As String) As String
            Dim s As String = Nothing
            If m_Values.TryGetValue(sGroup & "." & sName, s) Then Return s
            Return ""
        End Function

        Public ReadOnly Property XF_CheckOutFormOption() As lbeCheckOutFormOpion
            Get
                Return CType(Val(GetValue("Params", "XF_CheckOutFormOption")), lbeCheckOutFormOpion)
            End Get
        End Property
        Public ReadOnly Property EnableSimplePayMode() As Boolean
            Get
                Return Val(GetValue("Params", "EnableSimplePayMode")) <> 0
            End Get
        End Property

        Public MustInherit Class CParamGroup
            Private m_Owner As CCoreParameter
            Private m_Group As String
            Friend Sub New(ByVal oOwner As CCoreParameter, ByVal sGroup As String)
                m_Owner = oOwner
                m_Group = sGroup
            End Sub
            Protected Function Text(ByVal sName As String) As String
                Return m_Owner.GetValue(m_Group, sName)
            End Function
            Protected Function Number(ByVal sName As String) As Single
                Return CSng(Val(Text(sName)))
            End Function
            Protected Function YesNo(ByVal sName As String) As lbeYesNo
                Return If(Val(Text(sName)) <> 0, lbeYesNo.Yes, lbeYesNo.No)
            End Function
            Protected Function ColorOf(ByVal sName As String, ByVal cDefault As Color) As Color
                Dim s As String = Text(sName)
                If s = "" Then Return cDefault
                Return Color.FromArgb(CInt(Val(s)))
            End Function
        End Class

        Public Class CConsumeParams
            Inherits CParamGroup
            Friend Sub New(ByVal oOwner As CCoreParameter, ByVal sGroup As String)
                MyBase.New(oOwner, sGroup)
            End Sub
            ''' <summary>Points worth one unit of money.</summary>
            Public ReadOnly Property 积分抵现值() As Single
                Get
                    Return Number("积分抵现值")
                End Get
            End Property
            ''' <summary>Percent of the stored value that may be paid out in cash.</summary>
            Public ReadOnly Property 储值兑现比例() As Single
                Get
                    Return Number("储值兑现比例")
                End Get
            End Property
            Public ReadOnly Property 会员级别最低折扣() As Single
                Get
                    Return Number("会员级别最低折扣")
                End Get
            End Property
            Public ReadOnly Property 是否允许修改总金额() As lbeYesNo
                Get
                    Return YesNo("是否允许修改总金额")
                End Get
            End Property
            Public ReadOnly Property 是否允许修改单价() As lbeYesNo
                Get
                    Return YesNo("是否允许修改单价")
                End Get
            End Property
        End Class

        Public Class CPasswordParams
            Inherits CParamGroup
            Friend Sub New(ByVal oOwner As CCoreParameter, ByVal sGroup As String)
                MyBase.New(oOwner, sGroup)
            End Sub
            Public ReadOnly Property 密码输入模式() As lbePwdMode
                Get
                    Return CType(Number("密码输入模式"), lbePwdMode)
                End Get
            End Property
            Public ReadOnly Property 储值消费是否需要密码() As lbeYesNo
                Get
                    Return YesNo("储值消费是否需要密码")
                End Get
            End Property
            Public ReadOnly Property 会员登记是否输入密码() As lbeYesNo
                Get
                    Return YesNo("会员登记是否输入密码")
                End Get
            End Property
            Public ReadOnly Property 会员卡初始密码() As String
                Get
                    Return Text("会员卡初始密码")
                End Get
            End Property
        End Class

        Public Class CPlaceParams
            Inherits CParamGroup
            Friend Sub New(ByVal oOwner As CCoreParameter, ByVal sGroup As String)
                MyBase.New(oOwner, sGroup)
            End Sub
            Public ReadOnly Property 结帐后是否设置为停用状态() As lbeYesNo
                Get
                    Return YesNo("结帐后是否设置为停用状态")
                End Get
            End Property
        End Class

        Public Class CAuthorizeParams
            Inherits CParamGroup
            Friend Sub New(ByVal oOwner As CCoreParameter, ByVal sGroup As String)
                MyBase.New(oOwner, sGroup)
            End Sub
            Public ReadOnly Property 员工提成() As lbeYesNo
                Get
                    Return YesNo("员工提成")
                End Get
            End Property
            Public ReadOnly Property 单据撤消() As lbeYesNo
                Get
                    Return YesNo("单据撤消")
                End Get
            End Property
            Public ReadOnly Property 顾客退货() As lbeYesNo
                Get
                    Return YesNo("顾客退货")
                End Get
            End Property
        End Class

        Public Class COtherParams
            Inherits CParamGroup
            Friend Sub New(ByVal oOwner As CCoreParameter, ByVal sGroup As String)
                MyBase.New(oOwner, sGroup)
            End Sub
            Public ReadOnly Property 会员充值模式() As lbeMemberStoreMode
                Get
                    Return CType(Number("会员充值模式"), lbeMemberStoreMode)
                End Get
            End Property
        End Class

        ''' <summary>Colours of windows and charts (ARGB numbers).</summary>
        Public Class COutlineParams
            Inherits CParamGroup
            Friend Sub New(ByVal oOwner As CCoreParameter, ByVal sGroup As String)
                MyBase.New(oOwner, sGroup)
            End Sub
            Public ReadOnly Property 窗口背景颜色() As Color
                Get
                    Return ColorOf("窗口背景颜色", SystemColors.Control)
                End Get
            End Property
            Public ReadOnly Property 导航背景颜色() As Color
                Get
                    Return ColorOf("导航背景颜色", Color.White)
                End Get
            End Property
            Public ReadOnly Property 图表背景颜色() As Color
                Get
                    Return ColorOf("图表背景颜色", Color.White)
                End Get
            End Property
            Public ReadOnly Property 图表前景颜色() As Color
                Get
                    Return ColorOf("图表前景颜色", Color.Black)
                End Get
            End Property
            Public ReadOnly Property 金额图表柱颜色() As Color
                Get
                    Return ColorOf("金额图表柱颜色", Color.SteelBlue)
                End Get
            End Property
            Public ReadOnly Property 数量图表柱颜色() As Color
                Get
                    Return ColorOf("数量图表柱颜色", Color.SeaGreen)
                End Get
            End Property
            Public ReadOnly Property 图表柱增加汇总颜色() As Color
                Get
                    Return ColorOf("图表柱增加汇总颜色", Color.SteelBlue)
                End Get
            End Property
            Public ReadOnly Property 图表柱扣除汇总颜色() As Color
                Get
                    Return ColorOf("图表柱扣除汇总颜色", Color.IndianRed)
                End Get
            End Property
        End Class
    End Class
End Namespace
