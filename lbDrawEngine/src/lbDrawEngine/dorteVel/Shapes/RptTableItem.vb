' Represents one table field whose type is kept in the inherited Type1 value, and picks the
' primary-key or plain field icon from RptTable's shared icons to match.
Imports System.Drawing
Imports lbDrawEngine.Enums
Imports lbDrawEngine.elriRel
Namespace lbDrawEngine.dorteVel.Shapes
Public Class RptTableItem : Inherits RptListItemBase

    Public Property FieldType As NetRptFieldType
        Get
            Return Type1
        End Get

        Set(value As NetRptFieldType)
            If Type1 <> value Then Type1 = value
        End Set
    End Property

    Public Overrides Function GetIcon() As System.Drawing.Icon
        If FieldType = NetRptFieldType.IsKeyPrimary Then
            Return RptTable.PrivaryFieldIcon
        Else
            Return RptTable.FieldIcon
        End If
    End Function
End Class
End Namespace
