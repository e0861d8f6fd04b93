Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums

Namespace HumanResources
    ''' <summary>The user forms' members of the users.</summary>
    Partial Public Class CUserTbl

        ''' <summary>bForEdit: the table of the user forms and lists (the tenant's users, combos, coded columns by name, password confirmation).</summary>
        Public Sub New(ByVal oApp As TApplicationBase, ByVal bForEdit As Boolean)
            Me.New(oApp)
            If Not bForEdit Then Return
            UserFilterWhere = "RegisterID=" & VIPApp.RegisterID
            Dim f As TField = AddField("ConfirmPassword", "密码确认", MyDataCategory.General)
            f.TableFieldType = lbeTableFieldType.None
            f.ShowInGrid = False
            Fields("Password").ShowInGrid = False
            Fields("GroupID").ComboBoxFillItems = New CUGroupTbl(oApp, True).GroupComboBoxFillItems
            Fields("OpShopID").ComboBoxFillItems = VIPApp.AllShopComboBoxFillItems
            Fields("ShopID").ComboBoxFillItems = Fields("OpShopID").ComboBoxFillItems
            Fields("State").ComboBoxFillItems = VIPApp.GetSysFillItems("State")
            ReFillUserTypeComboItems(False)
        End Sub

        ''' <summary>The user types offered: a shop owner may also make shop-owner users.</summary>
        Public Sub ReFillUserTypeComboItems(ByVal bIsShopOwner As Boolean)
            Dim l As TIntKeyValueList = Fields("UserType").ComboBoxFillItems
            l.Clear()
            l.Add(CInt(lbeUserType.eRegisteredCustomer), "普通用户")
            If bIsShopOwner Then l.Add(CInt(lbeUserType.ecutShopOwner), "店主")
            Fields("UserType").RefreshComboBoxFillItems()
        End Sub

        ''' <summary>False (with a message, the control selected) when a required box is empty: 工号, 姓名, 用户组, 所属店铺.</summary>
        Public Function ValidateCtlsEmpty() As Boolean
            For Each sName As String In New String() {"WorkerNo", "Name", "GroupID", "OpShopID"}
                Dim f As TField = Fields(sName)
                If Not f.HasBindedControl Then Continue For
                f.GetValueFromControl()
                If f.Value Is Nothing OrElse IsDBNull(f.Value) OrElse Trim(CStr(f.Value)) = "" OrElse (f.MyDataCategory = MyDataCategory.Integer AndAlso Val(f.Value) = 0) Then
                    MsgBox(f.Text & " 不能为空！", MsgBoxStyle.Critical, VIPApp.MsgBoxTitle)
                    f.BindedControl.FormControl.Select()
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>How many shop-owner users the tenant has.</summary>
        Public Function GetJoinedShopOwnerCount() As Integer
            Dim oRec As TRecordBase = NewRecord()
            oRec.FieldValue("RegisterID") = VIPApp.RegisterID
            oRec.FieldValue("UserType") = CInt(lbeUserType.ecutShopOwner)
            Dim t As DataTable = GetDataTableByFields(oRec, "RegisterID", "UserType")
            If t Is Nothing Then Return 0
            Return t.Rows.Count
        End Function

        Partial Public Class CUserRecord
            ''' <summary>The password typed again (not stored).</summary>
            Public Property ConfirmPassword As String = ""

            Public ReadOnly Property UserType() As lbeUserType
                Get
                    Return CType(IntValue("UserType"), lbeUserType)
                End Get
            End Property

            ''' <summary>The registration's own user cannot be changed by the others (stopped, …).</summary>
            Public Function CanModify() As Boolean
                Return Not IsRegistryUser()
            End Function
        End Class
    End Class
End Namespace
