Imports VIPCardLibrary
Imports VIPCardLibrary.Enums
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' The quota changes (储值/积分/短信) of one shop, by kind: stInRangeData the shop's own changes,
''' stExceptionData the deductions (扣除) from it, stUnModifyData the changes other shops made for it.
''' </summary>
Public Class frmShopDataChangedDetail

    Private ReadOnly m_ShopRecord As Sales.CShopDataView.CShopDataViewRecord
    Private ReadOnly m_eType As lbeShopDataType
    Private m_View As Sales.CShopStoredValHistoryView

    Public Sub New(ByVal oShopRecord As Sales.CShopDataView.CShopDataViewRecord, ByVal eType As lbeShopDataType)
        m_ShopRecord = oShopRecord
        m_eType = eType
        InitializeComponent()
    End Sub

    Private Sub frmShopDataChangedDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            g_App.DB.BeginTask()
            m_View = New Sales.CShopStoredValHistoryView(g_App, lbeShopDataType.AllShop, False)
            Dim p As String = m_View.FdPrefix
            Dim sShopID As String = CStr(m_ShopRecord.ShopID)
            Select Case m_eType
                Case lbeShopDataType.stExceptionData
                    Me.Text = m_ShopRecord.ShopName & " - 扣除记录"
                    m_View.UserFilterWhere = p & "ShopID=" & sShopID & " and " & p & "OpType=" & CStr(CInt(lbeShopDataOpType.DeleteData))
                Case lbeShopDataType.stUnModifyData
                    Me.Text = m_ShopRecord.ShopName & " - 其它店铺的变动"
                    m_View.UserFilterWhere = p & "RelatedShopID=" & sShopID & " and " & p & "ShopID<>" & sShopID
                Case Else
                    Me.Text = m_ShopRecord.ShopName & " - 数据变动"
                    m_View.UserFilterWhere = p & "ShopID=" & sShopID
            End Select
            CGridFormat.InitNetGrid(grd)
            grd.RowHeaders.Visible = False
            CGridFormat.SetGridReadOnly(grd)
            m_View.LoadFromTable()
            m_View.FillGrid(grd, False)
        Catch ex As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(ex.Message, MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grd.CellFormatting
        Dim f As TField = Nothing
        If m_View IsNot Nothing AndAlso m_View.Fields.TryGetValue(e.Cell.Column.Name, f) AndAlso f.HasComboBoxFillItems Then
            e.Value = f.ComboBoxFillItems.GetValue(CInt(Val(e.Value & "")))
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
End Class
