Imports lbDataAccessHelper.lbnDataAccess

Namespace Sys
    ''' <summary>
    ''' Edits the tenant's core parameters (Sys_CoreParameter): one row per parameter of the
    ''' groups of g_App.CoreParameter, starting on group nGroupIndex; OK saves and reads them again.
    ''' Yes/no values are 0/1, colours ARGB numbers.
    ''' </summary>
    Public Class frmCoreParameter
        Inherits Form

        Private ReadOnly m_App As TVIPCardApplicationLib
        Private ReadOnly grd As New DataGridView
        Private WithEvents btnOK As New Button
        Private ReadOnly btnCancel As New Button

        Public Sub New(ByVal oApp As TVIPCardApplicationLib, ByVal nGroupIndex As Integer, ByVal bReadOnly As Boolean)
            m_App = oApp
            Text = "系统参数"
            Size = New Size(560, 480)
            StartPosition = FormStartPosition.CenterParent
            grd.Dock = DockStyle.Fill
            grd.AllowUserToAddRows = False
            grd.AllowUserToDeleteRows = False
            grd.RowHeadersVisible = False
            grd.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            grd.Columns.Add("ParamGroup", "参数组")
            grd.Columns.Add("ParamName", "参数")
            grd.Columns.Add("ParamValue", "值")
            grd.Columns(0).ReadOnly = True
            grd.Columns(1).ReadOnly = True
            grd.Columns(2).ReadOnly = bReadOnly
            Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 34}
            btnCancel.Text = "取消"
            btnCancel.DialogResult = DialogResult.Cancel
            btnOK.Text = "确定"
            btnOK.Enabled = Not bReadOnly
            pnl.Controls.AddRange(New Control() {btnCancel, btnOK})
            Controls.Add(grd)
            Controls.Add(pnl)
            CancelButton = btnCancel
            LoadParams(nGroupIndex)
        End Sub

        ''' <summary>One row per property of each parameter group, with its stored value.</summary>
        Private Sub LoadParams(ByVal nGroupIndex As Integer)
            Dim nFirstRow As Integer = -1
            Dim nGroup As Integer = 0
            For Each fi As Reflection.FieldInfo In GetType(CCoreParameter).GetFields()
                If Not GetType(CCoreParameter.CParamGroup).IsAssignableFrom(fi.FieldType) Then Continue For
                For Each pi As Reflection.PropertyInfo In fi.FieldType.GetProperties()
                    Dim n As Integer = grd.Rows.Add(fi.Name, pi.Name, m_App.CoreParameter.GetValue(fi.Name, pi.Name))
                    If nGroup = nGroupIndex AndAlso nFirstRow < 0 Then nFirstRow = n
                Next
                nGroup += 1
            Next
            For Each s As String In New String() {"XF_CheckOutFormOption", "EnableSimplePayMode"}
                grd.Rows.Add("Params", s, m_App.CoreParameter.GetValue("Params", s))
            Next
            If nFirstRow >= 0 Then grd.FirstDisplayedScrollingRowIndex = nFirstRow
        End Sub

        ''' <summary>Writes every shown value (as parameters) in one transaction; True when saved.</summary>
        Public Function SaveParams() As Boolean
            Dim oTbl As New CCoreParameterTbl(m_App)
            Dim oDB As lbDataAccessHelper.lbnDB.lbcDBBase = m_App.DB
            oDB.Errors.Clear()
            oDB.BeginTransaction()
            For Each r As DataGridViewRow In grd.Rows
                Dim oRec As TRecordBase = oTbl.NewRecord()
                oRec.FieldValue("RegisterID") = m_App.RegisterID
                oRec.FieldValue("ParamGroup") = CStr(r.Cells(0).Value)
                oRec.FieldValue("ParamName") = CStr(r.Cells(1).Value)
                oRec.RecordState = If(oRec.CheckExist(), lbeRecordState.rsModified, lbeRecordState.rsAdded)
                oRec.FieldValue("ParamValue") = If(r.Cells(2).Value Is Nothing, "", CStr(r.Cells(2).Value))
                oRec.FieldValue("Modify_Date") = Now
                oRec.Submit()
            Next
            If oDB.HasError() Then
                oDB.RollbackTransaction()
                Return False
            End If
            oDB.CommitTransaction()
            m_App.CoreParameter.Refresh()
            Return True
        End Function

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            grd.EndEdit()
            If SaveParams() Then
                DialogResult = DialogResult.OK
            Else
                m_App.DB.DisplayErrorMsgIfExist()
            End If
        End Sub
    End Class
End Namespace
