' Adapts a System.Data.DataTable to the grid's IDataSource: column names, captions, types and
' lengths come from its DataColumns, and values are read and written by row (a DataRow or an
' integer index) and column index, with DBNull and Nothing mapped to each other. Value access and
' row removal catch exceptions and record them in m_ErrorID and m_ErrorMessage, which ErrorID and
' ErrorMessage expose until the next of those calls clears them. The source subscribes to the
' table's row-deleting, row-deleted and new-row events and removes the matching grid row entry
' when other code deletes a DataRow; m_OuterCalling marks changes the source makes itself so those
' handlers skip them. Update moves the subscriptions to another table, and Dispose removes them.
Imports beldeLio.elriRel
Imports System.Data.DataTable, System.Collections

Namespace lbnCommon

    Public Class DataTableDataSource

        Inherits MyObectBase
        Implements IDataSource
        Implements System.IDisposable


        ''' <summary>
        ''' May be Nothing; the handler helpers check for that, but the count and column members
        ''' read it directly.
        ''' </summary>
        Private WithEvents m_DataTbl As DataTable
        Private m_ErrorID As DataSourceErrorID = DataSourceErrorID.None
        Private m_ErrorMessage As String = ""

        ''' <summary>
        ''' True only while AddNew or RemoveRow is changing the table, so the table's event handlers
        ''' ignore changes made through this class.
        ''' </summary>
        Private m_OuterCalling As Boolean = False

#Region " clear error "

        Private Sub ClearError()
            If m_ErrorID <> DataSourceErrorID.None Then

                m_ErrorID = DataSourceErrorID.None
                m_ErrorMessage = ""

            End If
        End Sub

