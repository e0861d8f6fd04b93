Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Sales
    ''' <summary>
    ''' A table of the Sales area: its rows are those of the logged-on registration (RegisterID)
    ''' and not soft-deleted.
    ''' </summary>
    Public Class TSalesTable
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase, ByVal sTableName As String, Optional ByVal sTableText As String = "")
            MyBase.New(oApp, sTableName, sTableText)
        End Sub

        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Return TSalesRecord.TenantWhere(Me, MyBase.OnGetBaseWhere(sTableAlias), sTableAlias)
        End Function
    End Class

    ''' <summary>A detail table of the Sales area (rows of one owner record, see TDetailTable).</summary>
    Public Class TSalesDetailTable
        Inherits TDetailTable

        Public Sub New(ByVal oApp As TApplicationBase, ByVal sTableName As String, Optional ByVal sTableText As String = "")
            MyBase.New(oApp, sTableName, sTableText)
        End Sub

        Protected Overrides Function OnGetBaseWhere(ByVal sTableAlias As String) As String
            Return TSalesRecord.TenantWhere(Me, MyBase.OnGetBaseWhere(sTableAlias), sTableAlias)
        End Function

        ''' <summary>Deletes the owner's stored rows; without an owner it deletes nothing.</summary>
        Public Overrides Function EmptyByOwner() As Boolean
            If Trim(UserFilterWhere) = "" Then Return False
            Return MyBase.EmptyByOwner()
        End Function

        ''' <summary>The rows of the owner whose key field sOwnerKey holds nOwnerID (also set on the rows held).</summary>
        Friend Sub SetOwner(ByVal sOwnerKey As String, ByVal nOwnerID As Integer)
            UserFilterWhere = sOwnerKey & "=" & CStr(nOwnerID)
            For i As Integer = 0 To Rows.UBound
                Rows(i).FieldValue(sOwnerKey) = nOwnerID
            Next
        End Sub
    End Class

    ''' <summary>A record of a Sales table: a new row takes the registration and the operator's shop.</summary>
    Public Class TSalesRecord
        Inherits TVIPCardRecord

        Public Sub New(ByVal oTable As TTableBase)
            MyBase.New(oTable)
        End Sub

        Friend Shared Function TenantWhere(ByVal oTable As TVIPCardTable, ByVal sWhere As String, ByVal sTableAlias As String) As String
            If oTable.Fields.ContainsKey("RegisterID") AndAlso oTable.VIPApp.RegisterID > 0 Then
                sWhere = oTable.MergeWhere_And(sWhere, If(sTableAlias = "", "", sTableAlias & ".") & "RegisterID=" & CStr(oTable.VIPApp.RegisterID))
            End If
            Return sWhere
        End Function

        Public Overrides Function Submit() As Boolean
            If RecordState = lbeRecordState.rsAdded Then
                If Fields.ContainsKey("RegisterID") AndAlso Val(FieldValue("RegisterID")) = 0 Then FieldValue("RegisterID") = VIPApp.RegisterID
                If Fields.ContainsKey("ShopID") AndAlso Val(FieldValue("ShopID")) = 0 Then FieldValue("ShopID") = VIPApp.OpShopID
            End If
            If Fields.ContainsKey("Modify_Date") Then FieldValue("Modify_Date") = Now
            Return MyBase.Submit()
        End Function

        Protected Function DblValue(ByVal sName As String) As Double
            Dim v As Object = FieldValue(sName)
            If v Is Nothing OrElse IsDBNull(v) OrElse CStr(v) = "" Then Return 0
            Return CDbl(v)
        End Function
        Protected Function DateValue(ByVal sName As String) As Date
            Dim v As Object = FieldValue(sName)
            If v Is Nothing OrElse IsDBNull(v) OrElse Not IsDate(v) Then Return Date.MinValue
            Return CDate(v)
        End Function
        Protected Function BoolValue(ByVal sName As String) As Boolean
            Dim v As Object = FieldValue(sName)
            If v Is Nothing OrElse IsDBNull(v) OrElse CStr(v) = "" Then Return False
            If TypeOf v Is Boolean Then Return CBool(v)
            Return Val(v) <> 0
        End Function
    End Class
End Namespace
