' Contract for a find helper that supplies a data source and a format string and receives a target
' cell through GetBackValue.
Option Strict On
Option Explicit On
Namespace lbnCommon

    Public Interface IFindMore

        Function GetDataSource() As Object
        Function FormatString() As String
        Sub GetBackValue(ByVal oCell As ExportedCell)
    End Interface
End Namespace
