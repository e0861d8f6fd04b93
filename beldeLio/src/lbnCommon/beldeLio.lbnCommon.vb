' Saves each grid's column layout (name, width, visibility, header text) into a shared binary file
' divided into fixed-size blocks, and restores it onto the grid; it also defines event-argument
' types for a find dialog. GridConfigFile copies the grid's columns into ConfigColumn records,
' uses FindPosition to find the block whose first string equals the grid ID or to choose a new
' block at the end of the file, then writes or reads the record there. The file starts with a
' 12-byte header of check code, check version and block size. A matching header sets the block
' size used by later offset arithmetic. SaveConfig writes only when Changed reports a difference,
' and LoadConfig reads the record and then pushes it into the grid through ApplyConfig.
Namespace lbnCommon
''' <summary>
''' One column's saved layout; Read and Write use the same field order, and that order is the
''' on-disk record format.
''' </summary>
Friend Class ConfigColumn
    Implements IReadWrite
    Public Name As String = ""
    Public Width As Integer = 0
    Public Visible As Boolean = True
    Public Text As String = ""
    Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
        Name = rd.ReadString
        Width = rd.ReadInt32
        Visible = rd.ReadBoolean
        Text = rd.ReadString
    End Sub
    Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
        wt.Write(Name)
        wt.Write(Width)
        wt.Write(Visible)
        wt.Write(Text)
    End Sub
    ''' <summary>
    ''' Compares name, width and visibility only, so a difference in Text alone is not a change.
    ''' With no return type declared, the Boolean comes back as Object.
    ''' </summary>
    Public Function Changed(ByVal oCompare As ConfigColumn)
        If oCompare.Name <> Name OrElse _
            oCompare.Width <> Width OrElse _
            oCompare.Visible <> Visible Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Unlike the overload above, this one also compares Text, so GridConfigFile.Changed treats an
    ''' edited header caption as a change.
    ''' </summary>
    Public Function Changed(ByVal oCompare As ExportedColumn)
        If oCompare.Name <> Name OrElse _
            oCompare.Width <> Width OrElse _
            oCompare.Visible <> Visible Then
            Return True
        ElseIf oCompare.Text <> Text Then
            Return True
        Else
            Return False
        End If
    End Function
End Class


