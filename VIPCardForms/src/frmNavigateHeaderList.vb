' Shows navigation header records in a read-only grid and opens a modal edit dialog for the
' selected row. On load it builds the table object, hides two key columns and fills the grid
' inside a database task. If loading fails, it disables the form's controls and shows the error.
' Cell formatting replaces stored values with display text. Option Compare Text makes the InStr
' key and column-name checks below case-insensitive.
Option Compare Text

Imports System.Windows.Forms

Imports beldeLio
Imports beldeLio.lbnCommon
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnUserRight
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Sys

Public Class frmNavigateHeaderList
    Public Const C_FuncKey As String = "prNavigate"
    Public Const C_ParentMenuKey As String = "SysNavigate"

    Private m_CurFunc As lbDataAccessHelper.lbnUserRight.CFunc
    Private m_PageSize As System.Drawing.Size

    Private m_ImgList As ImageList
    Private m_MenuFile As String

    Private m_NavigateHeaderTbl As CNavigateHeaderTbl
    Private m_NavigateHeaderRecord As CNavigateHeaderTbl.CNavigateHeaderRecord

    Public ReadOnly Property ImgList() As ImageList
        Get
            ' The system image list is read from the large icon set on first access and cached for
            ' later calls.
            If m_ImgList Is Nothing Then
                m_ImgList = CType(g_App.IconManager.LargeImages, VIPCardIcons.TImageList).SysImageList
            End If
            Return m_ImgList
        End Get
    End Property

    Private Sub frmNavigateHeaderList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        g_App.FileManager.Ini.FormSets(Me, 1) = m_MenuFile
    End Sub

    Private Sub frmNavigateHeaderList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        m_NavigateHeaderTbl = New CNavigateHeaderTbl(g_App)
        ' Hidden before the first FillGrid so the two ID columns never appear in the grid.
        m_NavigateHeaderTbl.Fields.Item("NavigateID").ShowInGrid = False
        m_NavigateHeaderTbl.Fields.Item("RelatedFuncID").ShowInGrid = False
        CGridFormat.InitNetGrid(grd)
        Try
            ' BeginTask is paired with EndTask in the Finally block, so the task is closed even
            ' when filling throws.
            g_App.DB.BeginTask()
            Call OnFillGrid(0, 0)
            ' Selects the first row only when the fill produced rows.
            If grd.Rows.Count > 0 Then grd.CurrentRowIndex = 0
        Catch Err As Exception
            TCommonOperation.EnabledFormControls(Me, False, True)
            MsgBox(Err.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, g_App.MsgBoxTitle)
        Finally
            g_App.DB.EndTask()
        End Try
    End Sub

    ''' <summary>
    ''' Image buttons are centred; every other shape gets a thin red border and a light blue fill.
    ''' </summary>
    Private Sub OnFormatShape(ByVal oShape As lbDrawEngine.dorteVel.Shapes.RptShapeBase)
        If TypeOf oShape Is lbDrawEngine.dorteVel.Shapes.RptImageButton Then
            oShape.Style.Alignment.Horizontal = lbDrawEngine.Enums.HorizontalAlignment.Center
        Else
            oShape.Style.SetBorders(Color.Red, lbDrawEngine.elriRel.Border.LineStyle.Continuous, lbDrawEngine.elriRel.Border.LineWeight.Thin)
            oShape.Style.Interior.Color = Color.LightBlue
        End If
    End Sub

    Public Sub OnFillGrid(ByVal nEnquiryStartRowNbr As Long, ByVal nEnquiryEndRowNbr As Long)
        Dim nCurRow As Integer = grd.CurrentRowIndex

        ' A CurrentRowIndex of 0 or below, as on the first fill, falls back to the row stored
        ' globally under the form name plus ".NetGrid".
        If nCurRow <= 0 Then nCurRow = CInt(g_App.AppService.GlobalValue(Name & ".NetGrid"))
        With grd
            .BeginUpdate()
            .Clear()

            CGridFormat.SetGridReadOnly(grd)
            m_NavigateHeaderTbl.FillGrid(grd, nEnquiryStartRowNbr, nEnquiryEndRowNbr)

            ' The saved row is restored only if it still exists after refilling; for example, a
            ' stored row 5 in a three-row grid leaves the selection unset.
            If .RowIsValid(nCurRow) Then .CurrentCell = .Cells(nCurRow, 0)
            .EndUpdate(True)
        End With
    End Sub


    Private Sub CtlToolBar1_ExecuteFunc(ByVal sender As Object, ByVal e As lbDataAccessHelper.lbnUserRight.CFuncExecArgs)
        Dim oForm As frmNavigateHeader = Nothing

        ' AddNew keys do nothing; Modify keys open the editor on the current row, as a
        ' double-click does.
        If InStr(e.Func.KeyValue, "AddNew") > 0 Then
            Exit Sub
        ElseIf InStr(e.Func.KeyValue, "Modify") > 0 Then
            If grd.CurrentCell.IsValid Then
                oForm = New frmNavigateHeader(m_NavigateHeaderTbl, lbeEditStatus.esModify, grd.CurrentCell.Row)
                oForm.ShowDialog()
            End If
            Exit Sub
        End If
    End Sub

    Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As PositionEventArgs) Handles grd.CellDoubleClick
        If grd.CurrentCell.IsValid Then
            Dim oForm As Form = New frmNavigateHeader(m_NavigateHeaderTbl, lbeEditStatus.esModify, grd.CurrentCell.Row)
            oForm.ShowDialog()
        End If
    End Sub

    Private Sub grd_CellFormatting(ByVal sender As Object, ByVal e As NetGridCellFormattingArgs) Handles grd.CellFormatting
        ' Formatting can fire before Load has created the table, so nothing is changed until it
        ' exists.
        If Not m_NavigateHeaderTbl Is Nothing Then

            Dim oField As TField = Nothing, sColName$ = e.Cell.Column.Name

            ' Group ID list columns are matched by name substring and shown as their description.
            If InStr(sColName, "GroupIDList") > 0 Then
                e.Value = m_NavigateHeaderTbl.GetGroupIDListDesc(e.Value)
            ElseIf m_NavigateHeaderTbl.Fields.TryGetValue(e.Cell.Column.Name, oField) Then
                If oField.HasComboBoxFillItems Then
                    e.Value = oField.ComboBoxFillItems.GetValue(e.Value)
                End If
            End If
        End If
    End Sub

    Private Sub grd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grd.Load

    End Sub
End Class
