' Provides a dialog for adding to or deducting from a shop record's score or money balance. The
' constructor stores the change arguments, and the load handler runs MyFormLoad through
' TCommonOperation.gCallMyFormLoadFunc, which builds the formula object and fills the controls. On
' OK, OnValid copies the controls back into the formula and checks them. The submit then goes
' through TCommonOperation.gCallSubmitExtendFunc with a delegate that calls SubmitExtend, and only
' a True result writes the system log and closes the dialog with OK.
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbBasicFunctions.lbnBasicFunctions
Imports lbDrawEngine
Imports lbDrawEngine.Drawing2D

Imports VIPCardLibrary.AppSpec
Imports VIPCardLibrary.AppEnums
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary.Objects
Imports VIPCardLibrary.AppLogicModule
Imports VIPCardLibrary.AppLogicMapper

Imports VIPCardLibrary.Formulas

Public Class frmAdjustShopData

    ''' <summary>
    ''' Stays Nothing until MyFormLoad runs, and UpdateData, OnSubmitExtend and the OK path all read
    ''' it, so they depend on the form having loaded first.
    ''' </summary>
    Private m_ShopChangeDataFormula As CShopChangeDataFormula = Nothing

    Private m_ShopDataChangeArgs As CShopDataChangeArgs = Nothing


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Not OnValid() Then Exit Sub

        Dim OnExtendFunc As New MySubmitExtendDelegate(AddressOf OnSubmitExtend)
        Dim bRet As Boolean = TCommonOperation.gCallSubmitExtendFunc(g_App, OnExtendFunc)
        ' On a False result no log is written and the dialog stays open, so the user can retry or
        ' cancel.
        If bRet Then
            m_ShopChangeDataFormula.AddSysLog()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    Private Sub OnSubmitExtend()

        m_ShopChangeDataFormula.SubmitExtend()
    End Sub

    Private Function OnValid() As Boolean
        Try
            UpdateData(True)
            If Not m_ShopChangeDataFormula.OnValid() Then
                Return False
            End If

            Return True
        Catch Excp As Exception
            MsgBox(Excp.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
            Return False
        End Try
    End Function

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub MyFormLoad()
        ' This must come before UpdateData(False), which reads every value through this object.
        m_ShopChangeDataFormula = New CShopChangeDataFormula(m_ShopDataChangeArgs.ShopDataRecord, _
                                                             m_ShopDataChangeArgs.ShopDataType, _
                                                             m_ShopDataChangeArgs.ShopDataOpType)


        UpdateData(False)

        ' The money equivalent of a score is only shown in the note area, which EditorTextChanged
        ' fills for the Score type alone.
        If m_ShopDataChangeArgs.ShopDataType = lbeShopDataType.Score Then
            Me.txtAdjustData.NoteVisible = True
        Else
            Me.txtAdjustData.NoteVisible = False
        End If
    End Sub

    Private Sub UpdateData(Optional ByVal bControlToValues As Boolean = True)

        With Me.m_ShopChangeDataFormula

            ' True copies the controls into the formula, and False copies the formula into the
            ' controls.
            If bControlToValues Then
                .ShopDataOpType = IIf(Me.rdoShopOpType1.Checked, lbeShopDataOpType.AddData, lbeShopDataOpType.DeleteData)
                .ShopAdjustdData = Me.txtAdjustData.EditorNumericValue
                .OrderNote = Me.txtNote.EditorValue

                ' Sign comes from the chosen radio button, not from the typed value. For Score
                ' with 积分抵现值 = 100, typing 200 with delete selected gives -2. For Money, typing 50
                ' with add selected gives 50. Any other type keeps 0.
                .TotalAmountDiscount = 0
                Select Case .ShopDataType
                    Case lbeShopDataType.Score
                        .TotalAmountDiscount = Me.CalcScoreToMoney(Me.txtAdjustData.EditorNumericValue)
                        If .ShopDataOpType = lbeShopDataOpType.AddData Then
                            .TotalAmountDiscount = Math.Abs(.TotalAmountDiscount)
                        Else
                            .TotalAmountDiscount = -Math.Abs(.TotalAmountDiscount)
                        End If
                    Case lbeShopDataType.Money
                        If .ShopDataOpType = lbeShopDataOpType.AddData Then
                            .TotalAmountDiscount = Math.Abs(.ShopAdjustdData)
                        Else
                            .TotalAmountDiscount = -Math.Abs(.ShopAdjustdData)
                        End If
                    Case Else
                End Select
            Else
                Me.txtShopName.EditorValue = .ShopDataRecord.ShopName
                Me.txtShopData.EditorValue = .GetStoredData(.ShopDataRecord)

                If m_ShopDataChangeArgs.ShopDataOpType = lbeShopDataOpType.AddData Then
                    Me.rdoShopOpType1.Checked = True
                Else
                    Me.rdoShopOpType2.Checked = True
                End If

                Me.txtAdjustData.EditorValue = .ShopAdjustdData

                ' Both labels and the window title are built from the same data type text, so they
                ' follow the record's type.
                Dim strDataTypeText As String = .GetDataTypeText()
                Me.txtShopData.LabelText = "店面剩余" & strDataTypeText & "数量："
                Me.txtAdjustData.LabelText = strDataTypeText & "数量："
                Me.Text = "店面" & strDataTypeText & "管理"
            End If

        End With
    End Sub

    Private Sub frmAdjustShopData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim MyOnFormLoad As New MyFormLoadDelegate(AddressOf MyFormLoad)
        TCommonOperation.gCallMyFormLoadFunc(Me, MyOnFormLoad)
    End Sub

    Public Sub New(ByVal oShopDataChangeArgs As CShopDataChangeArgs)
        MyBase.New()

        m_ShopDataChangeArgs = oShopDataChangeArgs

        If oShopDataChangeArgs Is Nothing Then
            Throw New Exception("oShopDataChangeArgs is nothing.")
        End If

        '此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
    End Sub

    Private Sub txtAdjustData_EditorTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdjustData.EditorTextChanged
        If Me.m_ShopDataChangeArgs.ShopDataType = lbeShopDataType.Score Then
            Me.txtAdjustData.NoteText = CFormat.FormatMoney(Me.CalcScoreToMoney(Me.txtAdjustData.EditorNumericValue))
        End If
    End Sub

    Public Function CalcScoreToMoney(ByVal fScoreQty As Single) As Single
        ' A zero or negative rate is replaced by 1, which avoids dividing by zero. With a rate of
        ' 0, 300 points convert to 300.
        Dim fScoreMoneyBase As Single = g_App.CoreParameter.ConsumeParams.积分抵现值
        If fScoreMoneyBase <= 0 Then
            fScoreMoneyBase = 1
        End If

        Return fScoreQty / fScoreMoneyBase
    End Function

End Class
