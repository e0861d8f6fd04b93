' Opens or locks the order header's total-amount and total-score editors together from one consume
' parameter. They can be hand-edited only when that flag equals lbeYesNo.SetValue.
Imports VIPCardLibrary.Enums
Imports lbDataAccessHelper.lbnDataAccess

Namespace Operations
    Public NotInheritable Class COrderHeaderOp

        Public Shared Sub SetTotalAmountEditable(ByVal oTxtTotalAmount As CtlTextEditor, ByVal oTxtTotalScore As CtlTextEditor)
            ' Any other flag value leaves both editors disabled and locked.
            Dim bEditable As Boolean = False
            If g_App.CoreParameter.ConsumeParams.是否允许修改总金额 = lbeYesNo.SetValue Then
                bEditable = True
            End If
            With oTxtTotalAmount
                .Enabled = bEditable
                .EditorValueType = lbeEditorValueType.[String]
                .EditorLocked = Not bEditable
            End With

            With oTxtTotalScore
                .Enabled = bEditable
                .EditorValueType = lbeEditorValueType.[String]
                .EditorLocked = Not bEditable
            End With
        End Sub

    End Class
End Namespace
