' Shows one member's card details and a grid of that member's stored-value, score and consumption
' figures, and lets the user switch to another member by reading a card. On load, MyFormLoad binds
' fields of the member table and of its member-data table to the edit controls, then
' pLoadMemberData fills the grid and pushes the loaded record into those controls. The table and
' the enquiry are created lazily, and the enquiry is built on the member table, so both use one
' shared instance. F1, or a toolbar function whose key contains "ReadCard", opens a lookup dialog
' and reloads the form for the member chosen there.
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities
Imports lbDataAccessHelper.lbnUserRight
Imports beldeLio.Enums
Imports beldeLio.lbnCommon
Imports VIPCardLibrary.Enums

Public Class frmMemberData
    Private m_MemberTbl As VIPCardLibrary.Sales.CMemberTbl
    Private m_MemberDataEnquiry As VIPCardLibrary.Sales.CMemberDataEnquiry
    ''' <summary>
    ''' Member currently shown; set by the constructor and replaced on each reload.
    ''' </summary>
    Private m_MemberID As Integer = 0

    Public Sub New(ByVal nMemberID As Integer)
        m_MemberDataEnquiry = Nothing
        m_MemberID = nMemberID
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private ReadOnly Property MemberTbl() As VIPCardLibrary.Sales.CMemberTbl
        Get
            If m_MemberTbl Is Nothing Then
                m_MemberTbl = New VIPCardLibrary.Sales.CMemberTbl(g_App, True, True)
            End If
            Return m_MemberTbl
        End Get
    End Property

    ''' <summary>
    ''' Builds the enquiry on MemberTbl, so the grid query and the detail record work against the
    ''' same table object.
    ''' </summary>
    Private Function MemberDataEnquiry() As VIPCardLibrary.Sales.CMemberDataEnquiry
        If m_MemberDataEnquiry Is Nothing Then
            m_MemberDataEnquiry = New VIPCardLibrary.Sales.CMemberDataEnquiry(MemberTbl)
        End If
        Return m_MemberDataEnquiry
    End Function
    ''' <summary>
    ''' 装入会员数据
    ''' </summary>
    ''' <param name="nMemberID"></param>
    ''' <remarks></remarks>
    Private Sub pLoadMemberData(ByVal nMemberID As Integer)
        ' Stores the new ID first because the grid filter below is built from m_MemberID, not from
        ' the parameter.
        If m_MemberID <> nMemberID Then
            m_MemberID = nMemberID
        End If

        Dim o As VIPCardLibrary.Sales.CMemberDataEnquiry
        o = MemberDataEnquiry()

        ' The ID is an Integer, so the filter text is digits only; member 42 gives
        ' "a.MemberID=42".
        o.UserFilterWhere = "a.MemberID=" & m_MemberID

        ' Paired with EndUpdate at the end, so filling, column formatting and footer totals are
        ' applied together.
        grd.BeginUpdate()

        Call o.FillGrid(grd)
        TGridOP.gFormatColumnsFormat(o.GetFormatTbl, grd)
        grd.AutoResizeColumns()

        Dim rec As VIPCardLibrary.Sales.CMemberTbl.CMemberRecord
        ' SetValuesToControls writes into the controls attached in MyFormLoad, so those bindings
        ' must exist before this runs.
        rec = CType(MemberTbl.NewRecord(lbeRecordState.rsModified), VIPCardLibrary.Sales.CMemberTbl.CMemberRecord)
        rec.MemberID = nMemberID
        rec.GetDetail()
        rec.SetValuesToControls()

        rec.MemberDataRecord.GetDetail()
        rec.MemberDataRecord.SetValuesToControls()

        ' The note reads "过期" (expired) when IsCutOffDate is true, otherwise "有效" (valid).
        txtCut_Off_Date.NoteText = CStr(IIf(rec.IsCutOffDate, "过期", "有效"))

        ' Replaces the bound value with money-formatted text.
        txtStoredValueAmount.EditorValue = CFormat.FormatMoney(rec.MemberDataRecord.StoredValueAmount)

        grd.ColumnFooters.Visible = True
        grd.ColumnFooters.Text(0) = "汇总："
        ' Each footer total is written only when the enquiry returned that column; footer text 0
        ' holds the summary label.
        If grd.Columns.Contains("StoredValueAmount") Then
            grd.ColumnFooters.Text("StoredValueAmount") = CFormat.FormatNumber2(grd.Columns("StoredValueAmount").CalcTotalVal)
        End If
        If grd.Columns.Contains("StoredScoreQty") Then
            grd.ColumnFooters.Text("StoredScoreQty") = CFormat.FormatScoreQty(grd.Columns("StoredScoreQty").CalcTotalVal)
        End If
        If grd.Columns.Contains("AccTotalScoreQty") Then
            grd.ColumnFooters.Text("AccTotalScoreQty") = CFormat.FormatScoreQty(grd.Columns("AccTotalScoreQty").CalcTotalVal)
        End If

        If grd.Columns.Contains("ConsumedCount") Then
            grd.ColumnFooters.Text("ConsumedCount") = CFormat.FormatScoreQty(grd.Columns("ConsumedCount").CalcTotalVal)
        End If

        If grd.Columns.Contains("ConsumedAmount") Then
            grd.ColumnFooters.Text("ConsumedAmount") = CFormat.FormatScoreQty(grd.Columns("ConsumedAmount").CalcTotalVal)
        End If


        grd.EndUpdate()
    End Sub

    ''' <summary>
    ''' Key that selects which functions gCallMyFormLoadFunc's toolbar fill places on CtlToolBarTop.
    ''' </summary>
    Private Const C_FuncKey As String = "memMemberData"

    Private Sub MyFormLoad()
        CGridFormat.InitNetGrid(grd)

        gFillCtlToolBar(C_FuncKey, CtlToolBarTop, True)


        Dim fld As lbDataAccessHelper.lbnDataAccess.TFieldList

        fld = MemberTbl.Fields

        fld("CardNo").AttachControl(txtCardNo)
        fld("MemberName").AttachControl(txtMemberName)
        fld("SubCardNo").AttachControl(txtSubCardNo)


        '会员计算组号
        fld("MemberGradeID").AttachControl(txtMemberGradeID)


        '开卡店面
        fld("ShopID").AttachControl(txtShopID)
        txtShopID.LabelText = "开卡店面："

        '截止日期
        fld("Cut_Off_Date").AttachControl(txtCut_Off_Date)
        fld = Nothing

        ' m_MemberTbl is already set here because the MemberTbl property was read above.
        fld = m_MemberTbl.MemberDataTbl.Fields


        '可用储值
        fld("StoredValueAmount").AttachControl(txtStoredValueAmount)

        '可用积分
        fld("StoredScoreQty").AttachControl(txtStoredScoreQty)

        '累计积分
        fld("AccTotalScoreQty").AttachControl(txtAccTotalScoreQty)
        fld = Nothing

        pLoadMemberData(m_MemberID)
    End Sub

    Private Sub frmMemberData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = System.Windows.Forms.Keys.F1 Then
            ' F1 runs the same card lookup as the toolbar's ReadCard function.
            gCallMyFormLoadFunc(Me, AddressOf OnGetCard)
        End If
    End Sub

    Private Sub frmMemberData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gCallMyFormLoadFunc(Me, AddressOf MyFormLoad)
    End Sub

    Private Sub CtlToolBarTop_ExecuteFunc(ByVal sender As Object, ByVal e As CFuncExecArgs) Handles CtlToolBarTop.ExecuteFunc
        Dim strKey As String

        strKey = e.Func.KeyValue

        ' Case-insensitive substring test, so any function key containing "readcard" in any case
        ' triggers the lookup.
        If InStr(strKey, "ReadCard", CompareMethod.Text) > 0 Then
            gCallMyFormLoadFunc(Me, AddressOf OnGetCard)
        End If

    End Sub

    Private Sub OnGetCard()
        Dim o As frmGetMemberRecord
        o = New frmGetMemberRecord

        ' Cancelling the dialog leaves the current member's data on screen.
        If o.ShowDialog = Windows.Forms.DialogResult.OK Then
            pLoadMemberData(o.MemberRecord.MemberID)
        Else
            Return
        End If

    End Sub

    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As beldeLio.lbnCommon.NetGridCellFormattingArgs) Handles grd.CellFormatting
        ' Skipped until the member table exists; afterwards, any column with a system fill list
        ' shows the list's value for the cell's integer code instead of the raw code.
        If Not (m_MemberTbl Is Nothing) Then
            Dim ovList As TIntKeyValueList
            ovList = g_App.GetSysFillItems(e.Cell.Column.Name)

            If Not ovList Is Nothing Then
                e.Value = ovList.GetValue(CInt(e.Value))
            End If
        End If
    End Sub

    Private Sub CtlToolBarTop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtlToolBarTop.Load

    End Sub
End Class