Public Class GridConfigFile
    Implements IReadWrite
    ''' <summary>
    ''' Every grid record occupies one block of this many bytes, whatever the length of its own
    ''' data.
    ''' </summary>
    Private Const C_DefaultBlockSize As Integer = 102400
    Private m_BlockSize As Integer = C_DefaultBlockSize
    Private m_Grid As NetGrid
    Private m_FileName As String = ""
    ''' <summary>
    ''' A file whose first two Int32 values differ from these constants is treated as having no
    ''' valid header, and SaveConfig writes a fresh header at offset 0.
    ''' </summary>
    Private Const C_CheckCode As Integer = 900002
    Private Const C_CheckVersion As Integer = 9999121
    Private m_ObjList As New List(Of ConfigColumn)
    ''' <summary>
    ''' Grid ID at the last LoadConfig or SaveConfig; Changed reports true whenever the grid's
    ''' current ID differs from it.
    ''' </summary>
    Private m_OldGridID As String = ""
    ''' <summary>
    ''' Decides whether ApplyConfig restores saved header text onto the grid columns.
    ''' </summary>
    Private m_bColumnTextEditable As Boolean = False

    ''' <summary>
    ''' Compares the in-memory record list with the live grid, not with the file. It returns true on
    ''' a new grid ID, a different column count, a stored name the grid lacks, or a width,
    ''' visibility or text difference.
    ''' </summary>
    Public Function Changed() As Boolean
        If Me.GridID <> m_OldGridID Then
            Return True
        ElseIf Me.ColumnsCount <> Me.Grid.Columns.Count Then
            Return True
        Else
            Dim oColumns As IColumns = m_Grid.Columns
            For nPos As Integer = 0 To Me.ColumnsCount - 1
                Dim oConfigColumn As ConfigColumn = Me.Item(nPos)
                If Not oColumns.Contains(oConfigColumn.Name) Then
                    Return True
                ElseIf oConfigColumn.Changed(oColumns.Item(oConfigColumn.Name)) Then
                    Return True
                End If
            Next
            oColumns = Nothing
            Return False
        End If
    End Function
    Public Sub Clear()
        m_ObjList.Clear()
    End Sub
    Friend ReadOnly Property BlockSize() As Integer
        Get
            Return Me.m_BlockSize
        End Get
    End Property
    Friend Sub Add(ByVal oConfigColumn As ConfigColumn)
        m_ObjList.Add(oConfigColumn)
    End Sub
    Friend Sub Add(ByVal oColumn As ExportedColumn)
        Dim oConfigColumn As New ConfigColumn
        oConfigColumn.Name = oColumn.Name
        oConfigColumn.Width = oColumn.Width
        oConfigColumn.Visible = oColumn.Visible
        oConfigColumn.Text = oColumn.Text
        Me.Add(oConfigColumn)
    End Sub
    ''' <summary>
    ''' Appends one record per grid column in grid order without clearing first, so callers clear
    ''' the list before calling (SaveConfig does).
    ''' </summary>
    Friend Sub Add(ByVal p_Grid As NetGrid)
        For nPos As Integer = 0 To p_Grid.Columns.Count - 1
            Dim oColumn As ExportedColumn = p_Grid.Columns(nPos)
            Me.Add(oColumn)
        Next
    End Sub
    Friend Default ReadOnly Property Item(ByVal nIndex As Integer) As ConfigColumn
        Get
            Return m_ObjList(nIndex)
        End Get
    End Property
    Friend Function ColumnsCount() As Integer
        Return m_ObjList.Count
    End Function
    ''' <summary>
    ''' The grid ID is read only to advance past it. A count outside 1 to 999 reads no columns and
    ''' leaves the current list unchanged.
    ''' </summary>
    Friend Sub Read(ByVal rd As System.IO.BinaryReader)
        Dim sGridID As String = rd.ReadString
        Dim cols As Integer = rd.ReadInt32
        If cols > 0 AndAlso cols < 1000 Then
            Me.Clear()
            For nPos As Integer = 0 To cols - 1
                Dim oConfigColumn As New ConfigColumn
                oConfigColumn.Read(rd)
                Me.Add(oConfigColumn)
            Next
        End If
    End Sub
    Private Sub IReadWrite_Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
        Me.Read(rd)
    End Sub
    ''' <summary>
    ''' The grid ID goes first because FindPosition identifies a block by reading the string at its
    ''' start.
    ''' </summary>
    Friend Sub Write(ByVal wt As System.IO.BinaryWriter)
        Dim nCount As Integer = Me.ColumnsCount
        wt.Write(Me.GridID)
        wt.Write(nCount)
        For nPos As Integer = 0 To nCount - 1
            Me.Item(nPos).Write(wt)
        Next
    End Sub
    Private Sub IReadWrite_Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
        Me.Write(wt)
    End Sub
    ''' <summary>
    ''' Example: with no file, FindPosition returns 0, the header is written and returns 12, the
    ''' record goes at 12, and the length is padded to 102412. A second grid then sees (102412 - 12)
    ''' \ 102400 = 1 block, finds no match, and writes at 102412, padding the file to 204812.
    ''' </summary>
    Public Sub SaveConfig()
        If Not IsOK() Then
            Return
        ElseIf Not Changed() Then
            Return
        End If
        Me.Clear()
        Me.Add(Me.Grid)
        Dim sGridID As String = Me.GridID
        ' Updated before writing, so a later Changed call no longer reports this ID as new.
        m_OldGridID = sGridID
        Dim bIsNewBlock As Boolean = False
        Dim nPos As Integer = FindPosition(sGridID, bIsNewBlock)
        Dim stream As System.IO.Stream = IO.File.Open(Me.FileName, System.IO.FileMode.OpenOrCreate)
        Dim binWriter As New System.IO.BinaryWriter(stream)
        Try
            ' Zero means the file is missing or has the wrong check values, so the header is
            ' written at the start and the first block begins after it.
            If nPos < 1 Then
                nPos = WriteFileHeader(binWriter)
            End If
            binWriter.Seek(nPos, System.IO.SeekOrigin.Begin)
            Me.Write(binWriter)
            ' Padding a new block to its full size keeps every later block at header + n ×
            ' BlockSize. An existing block is overwritten in place without changing the file
            ' length.
            If bIsNewBlock Then
                binWriter.BaseStream.SetLength(nPos + Me.BlockSize)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            binWriter.Flush()
            binWriter.Close()

            stream.Close()
            stream.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Loads only when FindPosition finds an existing block for this grid ID. m_OldGridID is
    ''' updated even when nothing is loaded.
    ''' </summary>
    Public Sub LoadConfig()
        If Not IsOK() Then
            Return
        End If
        Dim sGridID As String = Me.GridID
        m_OldGridID = sGridID
        Dim bIsNewBlock As Boolean = False
        Dim nPos As Integer = FindPosition(sGridID, bIsNewBlock)
        If nPos > 0 AndAlso Not bIsNewBlock Then
            Me.Clear()
            Dim stream As System.IO.Stream = IO.File.Open(Me.FileName, System.IO.FileMode.Open)
            Dim binWriter As New System.IO.BinaryReader(stream)
            Try
                binWriter.BaseStream.Seek(nPos, System.IO.SeekOrigin.Begin)
                Me.Read(binWriter)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            Finally
                binWriter.Close()
                stream.Close()
                stream.Dispose()
            End Try
            ' Runs after the Try block, so after a read error it applies any columns that were
            ' read before the failure.
            Me.ApplyConfig(Me.Grid)
        End If

    End Sub
    ''' <summary>
    ''' Matches saved columns to grid columns by name. Saved names absent from the grid are skipped,
    ''' grid columns with no saved entry are left alone, and column order is not restored.
    ''' </summary>
    Private Sub ApplyConfig(ByVal p_Grid As NetGrid)
        If Me.ColumnsCount < 1 Then
            Return
        End If
        p_Grid.BeginUpdate()
        Dim oColumns As IColumns = p_Grid.Columns
        For nPos As Integer = 0 To Me.ColumnsCount - 1
            Dim oConfigColumn As ConfigColumn = Me.Item(nPos)
            If oColumns.Contains(oConfigColumn.Name) Then
                Dim oColumn As ExportedColumn = oColumns.Item(oConfigColumn.Name)
                oColumn.Visible = oConfigColumn.Visible
                oColumn.Width = oConfigColumn.Width
                If m_bColumnTextEditable Then
                    oColumn.Text = oConfigColumn.Text
                End If
            End If

        Next
        oColumns = Nothing
        p_Grid.EndUpdate(False)
    End Sub
    ''' <summary>
    ''' Returns 0 when the file is absent or its header does not match. Otherwise it returns the
    ''' start of the block holding sGridID, or the file length as the append position, with
    ''' rtIsNewBlock left True in that case.
    ''' </summary>
    Private Function FindPosition(ByVal sGridID As String, ByRef rtIsNewBlock As Boolean) As Integer
        Dim sFileName As String = Me.FileName
        rtIsNewBlock = True
        If System.IO.File.Exists(sFileName) Then
            Dim stream As System.IO.Stream = IO.File.Open(sFileName, System.IO.FileMode.Open)
            Dim binRead As New System.IO.BinaryReader(stream)
            Dim nCheckCode As Integer = 0
            Dim nCheckVersion As Integer = 0
            Dim nBlockSize = Me.BlockSize
            Dim nPos As Integer = ReadFileHeader(binRead, nCheckCode, nCheckVersion)
            ' Read again after ReadFileHeader, because a valid header replaces m_BlockSize with
            ' the file's block size.
            nBlockSize = Me.BlockSize
            Dim sCurGridID As String = ""
            If nCheckCode = C_CheckCode AndAlso nCheckVersion = C_CheckVersion Then
                ' Integer division ignores a partial block at the end; for example, a length of
                ' 204812 with header 12 and block size 102400 gives 2 blocks.
                Dim nBlocks As Integer = CInt((binRead.BaseStream.Length - nPos) \ nBlockSize)
                For nCur As Integer = 0 To nBlocks - 1
                    binRead.BaseStream.Seek(nPos, System.IO.SeekOrigin.Begin)
                    sCurGridID = binRead.ReadString()
                    If sCurGridID = sGridID Then
                        rtIsNewBlock = False
                        Exit For
                    End If
                    nPos += nBlockSize
                Next
                If rtIsNewBlock Then
                    nPos = CInt(binRead.BaseStream.Length)
                End If
            Else
                nPos = 0
                'create a new file
            End If
            binRead.Close()
            stream.Close()
            stream.Dispose()
            Return nPos
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Writes three Int32 values, 12 bytes in total, and returns 12 as the offset of the first
    ''' block. The current m_BlockSize is stored as the file's block size.
    ''' </summary>
    Private Function WriteFileHeader(ByVal binWriter As System.IO.BinaryWriter) As Integer
        binWriter.Write(C_CheckCode)
        binWriter.Write(C_CheckVersion)
        binWriter.Write(m_BlockSize)
        Return 12
    End Function
    ''' <summary>
    ''' Returns 12 whether or not the check values match. The block size is adopted only from a
    ''' matching header, and a value outside 1 to 524288 falls back to the default.
    ''' </summary>
    Private Function ReadFileHeader(ByVal binRead As System.IO.BinaryReader, ByRef rtCheckCode As Integer, ByRef rtCheckVersion As Integer) As Integer
        rtCheckCode = binRead.ReadInt32()
        rtCheckVersion = binRead.ReadInt32()
        If rtCheckCode = C_CheckCode AndAlso rtCheckVersion = C_CheckVersion Then
            m_BlockSize = binRead.ReadInt32()
            If m_BlockSize < 1 OrElse m_BlockSize > 524288 Then
                m_BlockSize = C_DefaultBlockSize
            End If
        End If
        Return 12
    End Function
    ''' <summary>
    ''' An empty grid ID makes IsOK false, which blocks both saving and loading.
    ''' </summary>
    Public ReadOnly Property GridID() As String
        Get
            Return m_Grid.GridID
        End Get
    End Property
    ''' <summary>
    ''' Unlike Create, this does not range-check the block size.
    ''' </summary>
    Public Sub New(ByVal p_Grid As NetGrid, ByVal sFileName As String, Optional ByVal bColumnTextEditable As Boolean = False,
                   Optional ByVal nBlockSize As Integer = C_DefaultBlockSize)
        m_Grid = p_Grid
        m_FileName = sFileName
        m_BlockSize = nBlockSize
        m_bColumnTextEditable = bColumnTextEditable
    End Sub
    Public ReadOnly Property ColumnTextEditable() As Boolean
        Get
            Return m_bColumnTextEditable
        End Get
    End Property
    Public ReadOnly Property Grid() As NetGrid
        Get
            Return m_Grid
        End Get
    End Property
    Public Property FileName() As String
        Get
            Return m_FileName
        End Get
        Set(ByVal value As String)
            ' Trimming means a whitespace-only name leaves an empty FileName, and IsOK then
            ' returns false.
            m_FileName = Trim(value)
        End Set
    End Property
    Public Function IsOK() As Boolean
        Return Len(m_FileName) > 0 AndAlso Len(Me.GridID) > 0
    End Function
    ''' <summary>
    ''' Resets the file name, block size and text editability after construction. Here the
    ''' editability defaults to True, while the constructor's default is False.
    ''' </summary>
    Public Sub Create(ByVal sFileName As String, Optional ByVal bColumnTextEditable As Boolean = True,
                      Optional ByVal nBlockSize As Integer = C_DefaultBlockSize)
        Me.FileName = sFileName
        m_BlockSize = nBlockSize
        If m_BlockSize < 1 OrElse m_BlockSize > 524288 Then
            m_BlockSize = C_DefaultBlockSize
        End If
        m_bColumnTextEditable = bColumnTextEditable
    End Sub

