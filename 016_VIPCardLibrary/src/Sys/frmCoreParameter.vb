Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Sys
    ''' <summary>
    ''' Editing of the tenant's core parameters (Sys_CoreParameter): every parameter the program
    ''' reads (the properties of g_App.CoreParameter's groups), its stored value editable; Save writes
    ''' the values and the application reads them again.
    ''' </summary>
    Public Class frmCoreParameter
        Inherits Form
        Private ReadOnly m_App As TVIPCardApplicationLib
        Private ReadOnly m_ReadOnly As Boolean
        Private ReadOnly grd As New DataGridView
        Private ReadOnly btnSave As New Button
        Private ReadOnly btnClose As New Button

        ''' <summary>nGroupIndex: the group shown first (0 = the first); bReadOnly: values only shown.</summary>
        Public Sub New(ByVal oApp As TVIPCardApplicationLib, ByVal nGroupIndex As Integer, ByVal bReadOnly As Boolean)
            m_App = oApp
            m_ReadOnly = bReadOnly
            Text = "系统参数设置"
            Size = New Size(560, 480)
            StartPosition = FormStartPosition.CenterParent
            KeyPreview = True
            grd.Dock = DockStyle.Fill
            grd.AllowUserToAddRows = False
            grd.AllowUserToDeleteRows = False
            grd.RowHeadersVisible = False
            grd.Columns.Add("ParamGroup", "参数组")
            grd.Columns.Add("ParamName", "参数")
            grd.Columns.Add("ParamValue", "值")
            grd.Columns(0).ReadOnly = True
            grd.Columns(1).ReadOnly = True
            grd.Columns(2).ReadOnly = bReadOnly
            grd.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
            btnClose.Text = "关闭"
            btnSave.Text = "保存"
            btnSave.Enabled = Not bReadOnly
            pnl.Controls.Add(btnClose)
            pnl.Controls.Add(btnSave)
            Controls.Add(grd)
            Controls.Add(pnl)
            AddHandler btnSave.Click, Sub() If SaveValues() Then MsgBox("保存成功", MsgBoxStyle.OkOnly, m_App.MsgBoxTitle)
            AddHandler btnClose.Click, Sub() Close()
            AddHandler KeyDown, Sub(s, e) If e.KeyCode = Keys.Escape Then Close()
            LoadValues()
            If nGroupIndex > 0 Then
                For Each r As DataGridViewRow In grd.Rows
                    If CStr(r.Cells(0).Value) = GroupNames()(Math.Min(nGroupIndex, GroupNames().Count - 1)) Then grd.CurrentCell = r.Cells(2) : Exit For
                Next
            End If
        End Sub

        ''' <summary>The groups of g_App.CoreParameter (ConsumeParams, …).</summary>
        Private Function GroupNames() As List(Of String)
            Dim l As New List(Of String)
            For Each fi As Reflection.FieldInfo In GetType(CCoreParameter).GetFields()
                If GetType(CCoreParameter.CParamGroup).IsAssignableFrom(fi.FieldType) Then l.Add(fi.Name)
            Next
            Return l
        End Function

        ''' <summary>Lists every parameter of every group with its stored value.</summary>
        Private Sub LoadValues()
            Dim oTbl As New CCoreParameterTbl(m_App)
            Dim oRec As TRecordBase = oTbl.NewRecord()
            oRec.FieldValue("RegisterID") = m_App.RegisterID
            Dim t As DataTable = oTbl.GetDataTableByFields(oRec, "RegisterID")
            grd.Rows.Clear()
            For Each sGroup As String In GroupNames()
                Dim fi As Reflection.FieldInfo = GetType(CCoreParameter).GetField(sGroup)
                For Each pi As Reflection.PropertyInfo In fi.FieldType.GetProperties()
                    If pi.DeclaringType IsNot fi.FieldType Then Continue For
                    Dim sValue As String = ""
                    If t IsNot Nothing Then
                        Dim a() As DataRow = t.Select("ParamGroup='" & sGroup & "' and ParamName='" & pi.Name & "'")
                        If a.Length > 0 AndAlso Not IsDBNull(a(0)("ParamValue")) Then sValue = CStr(a(0)("ParamValue"))
                    End If
                    grd.Rows.Add(sGroup, pi.Name, sValue)
                Next
            Next
        End Sub

        ''' <summary>Writes the changed values (one transaction) and has the application read them again.</summary>
        Public Function SaveValues() As Boolean
            If m_ReadOnly Then Return False
            grd.EndEdit()
            Dim oTbl As New CCoreParameterTbl(m_App)
            Dim db As lbnDB.lbcDBBase = m_App.DB
            db.BeginTransaction()
            Dim b As Boolean = True
            For Each r As DataGridViewRow In grd.Rows
                Dim oRec As TRecordBase = oTbl.NewRecord()
                oRec.FieldValue("RegisterID") = m_App.RegisterID
                oRec.FieldValue("ParamGroup") = CStr(r.Cells(0).Value)
                oRec.FieldValue("ParamName") = CStr(r.Cells(1).Value)
                Dim sNew As String = If(r.Cells(2).Value Is Nothing, "", CStr(r.Cells(2).Value))
                Dim bExists As Boolean = oRec.GetDetail()
                If bExists AndAlso CStr(If(IsDBNull(oRec.FieldValue("ParamValue")), "", oRec.FieldValue("ParamValue"))) = sNew Then Continue For
                If Not bExists AndAlso sNew = "" Then Continue For
                oRec.RecordState = If(bExists, lbeRecordState.rsModified, lbeRecordState.rsAdded)
                oRec.FieldValue("ParamValue") = sNew
                oRec.FieldValue("Modify_Date") = Now
                b = oRec.Submit()
                If Not b Then Exit For
            Next
            If b Then db.CommitTransaction() Else db.RollbackTransaction()
            If Not b Then
                db.DisplayErrorMsgIfExist()
                Return False
            End If
            m_App.CoreParameter.Refresh()
            Return True
        End Function
    End Class
End Namespace
