' Two data-operation classes sit over a main table and its detail tables, one for member grades
' and one for members. The grade class reshapes each detail grid after it is filled and tracks
' unsaved edits across the main table and its child tables. The member class only exposes its
' current record under the member record type.
Imports VIPCardLibrary
Imports VIPCardLibrary.Sales
Imports lbDataAccessHelper.lbnDataAccess
Imports lbnPublic.lbnEnumeration
Imports VIPCardIcons

Public Class TMemberGradeOp
    Inherits TOneToMultiDataOp
    Public Sub New(ByVal oTable As CMemberGradeTbl)
        MyBase.New(oTable)
    End Sub
    ''' <summary>
    ''' Empty override, so starting a modification does no extra work for grades.
    ''' </summary>
    Public Overrides Sub OnStartModify( _
        ByVal oModifiedRecord As VIPCardLibrary.TVIPCardRecord)
    End Sub
    Public ReadOnly Property OpRecord() As CMemberGradeTbl.CMemberGradeRecord
        Get
            Return m_MainTableRecord
        End Get
    End Property
    Protected Overrides Sub AfterFillGrid(ByVal oTable As TDetailTable, ByVal oGrid As beldeLio.NetGrid)
        MyBase.AfterFillGrid(oTable, oGrid)
        oGrid.BeginUpdate()
        ' Every table except "Sales_MemberGradeInit" has all its filled columns hidden and
        ' replaced by a description column. The init table keeps its columns and only gets the
        ' delete button.
        If oTable.TableName <> "Sales_MemberGradeInit" Then
            Dim oeColumn As beldeLio.lbnCommon.ExportedColumn
            With oGrid
                For i As Integer = 0 To .Columns.UBound
                    .Columns(i).Visible = False
                Next
                oeColumn = .Columns.Add("spDescription", "描述", 100)
                ' Width example: for a 600-wide grid with a 20 default row height, the description
                ' column gets 600 - 80 - 20 = 500. The 80 matches the delete column's width.
                oeColumn.Width = _
                   oGrid.Width - 80 - oGrid.Rows.DefaultRowHeight

                oGrid.ColumnHeaders(oeColumn.ColumnIndex).HorizontalAlignment = _
                    beldeLio.Enums.HorizontalAlignment.Center
                oeColumn = .Columns.Add("DeleteBtn", "删除", 80)
                oeColumn.ColumnType = beldeLio.Enums.NetGridColumnType.Button
                With TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
                    oeColumn.ButtonImage = _
                        .Images(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))

                End With
            End With
        Else
            Dim oeColumn As beldeLio.lbnCommon.ExportedColumn
            oeColumn = oGrid.Columns.Add("DeleteBtn", "删除", 80)
            oeColumn.ColumnType = beldeLio.Enums.NetGridColumnType.Button
            With TAppService.gGetImageList(VIPCardIcons.lbeMenuImgList.AllIcons)
                oeColumn.ButtonImage = _
                    .Images(TAppService.gGetImageKey(VIPCardIcons.lbeMenuItemIcon.Delete))
            End With
        End If
        oGrid.ExpandLastSecondColumnWidth = True
        oGrid.EndUpdate(True)
    End Sub
    Function DataChanged() As Boolean

        ' Checks the main table first and returns True at the first changed table. Later tables
        ' are not visited once a change is found.
        If m_MainTable.DataChanged Then
            Return True
        End If

        For i As Integer = 0 To m_MainTable.ChildTables.UBound
            If Me(i).DataChanged Then
                Return True
            End If
        Next i
        Return False
    End Function

    ''' <summary>
    ''' Clears the flag on the main table and on each child, so DataChanged reports False until the
    ''' next edit.
    ''' </summary>
    Sub ResetDataChanged()
        m_MainTable.DataChanged = False
        For i As Integer = 0 To m_MainTable.ChildTables.UBound
            Me(i).DataChanged = False
        Next i
    End Sub
End Class

Public Class TMemberOp
    Inherits TOneToMultiDataOp
    Public Sub New(ByVal oTable As CMemberTbl)
        MyBase.New(oTable)
    End Sub
    Public Overrides Sub OnStartModify( _
        ByVal oModifiedRecord As VIPCardLibrary.TVIPCardRecord)
    End Sub
    Public ReadOnly Property OpRecord() As CMemberTbl.CMemberRecord
        Get
            Return m_MainTableRecord
        End Get
    End Property
End Class
