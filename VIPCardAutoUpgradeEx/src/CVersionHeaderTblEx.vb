''' <summary>
''' Version header table whose rows are grouped by ProfessionID, with the newest version and
''' sub-version first within each profession, replacing the base ordering.
''' </summary>
Public Class CVersionHeaderTblEx
    Inherits VIPCardLibrary.VIPServer.Registry.CVersionHeaderTbl

    Public Sub New(ByVal oApp As VIPCardLibrary.TCommonApplicationLib)
        MyBase.New(oApp)
    End Sub

    Protected Overrides Function OnGetOrderBySegment(ByVal oFields As lbDataAccessHelper.lbnDataAccess.TFieldList, ByVal sTableAlias As String) As String
        Return "ProfessionID,VersionNbr desc,SubVersionNbr desc"
    End Function
End Class
