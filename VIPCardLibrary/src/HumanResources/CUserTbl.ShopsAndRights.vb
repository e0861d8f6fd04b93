Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace HumanResources
    ''' <summary>Users: the shops a user may see, the rights a user may hand on.</summary>
    Partial Public Class CUserTbl
        Partial Public Class CUserRecord
            ''' <summary>Reads the tenant's user with the worker number sWorkerNo.</summary>
            Public Overloads Function GetDetailExtend(ByVal sWorkerNo As String) As Boolean
                sWorkerNo = Trim(sWorkerNo)
                If sWorkerNo = "" Then Return False
                FieldValue("RegisterID") = VIPApp.RegisterID
                WorkerNo = sWorkerNo
                Return CType(Table, TVIPCardTable).LoadRecordByFields(Me, "RegisterID", "WorkerNo")
            End Function

            ''' <summary>The where-segment that limits rows (alias sAlias) to the shops the user works in.</summary>
            Public Function LoginUserWhereSegment(ByVal sAlias As String) As String
                Dim s As String = ""
                Dim oShops As Sales.CShopTbl = GetAllLevelShops()
                For i As Integer = 0 To oShops.Rows.UBound
                    s &= If(s = "", "", ",") & CType(oShops.Rows(i), Sales.CShopTbl.CShopRecord).ShopID
                Next
                If s = "" Then s = CStr(OpShopID)
                Return If(sAlias = "", "", sAlias & ".") & "ShopID in (" & s & ")"
            End Function

            ''' <summary>
            ''' The rights the user may give a group: every function of the list for the
            ''' registration's own user, else those of the user's group (bReload reads them again).
            ''' </summary>
            Public Function GetPrefessionRightsDict(ByVal bReload As Boolean) As Dictionary(Of Integer, Integer)
                If IsRegistryUser() Then
                    Dim d As New Dictionary(Of Integer, Integer)
                    For Each nID As Integer In VIPApp.UR.Funcs.Keys
                        d(nID) = nID
                    Next
                    Return d
                End If
                If bReload Then CurrentGroup.GroupID = GroupID
                Return GetFuncDict()
            End Function
        End Class
    End Class
End Namespace
