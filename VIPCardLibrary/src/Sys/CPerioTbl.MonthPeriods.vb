Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Sys
    Partial Public Class CPerioTbl
        ''' <summary>Rows become the tenant's periods of every month from dStart's to dEnd's (charts by month).</summary>
        Public Sub GenPeriodRecords(ByVal dStart As Date, ByVal dEnd As Date)
            Rows.Clear()
            Dim d As New Date(dStart.Year, dStart.Month, 1)
            Do While d <= dEnd
                Rows.AddObject(GetPeriodOf(VIPApp.RegisterID, d))
                d = d.AddMonths(1)
            Loop
        End Sub
    End Class
End Namespace
