Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace VIPServer.Registry
    Partial Public Class CRegistryTbl
        ''' <summary>What the applicant of a registration enters (frmRegistry); PasswordConfirm is only on the form.</summary>
        Private Sub AddApplicantFields()
            AddField("CompanyName", "公司名称", MyDataCategory.General)
            For i As Integer = 1 To 4
                AddField("AddressLine" & i, "地址" & i, MyDataCategory.General)
            Next
            AddField("ContactPerson", "联系人", MyDataCategory.General)
            AddField("ContactSexID", "性别", MyDataCategory.Integer)
            AddField("ContactQQ", "QQ", MyDataCategory.General)
            AddField("PasswordConfirm", "密码确认", MyDataCategory.General).TableFieldType = lbeTableFieldType.None
        End Sub

        ''' <summary>Whether a registration (not deleted) already has this account.</summary>
        Public Function CheckRegAccountIDExist(ByVal sRegAccountID As String) As Boolean
            Dim oRec As CRegistryRecord = CType(NewRecord(), CRegistryRecord)
            oRec.RegAccountID = Trim(sRegAccountID)
            Dim t As DataTable = GetDataTableByFields(oRec, "RegAccountID")
            Return t IsNot Nothing AndAlso t.Rows.Count > 0
        End Function

        Partial Public Class CRegistryRecord
            ''' <summary>A new registration gets the next RegisterID (Sys_IDGenerator) before it is stored.</summary>
            Public Overrides Function SubmitExtend(Optional ByVal bShowErrMsg As Boolean = True) As Boolean
                If RecordState = lbeRecordState.rsAdded AndAlso RegisterID <= 0 Then RegisterID = New CIDGeneratorTbl(App).GetNewID(Table.TableName, "RegisterID")
                Return MyBase.SubmitExtend(bShowErrMsg)
            End Function

            ''' <summary>The engine of the registration's database (lbeDataBaseType: 0 Firebird, 1 MSSql, 2 Oracle).</summary>
            Public Property DatabaseType() As Integer
                Get
                    Return IntValue("DatabaseType")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("DatabaseType") = value
                End Set
            End Property
            Public Property RegDatabase() As String
                Get
                    Return StrValue("RegDatabase")
                End Get
                Set(ByVal value As String)
                    FieldValue("RegDatabase") = value
                End Set
            End Property
            Public Property MaxShopCount() As Integer
                Get
                    Return IntValue("MaxShopCount")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("MaxShopCount") = value
                End Set
            End Property
            Public Property ContactPhoneNo() As String
                Get
                    Return StrValue("ContactPhoneNo")
                End Get
                Set(ByVal value As String)
                    FieldValue("ContactPhoneNo") = value
                End Set
            End Property
        End Class
    End Class
End Namespace