End Class
''' <summary>
''' Event data for a find dialog: the data source, a format string, button visibility, and the
''' dialog's position and size.
''' </summary>
Public Class FindMoreDlgArgs
    Inherits System.EventArgs
    Public DataSource As Object = Nothing
    Public FormatString As String = ""
    Private m_FormTop As Integer = 0
    Private m_FormLeft As Integer = 0
    Private m_FormWidth As Integer = 0
    Private m_FormHeight As Integer = 0
    Private m_VisibleOfButtons As Boolean = True
    Public Property VisibleOfButtons() As Boolean
        Get
            Return m_VisibleOfButtons
        End Get
        Set(ByVal value As Boolean)
            m_VisibleOfButtons = value
        End Set
    End Property

    Public Property FormLeft() As Integer
        Get
            Return m_FormLeft
        End Get
        Set(ByVal value As Integer)
            m_FormLeft = value
        End Set
    End Property
    Public Property FormTop() As Integer
        Get
            Return m_FormTop
        End Get
        Set(ByVal value As Integer)
            m_FormTop = value
        End Set
    End Property
    Public Property FormWidth() As Integer
        Get
            Return m_FormWidth
        End Get
        Set(ByVal value As Integer)
            m_FormWidth = value
        End Set
    End Property
    Public Property FormHeight() As Integer
        Get
            Return m_FormHeight
        End Get
        Set(ByVal value As Integer)
            m_FormHeight = value
        End Set
    End Property
    ''' <summary>
    ''' Copies every field except VisibleOfButtons, which keeps its current value.
    ''' </summary>
    Public Sub CopyFrom(ByVal oFindMoreDlgArgs As FindMoreDlgArgs)
        With oFindMoreDlgArgs
            Me.DataSource = .DataSource
            Me.FormatString = .FormatString
            Me.FormLeft = .FormLeft
            Me.FormTop = .FormTop
            Me.FormWidth = .FormWidth
            Me.FormHeight = .FormHeight
        End With
    End Sub
End Class
''' <summary>
''' Adds the edited value and the cell's row and column to the dialog arguments; Cancel starts as
''' True.
''' </summary>
Public Class FindMoreArgs
    Inherits FindMoreDlgArgs
    Private m_NewValue As String = ""
    Private m_RowIndex As Integer = -1
    Private m_ColumnIndex As Integer = -1

    Public Cancel As Boolean = True
    Public Sub New(ByVal sNewValue As String, ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer)
        m_NewValue = sNewValue
        m_RowIndex = nRowIndex
        m_ColumnIndex = nColumnIndex
    End Sub
    Public ReadOnly Property NewValue() As String
        Get
            Return m_NewValue
        End Get
    End Property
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
End Class
End Namespace
