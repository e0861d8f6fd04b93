Imports VIPCardLibrary
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' The member look-up window shown under a card-number box (IGridInsightWindow): members whose card
''' number, name or mobile number hold the typed text; choosing one raises ExecUserFunc with the card
''' number as sender and the member ID as e. With nHideWhenCloseMe above 0 a close only hides the
''' window (Tag "1" really closes it), like frmSalesWorkerSearch.
''' </summary>
Public Class frmMemberSearch
    Implements beldeLio.lbnCommon.IGridInsightWindow

    Public Event ExecUserFunc As beldeLio.lbnCommon.IGridInsightWindow.ExecUserFuncEventHandler Implements beldeLio.lbnCommon.IGridInsightWindow.ExecUserFunc

    Private Const C_MaxRows As Integer = 200
    Private ReadOnly m_HideWhenCloseMe As Byte

    Public Sub New(ByVal nHideWhenCloseMe As Byte)
        m_HideWhenCloseMe = nHideWhenCloseMe
        InitializeComponent()
    End Sub

    Private Sub frmMemberSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CGridFormat.InitNetGrid(grd)
        grd.RowHeaders.Visible = False
        grd.Columns.Add("MemberID", "编号", 60).Visible = False
        grd.Columns.Add("CardNo", "卡号", 120)
        grd.Columns.Add("MemberName", "姓名", 100)
        grd.Columns.Add("MobilePhoneNo", "手机", 110)
        CGridFormat.SetGridReadOnly(grd)
        pEnquiry()
    End Sub

    ''' <summary>The first members (by card number) that fit the typed text.</summary>
    Private Sub pEnquiry()
        Dim pReg As New TFieldBase("RegisterID", "", MyDataCategory.Integer) With {.Value = g_App.RegisterID}
        Dim pFind As New TFieldBase("sFind", "", MyDataCategory.General) With {.Value = "%" & Trim(txtFind.Text) & "%"}
        Dim sql As String = "select MemberID, CardNo, MemberName, MobilePhoneNo from Sales_Member where RegisterID=@RegisterID and DeleteFlag=0" &
            " and (CardNo like @sFind or MemberName like @sFind or MobilePhoneNo like @sFind) order by CardNo"
        Dim t As DataTable = g_App.DB.GetDataTable(sql, New TFieldBase() {pReg, pFind})
        grd.BeginUpdate()
        grd.Rows.Clear()
        If t IsNot Nothing Then
            For i As Integer = 0 To Math.Min(t.Rows.Count, C_MaxRows) - 1
                Dim r As beldeLio.lbnCommon.ExportedRow = grd.Rows.Add()
                For Each s As String In New String() {"MemberID", "CardNo", "MemberName", "MobilePhoneNo"}
                    r(s).Value = If(IsDBNull(t.Rows(i)(s)), "", t.Rows(i)(s))
                Next
            Next
        End If
        grd.EndUpdate(True)
    End Sub

    Private Sub txtFind_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFind.KeyDown
        If e.KeyCode = Keys.Enter Then pEnquiry()
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        pEnquiry()
    End Sub

    Private Sub pSelectRow(ByVal nRow As Integer)
        If grd.Rows.Count = 0 OrElse Not grd.RowIsValid(nRow) Then Return
        Dim r As beldeLio.lbnCommon.ExportedRow = grd.Rows(nRow)
        RaiseEvent ExecUserFunc(r("CardNo").Text, CInt(Val(r("MemberID").Value & "")))
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionEventArgs) Handles grd.CellDoubleClick
        pSelectRow(grd.CurrentRowIndex)
    End Sub

    Private Sub grd_CellKeyDown(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.PositionKeyEventArgs) Handles grd.CellKeyDown
        If e.KeyEventArgs.KeyCode = Keys.Enter Then pSelectRow(grd.CurrentRowIndex)
    End Sub

    Private Sub frmMemberSearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If m_HideWhenCloseMe < 1 Then Exit Sub
        If Not (CStr(Me.Tag) = "1") Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    Public Sub DisposeForm() Implements beldeLio.lbnCommon.IGridInsightWindow.DisposeForm
        Me.Dispose()
    End Sub
    Public Function FormHeight() As Integer Implements beldeLio.lbnCommon.IGridInsightWindow.FormHeight
        Return Me.Height
    End Function
    Public Function FormWidth() As Integer Implements beldeLio.lbnCommon.IGridInsightWindow.FormWidth
        Return Me.Width
    End Function
    Public Function InsightForm() As System.Windows.Forms.Form Implements beldeLio.lbnCommon.IGridInsightWindow.InsightForm
        Return Me
    End Function
End Class
