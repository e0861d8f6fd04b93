Imports beldeLio
Imports beldeLio.lbnCommon
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' Grid column set-up of a list form: ticks which columns show and sets their width. The grid is the
''' caller's (INetGridEnquiry.GetNetGrid, else the table's RelatedNetGrid); a table's fields keep the
''' choice (ShowInGrid), so the next page filled keeps it too.
''' </summary>
Public Class frmGrid_Control

    Private ReadOnly m_Grid As NetGrid
    Private ReadOnly m_Table As TTableBase
    Private ReadOnly m_MustSelect As New List(Of String)

    Public Sub New(ByVal oCaller As Object, ByVal oEnquiry As Object)
        InitializeComponent()
        m_Table = TryCast(oEnquiry, TTableBase)
        If TypeOf oCaller Is INetGridEnquiry Then m_Grid = TryCast(CType(oCaller, INetGridEnquiry).GetNetGrid(), NetGrid)
        If m_Grid Is Nothing AndAlso m_Table IsNot Nothing Then m_Grid = m_Table.RelatedNetGrid
    End Sub

    ''' <summary>Columns that stay shown whatever is unticked (those the list's own code reads).</summary>
    Public Sub AddMustSelectFields(ByVal oFields As List(Of String))
        m_MustSelect.AddRange(oFields)
    End Sub

    Private Sub frmGrid_Control_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If m_Grid Is Nothing Then Return
        For i As Integer = 0 To m_Grid.Columns.Count - 1
            Dim c As ExportedColumn = m_Grid.Columns(i)
            If m_Table IsNot Nothing AndAlso m_Table.Fields.ContainsKey(c.Name) AndAlso m_Table.Fields(c.Name).Hidden Then Continue For
            lstColumns.Items.Add(New CColumnItem(c), c.Visible)
        Next
        If lstColumns.Items.Count > 0 Then lstColumns.SelectedIndex = 0
    End Sub

    Private Sub lstColumns_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstColumns.SelectedIndexChanged
        Dim o As CColumnItem = TryCast(lstColumns.SelectedItem, CColumnItem)
        If o IsNot Nothing Then numWidth.Value = Math.Max(numWidth.Minimum, Math.Min(numWidth.Maximum, o.Width))
    End Sub

    Private Sub numWidth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numWidth.ValueChanged
        Dim o As CColumnItem = TryCast(lstColumns.SelectedItem, CColumnItem)
        If o IsNot Nothing Then o.Width = CInt(numWidth.Value)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If m_Grid IsNot Nothing Then
            m_Grid.BeginUpdate()
            For i As Integer = 0 To lstColumns.Items.Count - 1
                Dim o As CColumnItem = CType(lstColumns.Items(i), CColumnItem)
                Dim bShow As Boolean = lstColumns.GetItemChecked(i) OrElse m_MustSelect.Contains(o.Column.Name)
                o.Column.Visible = bShow
                o.Column.Width = o.Width
                If m_Table IsNot Nothing AndAlso m_Table.Fields.ContainsKey(o.Column.Name) Then m_Table.Fields(o.Column.Name).ShowInGrid = bShow
            Next
            m_Grid.EndUpdate(True)
            If m_Grid.GridID <> "" Then pSaveGridControl()
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>Keeps which columns show for the grid and the user's grid access rule (Sys_GridControl).</summary>
    Private Sub pSaveGridControl()
        Dim oTbl As TTableBase = TAppService.gGetGridControl(m_Grid.GridID)
        oTbl.DB.BeginTransaction()
        For i As Integer = 0 To lstColumns.Items.Count - 1
            Dim sName As String = CType(lstColumns.Items(i), CColumnItem).Column.Name
            Dim r As TRecordBase = Nothing
            For j As Integer = 0 To oTbl.Rows.UBound
                If CStr(oTbl.Rows(j).FieldValue("FieldName")) = sName Then r = oTbl.Rows(j)
            Next
            If r Is Nothing Then
                r = oTbl.NewRecord(lbeRecordState.rsAdded)
                r.FieldValue("GridID") = m_Grid.GridID
                r.FieldValue("GridAccessRuleID") = g_App.CurrentUser.GridAccessRuleID
                r.FieldValue("FieldName") = sName
                r.FieldValue("RegisterID") = g_App.RegisterID
                oTbl.Rows.AddObject(r)
            End If
            r.FieldValue("ShowInGrid") = If(lstColumns.GetItemChecked(i), 1, 0)
            r.FieldValue("Modify_Date") = Now
            r.Submit()
            r.SetModified()
        Next
        If oTbl.DB.HasError() Then
            oTbl.DB.RollbackTransaction()
            oTbl.DB.DisplayErrorMsgIfExist()
        Else
            oTbl.DB.CommitTransaction()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Class CColumnItem
        Public ReadOnly Column As ExportedColumn
        Public Width As Integer
        Public Sub New(ByVal c As ExportedColumn)
            Column = c
            Width = c.Width
        End Sub
        Public Overrides Function ToString() As String
            Return If(Column.Text = "", Column.Name, Column.Text)
        End Function
    End Class
End Class
