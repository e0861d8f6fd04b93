' Sets which order-line grid columns users may edit. Quantity is always editable, unit price only
' when the consume parameter allows it, and every other column is read-only.
Imports lbDataAccessHelper.lbnDataAccess
Imports beldeLio
Imports beldeLio.lbnCommon
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Sales


Namespace Operations

    Public Class COrderLineOp

        Public Shared Sub SetGridEditableColumns(ByVal oGrid As NetGrid)

            oGrid.ReadOnly = False

            Dim oColumn As ExportedColumn
            Dim i As Integer
            For i = 0 To oGrid.Columns.UBound
                oColumn = oGrid.Columns(i)
                ' Names are lower-cased first, so the match ignores case. Editable columns are
                ' repainted with the grid's background colour, while read-only ones keep their
                ' current fill.
                Select Case LCase(oColumn.Name)
                    Case "qtyordered"
                        oColumn.ReadOnly = False
                        oColumn.FillColor = oGrid.BackColor
                    Case "unitprice"
                        If g_App.CoreParameter.ConsumeParams.是否允许修改单价 = lbeYesNo.SetValue Then
                            oColumn.ReadOnly = False
                            oColumn.FillColor = oGrid.BackColor
                        Else
                            oColumn.ReadOnly = True
                        End If
                    Case Else
                        oColumn.ReadOnly = True
                End Select
            Next

        End Sub

    End Class

End Namespace