#End Region


        ''' <summary>
        ''' A DataRow passes straight through; anything else goes through CInt and indexes Rows, so
        ''' 3 or "3" both give Rows(3), and an index out of range throws for the caller's Try to
        ''' catch.
        ''' </summary>
        Protected Function CvtDataRow(ByVal DataSourceRow As Object) As DataRow

            If TypeOf (DataSourceRow) Is DataRow Then
                CvtDataRow = CType(DataSourceRow, DataRow)
            Else
                CvtDataRow = m_DataTbl.Rows.Item(CInt(DataSourceRow))
            End If

        End Function

        Public Function GetBindValue(ByVal DataSourceRow As Object, ByVal DataSourceColumnIndex As Integer) As Object Implements IDataSource.GetBindValue

            Dim Val As Object

            Try

                ' Clearing first makes ErrorID describe only this call's outcome.
                ClearError()
                Val = CvtDataRow(DataSourceRow).Item(DataSourceColumnIndex)

                ' DBNull is returned as Nothing, the inverse of SetBindValue storing Nothing as
                ' DBNull.
                If IsDBNull(Val) = True Then
                    Return Nothing
                End If
                Return Val

            Catch ex As Exception
                ' On failure Nothing is returned too, so only ErrorID tells a failed read from a
                ' null value.
                m_ErrorID = DataSourceErrorID.GetBindValueError
                m_ErrorMessage = ex.Message
                Return Nothing
            End Try

        End Function  '  EndFunc GetBindValue

        Public Sub SetBindValue(ByVal DataSourceRow As Object, ByVal DataSourceColumnIndex As Integer, ByVal value As Object) Implements IDataSource.SetBindValue
            Try

                ClearError()

                If value Is Nothing Then

                    ' A DataRow column takes DBNull for a null value, so Nothing is stored as
                    ' System.Convert.DBNull.
                    CvtDataRow(DataSourceRow).Item(DataSourceColumnIndex) = System.Convert.DBNull

                Else

                    CvtDataRow(DataSourceRow).Item(DataSourceColumnIndex) = value

                End If

            Catch ex As Exception
                m_ErrorID = DataSourceErrorID.SetBindValueError
                m_ErrorMessage = ex.Message
            End Try

        End Sub   'EndSub SetBindValue


        Public Sub New(ByVal p_Grid As NetGrid, ByVal oDataTbl As System.Data.DataTable)
            MyBase.new(p_Grid)

            m_DataTbl = oDataTbl
            SafeAddHandles()
        End Sub

        Private Sub SafeAddHandles()
            If m_DataTbl IsNot Nothing Then
                AddHandler m_DataTbl.RowDeleting, AddressOf OnRowDeleting
                AddHandler m_DataTbl.RowDeleted, AddressOf OnRowDeleted
                AddHandler m_DataTbl.TableNewRow, AddressOf OnTableNewRow
            End If
        End Sub

        Private Sub SafeRemoveHandles()
            If m_DataTbl IsNot Nothing Then
                RemoveHandler m_DataTbl.RowDeleting, AddressOf OnRowDeleting
                RemoveHandler m_DataTbl.RowDeleted, AddressOf OnRowDeleted
                RemoveHandler m_DataTbl.TableNewRow, AddressOf OnTableNewRow
                ' Detaching also drops the table reference, so Update always attaches its new
                ' table to a cleared field.
                m_DataTbl = Nothing
            End If
        End Sub


        Public Sub Update(ByVal oDataTbl As System.Data.DataTable)

            ' Passing the current table does nothing; otherwise handlers move from the old table
            ' to the new one.
            If m_DataTbl Is oDataTbl Then Return

            SafeRemoveHandles()

            m_DataTbl = oDataTbl

            SafeAddHandles()

        End Sub

        Public Function ColumnsCount() As Integer Implements IDataSource.ColumnsCount
            Return m_DataTbl.Columns.Count
        End Function

        Public Function RowsCount() As Integer Implements IDataSource.RowsCount
            Return m_DataTbl.Rows.Count
        End Function

        Public Function ColumnName(ByVal DataSourceColumnIndex As Integer) As String Implements IDataSource.ColumnName
            Return m_DataTbl.Columns.Item(DataSourceColumnIndex).ColumnName
        End Function

        Public Function ColumnText(ByVal DataSourceColumnIndex As Integer) As String Implements lbnCommon.IDataSource.ColumnText
            Return m_DataTbl.Columns.Item(DataSourceColumnIndex).Caption
        End Function

        Public Function ColumnMaxLength(ByVal DataSourceColumnIndex As Integer) As Integer Implements lbnCommon.IDataSource.ColumnMaxLength
            Return m_DataTbl.Columns.Item(DataSourceColumnIndex).MaxLength
        End Function


        ''' <summary>
        ''' Rows have no names in this source, so every index gives an empty string.
        ''' </summary>
        Public Function RowName(ByVal DataSourceRowIndex As Integer) As String Implements IDataSource.RowName
            Return ""
        End Function


        ''' <summary>
        ''' Rows.Add with no values appends a row with column defaults; success is judged by the row
        ''' count growing, and failure returns Nothing without setting ErrorID.
        ''' </summary>
        Public Function AddNew() As Object Implements lbnCommon.IDataSource.AddNew

            Dim cRows As Integer
            Dim OldCount As Integer
            Dim oDataRow As DataRow

            Try

                OldCount = m_DataTbl.Rows.Count
                ' Set before Add so OnTableNewRow ignores the new-row event this call raises.
                m_OuterCalling = True

                oDataRow = m_DataTbl.Rows.Add()
                cRows = m_DataTbl.Rows.Count
                m_OuterCalling = False

                If cRows > OldCount Then
                    Return oDataRow
                Else
                    Return Nothing
                End If
            Catch ex As Exception
                m_OuterCalling = False
                Return Nothing
            End Try

        End Function  ' End Function AddNew


        Public Function RowIsValid(ByVal DataSourceRowIndex As Integer) As Boolean
            ' With 5 rows, indexes 0 to 4 are valid and -1 or 5 are not.
            Return (DataSourceRowIndex >= 0 AndAlso DataSourceRowIndex < m_DataTbl.Rows.Count)
        End Function


        Public Function RemoveRow(ByVal DataSourceRow As Object) As Boolean Implements lbnCommon.IDataSource.RemoveRow

            Try
                ' Nothing is rejected before ClearError, so the InvalidIndex error it records
                ' replaces any earlier one.
                If DataSourceRow Is Nothing Then
                    m_ErrorID = DataSourceErrorID.InvalidIndex
                    m_ErrorMessage = "Invalid DatasourceRowIndex"
                    Return False
                End If

                ClearError()
                m_OuterCalling = True
                ' DataRow.Delete removes a newly added row at once and otherwise marks it Deleted
                ' until changes are accepted; with m_OuterCalling set, OnRowDeleting leaves
                ' m_Grid.RowsInfo untouched.
                CvtDataRow(DataSourceRow).Delete()
                m_OuterCalling = False
                Return True
            Catch ex As Exception
                m_OuterCalling = False
                m_ErrorID = DataSourceErrorID.InsertError
                m_ErrorMessage = ex.Message
                Return False
            End Try


        End Function


        Public Function ErrorID() As DataSourceErrorID Implements lbnCommon.IDataSource.ErrorID
            Return m_ErrorID
        End Function


        Public Function ErrorMessage() As String Implements lbnCommon.IDataSource.ErrorMessage
            Return m_ErrorMessage
        End Function


        Public Function ColumnDataType(ByVal DataSourceColumnIndex As Integer) As System.Type Implements lbnCommon.IDataSource.ColumnDataType
            Return m_DataTbl.Columns.Item(DataSourceColumnIndex).DataType
        End Function

        Public Sub ShowErrors() Implements lbnCommon.IDataSource.ShowErrors

            Dim row As Integer
            Dim oDataRow As Object
            Dim oRow As ExportedRow

            ' Errors are cleared first, so a table without errors leaves the grid showing none.
            m_Grid.CellErrors.Clear()

            With m_DataTbl

                If .HasErrors = True Then

                    oDataRow = Nothing

                    ' Walks every grid row but only bound ones; oDataRow is typed Object, so
                    ' HasErrors and RowError are resolved at run time.
                    For row = 0 To m_Grid.Rows.UBound()

                        oRow = m_Grid.Rows.Item(row)

                        If oRow.IsBinding() = True Then

                            oDataRow = oRow.DataSourceRow()

                            If CBool(oDataRow.HasErrors()) = True Then

                                oRow.SetError(CStr(oDataRow.RowError))

                            End If

                        End If
                    Next row
                End If
            End With

        End Sub


        Public Function HasErrors() As Boolean Implements IDataSource.HasErrors
            Return m_DataTbl.HasErrors()
        End Function


        Protected Sub OnRowDeleted(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
            If m_OuterCalling = True Then Return
        End Sub

        Protected Sub OnRowDeleting(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)

            Dim iDX As Integer

            If m_OuterCalling = True Then Return

            ' Find gives -1 when the deleted DataRow is not in the grid's row info, and only a
            ' found entry is removed.
            iDX = m_Grid.RowsInfo.Find(e.Row)
            If iDX > -1 Then
                m_Grid.RowsInfo.RemoveByDataSource(iDX)
            End If

        End Sub


        Protected Sub OnTableNewRow(ByVal sender As Object, ByVal e As System.Data.DataTableNewRowEventArgs)
            If m_OuterCalling = True Then Return
        End Sub


        Public Function GetRow(ByVal DataSourceRowIndex As Integer) As Object Implements IDataSource.GetRow
            Return m_DataTbl.Rows.Item(DataSourceRowIndex)
        End Function

#Region " IDisposable Support "
        Private disposedValue As Boolean = False        ' To detect redundant calls


        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    SafeRemoveHandles()
                End If
            End If

            ' Marked disposed even when disposing is False, so a later call never detaches the
            ' handlers.
            Me.disposedValue = True
        End Sub
        '
        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements System.IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

        ''' <summary>
        ''' Compares column count and then names position by position; types and row data are not
        ''' compared. For example (Id, Name) against (Id, Title) returns False at index 1, and the
        ''' Boolean result is returned as Object.
        ''' </summary>
        Public Function IsEqual(ByVal oDataSource As IDataSource) As Object Implements IDataSource.IsEqual

            Dim xCol As Integer

            If ColumnsCount() <> oDataSource.ColumnsCount() Then
                Return False
            End If

            For xCol = 0 To ColumnsCount() - 1
                If ColumnName(xCol) <> oDataSource.ColumnName(xCol) Then
                    Return False
                End If
            Next xCol

            Return True

        End Function


        ''' <summary>
        ''' The row, column and style arguments are not examined; every call gets True.
        ''' </summary>
        Public Function FormatBindStyle(ByVal DataSourceRow As Object, ByVal DataSourceColumnIndex As Integer, ByVal oDrawingStyle As beldeLio.elriRel.Style) As Boolean Implements IDataSource.FormatBindStyle

            Rem when it is true, Grid will not modified control style
            Return True
        End Function
    End Class  'end dataTableDataSource

End Namespace
