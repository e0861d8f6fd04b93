' Validation event data for a single grid cell. It adds the grid, the row index and the column
' index to the proposed value and cancel flag inherited from ValidatingEventArgs. A handler can
' set ErrorMessage to explain a rejection.
Namespace lbnCommon
Public Class ValidatingCellEventArgs
    Inherits ValidatingEventArgs
    Private m_RowIndex As Integer
    Private m_ColumnIndex As Integer
    Public ErrorMessage As String = ""

    Private m_Grid As NetGrid

    Public Function Grid() As NetGrid
        Grid = m_Grid
    End Function

    Public Sub New(ByVal p_Grid As NetGrid, ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer, ByVal p_NewValue As Object)
        MyBase.New(p_NewValue)
        m_Grid = p_Grid
        m_RowIndex = nRowIndex
        m_ColumnIndex = nColumnIndex

    End Sub

    Public ReadOnly Property RowIndex() As Integer
        Get
            Return m_RowIndex
        End Get
    End Property
    Public ReadOnly Property ColumnIndex() As Integer
        Get
            Return m_ColumnIndex
        End Get
    End Property
    ''' <summary>
    ''' ColumnName, RowName and Cell query the grid on every access, so they reflect the grid's
    ''' state at the time they are read.
    ''' </summary>
    Public ReadOnly Property ColumnName() As String
        Get
            ColumnName = m_Grid.Columns(m_ColumnIndex).Name
        End Get
    End Property
    Public ReadOnly Property RowName() As String
        Get
            RowName = m_Grid.Rows(m_RowIndex).Name
        End Get
    End Property

    Public ReadOnly Property Cell() As ExportedCell
        Get
            Return m_Grid.Cells(m_RowIndex, m_ColumnIndex)
        End Get
    End Property
    ''' <summary>
    ''' Trims surrounding spaces from the new value, then passes it to LTrimChar with the first
    ''' character of the grid's FindMoreTriggerChar.
    ''' </summary>
    Public ReadOnly Property NewValueNoTriggerChar() As String
        Get
            Dim sChar As String

            sChar = Me.m_Grid.FindMoreTriggerChar

            Return LTrimChar(Trim(NewValue), CChar(sChar))
        End Get
    End Property

End Class
End Namespace
