' Dialog that adjusts a shop's stored data (score or integral) against its parent shop. On load, a
' formula object is built from the constructor arguments and its values fill the controls; on OK,
' control values are copied back, the formula validates them, and its SubmitExtend runs through
' gCallSubmitExtendFunc, after which a system log entry is added. UpdateData moves values in both
' directions and needs the formula object, so MyFormLoad must create it first.
Imports VIPCardLibrary.Formulas
Imports VIPCardLibrary.Enums
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardForms.TCommonOperation

Public Class frmTranslateShopData
    Inherits System.Windows.Forms.Form

    Dim m_ShopTranlateDataFormula As CShopTranlateDataFormula
    Dim m_ShopDataTranslateArgs As CShopDataTranslateArgs

    ''' <summary>
    ''' The dialog closes with OK only when validation passes and the submit helper reports success;
    ''' otherwise it stays open for correction.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Not OnValid() Then Exit Sub

        Dim bIsOK As Boolean
        Dim oSubmitExtendCallback As MySubmitExtendDelegate

        oSubmitExtendCallback = AddressOf OnSubmitExtend
        bIsOK = gCallSubmitExtendFunc(g_App, oSubmitExtendCallback)

        If bIsOK Then
            m_ShopTranlateDataFormula.AddSysLog()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub OnSubmitExtend()
        m_ShopTranlateDataFormula.SubmitExtend()
    End Sub

    Private Function OnValid() As Boolean
        Try
            ' Copies control values into the formula before it validates, so the check sees what
            ' the user typed. Any exception from either step is shown in a message box and counts
            ' as invalid.
            UpdateData(True)
            Return (m_ShopTranlateDataFormula.OnValid())
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return False
        End Try
    End Function

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub MyFormLoad()
        With m_ShopDataTranslateArgs
            ' Creates the formula from the arguments. UpdateData below reads it, so this step must
            ' come first.
            m_ShopTranlateDataFormula = New CShopTranlateDataFormula(.ShopDataRecord, .PShopDataRecord, .ShopDataType, .ShopDataOpType)
        End With

        UpdateData(False)

        ' The money-equivalent note next to the amount is shown only for score data.
        If m_ShopDataTranslateArgs.ShopDataType = lbeShopDataType.Score Then
            txtAdjustData.NoteVisible = True
        Else
            txtAdjustData.NoteVisible = False
        End If

    End Sub

    Private Sub UpdateData(Optional ByVal bControlToValues As Boolean = True)
        Dim sDataText As String

        With m_ShopTranlateDataFormula

            If bControlToValues Then
                ' The first radio button means Increase; any other state means Decrease.
                .ShopDataOpType = IIf(rdoShopOpType1.Checked, lbeShopDataOpType.Increase, lbeShopDataOpType.Decrease)
                .ShopAdjustdData = txtAdjustData.EditorNumericValue
                .OrderNote = txtNote.EditorValue
                ' Reset first, so data types other than Score and Integral keep a discount of
                ' zero.
                .TotalAmountDiscount = 0

                Select Case .ShopDataType
                    Case lbeShopDataType.Score
                        ' Converts the score to money and applies the sign of the operation. With
                        ' a 积分抵现值 of 100, an entry of 250 gives 2.5, stored as -2.5 for a
                        ' decrease.
                        .TotalAmountDiscount = CalcScoreToMoney(txtAdjustData.EditorNumericValue)
                        If .ShopDataOpType = lbeShopDataOpType.Increase Then
                            .TotalAmountDiscount = Math.Abs(.TotalAmountDiscount)
                        Else
                            .TotalAmountDiscount = -Math.Abs(.TotalAmountDiscount)
                        End If

                    Case lbeShopDataType.Integral
                        If .ShopDataOpType = lbeShopDataOpType.Increase Then
                            ' Integral data uses the amount itself as the discount, negated for a
                            ' decrease.
                            .TotalAmountDiscount = .ShopAdjustdData
                        Else
                            .TotalAmountDiscount = -.ShopAdjustdData
                        End If
                End Select
            Else
                txtParentShopName.EditorValue = .ParentShopDataRecord.ShopName
                txtParentShopData.EditorValue = .GetStoredData(.ParentShopDataRecord)
                txtShopName.EditorValue = .ShopDataRecord.ShopName
                txtShopData.EditorValue = .GetStoredData(.ShopDataRecord)

                If m_ShopDataTranslateArgs.ShopDataOpType = lbeShopDataOpType.Increase Then
                    rdoShopOpType1.Checked = True
                Else
                    rdoShopOpType2.Checked = True
                End If

                txtAdjustData.EditorValue = .ShopAdjustdData

                sDataText = .GetDataTypeText()
                ' Labels and the window title are built from the text the formula returns for the
                ' data type.
                txtParentShopData.LabelText = "上级店面剩余" & sDataText & "数量："
                txtShopData.LabelText = "店面剩余" & sDataText & "数量："
                txtAdjustData.LabelText = sDataText & "数量："

                Me.Text = "店面" & sDataText & "管理"

            End If
        End With
    End Sub

    Private Sub frmTranslateShopData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oMyFormLoadCallback As MyFormLoadDelegate
        oMyFormLoadCallback = AddressOf MyFormLoad
        gCallMyFormLoadFunc(Me, oMyFormLoadCallback)
    End Sub

    Public Sub New(ByVal oShopDataTranslateArgs As CShopDataTranslateArgs)

        m_ShopTranlateDataFormula = Nothing
        m_ShopDataTranslateArgs = Nothing
        ' The arguments are stored before the null check. The exception is thrown before
        ' InitializeComponent, so no controls are created for invalid arguments.
        m_ShopDataTranslateArgs = oShopDataTranslateArgs

        If oShopDataTranslateArgs Is Nothing Then
            Throw New Exception("oShopDataTranslateArgs is nothing.")
        End If

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub txtAdjustData_EditorTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdjustData.EditorTextChanged
        If m_ShopDataTranslateArgs.ShopDataType = lbeShopDataType.Score Then
            Dim fScoreToMoney As Single
            fScoreToMoney = g_App.CoreParameter.ConsumeParams.积分抵现值
            ' A non-positive 积分抵现值 falls back to 1, so a score converts one-to-one and the
            ' division never uses zero.
            If fScoreToMoney <= 0 Then
                fScoreToMoney = 1.0F
            End If

            txtAdjustData.NoteText = CFormat.FormatMoney(txtAdjustData.EditorNumericValue / fScoreToMoney)
        End If
    End Sub

    ''' <summary>
    ''' Same conversion as the note above: quantity divided by 积分抵现值, with 1 used when that value is
    ''' zero or negative.
    ''' </summary>
    Public Function CalcScoreToMoney(ByVal fScoreQty As Single) As Single
        Dim fScoreToMoney As Single
        fScoreToMoney = g_App.CoreParameter.ConsumeParams.积分抵现值
        If fScoreToMoney <= 0 Then
            fScoreToMoney = 1.0F
        End If

        Return fScoreQty / fScoreToMoney
    End Function

End Class
