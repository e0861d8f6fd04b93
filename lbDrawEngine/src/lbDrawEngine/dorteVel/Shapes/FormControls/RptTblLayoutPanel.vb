' Models a table-layout panel's grid: a keyed cell collection, column descriptors and a
' column-width event argument, each of which writes itself to a binary stream and reads itself
' back. Cells are keyed by row*10000+column. The indexer creates a missing cell the first time it
' is accessed, and Read rebuilds the same keys from the stored row and column. A cell stores the
' ID of the shape it holds, but on read only that ID comes back. UpdateCellsContainedShape then
' resolves each ID against the parent panel's shape list, so it only links shapes once that list
' is filled.
Imports System.IO
Imports System.ComponentModel
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.dorteVel
Imports lbDrawEngine.lbnUtilities
Imports lbDrawEngine.Enums

Namespace lbDrawEngine.dorteVel.Shapes.FormControls
Public Class TblLayoutPanelCell
    Inherits RptTabelCellBase
    Implements IReadWrite
    ''' <summary>
    ''' -1 in either index marks a cell made by the reader constructor that has not yet been filled
    ''' by Read.
    ''' </summary>
    Protected m_RowIndex As Integer = 0
    Protected m_ColumnIndex As Integer = 0
    ''' <summary>
    ''' Kept in step with m_ContainedShape by the setter and by Write; 0 means no shape.
    ''' </summary>
    Private m_ContainedShapeID As Integer = 0
    Protected m_ContainedShape As RptShapeBase = Nothing
    Private m_Parent As RptTblLayoutPanel
    Public Overridable Function IsValid() As Boolean
        ' False only while an index is still negative, which UpdateCellsContainedShape uses to
        ' skip unfilled cells.
        Return m_RowIndex > -1 AndAlso m_ColumnIndex > -1
    End Function
    Public Overridable Function UniqueKey() As Long
        Return TblLayoutPanelCell.gUniqueKey(m_RowIndex, m_ColumnIndex)
    End Function
    ''' <summary>
    ''' Example: row 3, column 7 gives 30007. Keys stay distinct because the public constructor
    ''' rejects column indexes of 10000 or more.
    ''' </summary>
    Public Shared Function gUniqueKey(ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer) As Long
        Return nRowIndex * 10000 + nColumnIndex
    End Function

    Public ReadOnly Property Parent() As RptTblLayoutPanel
        Get
            Return m_Parent
        End Get
    End Property

    ''' <summary>
    ''' Used only by TblLayoutPanelCells.Read; the indexes stay -1 until Read overwrites them from
    ''' the stream.
    ''' </summary>
    Friend Sub New(ByVal oParent As RptTblLayoutPanel)
        m_Parent = oParent
        m_RowIndex = -1 : m_ColumnIndex = -1
    End Sub
    Public Sub New(ByVal oParent As RptTblLayoutPanel, ByVal nRowIndex As Integer, ByVal nColumnIndex As Integer)
        m_Parent = oParent
        m_RowIndex = nRowIndex
        m_ColumnIndex = nColumnIndex
        ' The check runs after the fields are set, but a throw means the half-built cell is never
        ' returned to the caller.
        If nRowIndex > 10000 OrElse nColumnIndex >= 10000 Then
            Throw New Exception("Row,Column Index cannot >= 10000")
        End If
    End Sub

    Public Property ContainedShape() As RptShapeBase
        Get
            Return m_ContainedShape
        End Get
        Set(value As RptShapeBase)
            ' Assigning Nothing resets the ID to 0, which UpdateCellsContainedShape treats as
            ' "holds no shape".
            m_ContainedShape = value
            If m_ContainedShape IsNot Nothing Then
                m_ContainedShapeID = m_ContainedShape.ID
            Else
                m_ContainedShapeID = 0
            End If
        End Set
    End Property

    Public ReadOnly Property ContainedShapeID() As Integer
        Get
            Return m_ContainedShapeID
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

    ''' <summary>
    ''' Field order row, column, shape ID must match Write. The shape reference is cleared so that
    ''' only the collection's resolve step links a shape object.
    ''' </summary>
    Public Sub Read(rd As System.IO.BinaryReader) Implements lbDrawEngine.IReadWrite.Read
        m_RowIndex = rd.ReadInt32
        m_ColumnIndex = rd.ReadInt32
        m_ContainedShapeID = rd.ReadInt32
        m_ContainedShape = Nothing
    End Sub
    Public Sub Write(wt As System.IO.BinaryWriter) Implements lbDrawEngine.IReadWrite.Write
        wt.Write(m_RowIndex)
        wt.Write(m_ColumnIndex)
        ' Refreshes the ID from the live shape so a shape whose ID changed after assignment is
        ' saved with its current ID. A cell holding only an unresolved ID writes 0 here.
        If m_ContainedShape IsNot Nothing Then
            m_ContainedShapeID = m_ContainedShape.ID
        Else
            m_ContainedShapeID = 0
        End If
        wt.Write(m_ContainedShapeID)
    End Sub
End Class
Public Class TblLayoutPanelCells
    Inherits MyKeyListBase(Of Long, TblLayoutPanelCell)
    Implements IReadWrite
    ''' <summary>
    ''' Header code checked in Read. A different code, or a version other than 1, ends the read with
    ''' the collection left empty.
    ''' </summary>
    Private Const C_ObjCode As Integer = 10003
    Private m_Parent As RptTblLayoutPanel
    Public ReadOnly Property Parent() As RptTblLayoutPanel
        Get
            Return m_Parent
        End Get
    End Property
    Public Sub New(oParent As RptTblLayoutPanel)
        MyBase.New()
        m_Parent = oParent
    End Sub
    ''' <summary>
    ''' Reading a missing position adds a new cell, so lookups grow Count and that cell is included
    ''' in the next Write.
    ''' </summary>
    Default Public ReadOnly Property Cell(nRowIndex As Integer, nColumnIndex As Integer) As TblLayoutPanelCell
        Get
            Dim nKey As Long = TblLayoutPanelCell.gUniqueKey(nRowIndex, nColumnIndex)
            If ContainsKey(nKey) Then
                Return MyBase.Item(nKey)
            End If
            Dim r As New TblLayoutPanelCell(m_Parent, nRowIndex, nColumnIndex)
            Call MyBase.Add(nKey, r)
            Return r
        End Get
    End Property
    Public Sub Read(rd As System.IO.BinaryReader) Implements lbDrawEngine.IReadWrite.Read
        Dim objCheck As New CollectionObjectCheck
        ' Clearing before the header check means an unrecognised header leaves no stale cells
        ' behind.
        Call Me.Clear()
        Call objCheck.Read(rd)
        If objCheck.ObjCode <> C_ObjCode OrElse objCheck.Version <> 1 Then Exit Sub

        For i As Integer = 0 To objCheck.ObjectCount - 1
            Dim tCell As New TblLayoutPanelCell(m_Parent)
            tCell.Read(rd)
            MyBase.Add(tCell.UniqueKey, tCell)
        Next
        ' A count mismatch only shows a message; the cells already read are kept.
        If Me.Count <> objCheck.ObjectCount Then
            MsgBox("读文件错误，检验错误: 实际读对象数 <> objCheck.ObjectCount ")
        End If
        ' Links shapes only if the parent's shape list already holds them; otherwise cells keep
        ' just their IDs.
        UpdateCellsContainedShape()
    End Sub
    Public Sub Write(wt As System.IO.BinaryWriter) Implements lbDrawEngine.IReadWrite.Write
        ' Layout is the header with code and count, then each cell's Write in list order.
        Dim objCheck As New CollectionObjectCheck(C_ObjCode, Me.Count)
        Call objCheck.Write(wt)
        For i As Integer = 0 To Me.UBound
            Me.Values(i).Write(wt)
        Next
    End Sub


    Friend Sub UpdateCellsContainedShape()
        Dim oRptList As RptShapeList = Me.Parent.ShapeList
        ' With an empty shape list nothing can be resolved, so cells keep their IDs and no shape.
        If oRptList.Count < 1 Then Exit Sub
        For i As Integer = 0 To Me.UBound
            Dim od As TblLayoutPanelCell = Me.Values(i)
            If od.IsValid AndAlso od.ContainedShapeID > 0 Then
                Dim oShape As RptShapeBase = oRptList.Find(od.ContainedShapeID)
                If oShape IsNot Nothing Then
                    ' A cell whose ID is not found keeps the ID but no shape.
                    od.ContainedShape = oShape
                End If
            End If
        Next
    End Sub
    Public Sub ReleaseContainedShape(oShape As RptShapeBase)
        For i As Integer = 0 To Me.UBound
            Dim od As TblLayoutPanelCell = Me.Values(i)
            ' Compares references, not IDs. Clearing through the setter also resets the cell's ID
            ' to 0.
            If od.ContainedShape Is oShape Then
                od.ContainedShape = Nothing
            End If
        Next
    End Sub
    Friend Sub RemoveColumnCells(ByVal nColumnIndex As Integer)
        Dim od As TblLayoutPanelCell
        ' Walks backwards so RemoveAt does not shift entries not yet visited. The remaining cells
        ' keep their original indexes.
        For i As Integer = Me.UBound To 0 Step -1
            od = Me.Values(i)
            If od.ColumnIndex = nColumnIndex Then
                RemoveAt(i)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same backward walk as RemoveColumnCells, matching on row instead of column.
    ''' </summary>
    Friend Sub RemoveRowCells(ByVal nRowIndex As Integer)
        Dim od As TblLayoutPanelCell
        For i As Integer = Me.UBound To 0 Step -1
            od = Me.Values(i)
            If od.RowIndex = nRowIndex Then
                RemoveAt(i)
            End If
        Next
    End Sub
End Class
Public Class TblLayoutPanelColumn
    Implements IReadWrite
    Protected m_CalcValOption As NetRptCalcValOption = NetRptCalcValOption.Normal
    Protected m_Width As Integer = 0
    Protected m_Percent As Single = 0 '如果记录的是百分比，则m_Width记录的就是实时宽度
    Protected m_Name As String = ""
    Protected m_Text As String = ""
    Protected m_Parent As RptTblLayoutPanel
    ''' <summary>
    ''' Only the field chosen by the option is written; the other keeps its previous value. For
    ''' Normal, the Single width is rounded to an Integer, so 35.5 becomes 36.
    ''' </summary>
    Public Sub SetData(nCalcValOption As NetRptCalcValOption, ByVal fWidthOrPercent As Single)
        If nCalcValOption = NetRptCalcValOption.Normal Then
            m_Width = fWidthOrPercent
        Else
            m_Percent = fWidthOrPercent
        End If
        m_CalcValOption = nCalcValOption
    End Sub
    Public Property Width() As Integer
        Get
            Return m_Width
        End Get
        Set(value As Integer)
            m_Width = value
        End Set
    End Property
    Public Property CalcValOption() As NetRptCalcValOption
        Get
            Return m_CalcValOption
        End Get
        Set(value As NetRptCalcValOption)
            m_CalcValOption = value
        End Set
    End Property
    Public Property Percent() As Single
        Get
            Return m_Percent
        End Get
        Set(value As Single)
            m_Percent = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(value As String)
            m_Name = value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return m_Text
        End Get
        Set(value As String)
            m_Text = value
        End Set
    End Property
    Public Sub Read(rd As System.IO.BinaryReader) Implements lbDrawEngine.IReadWrite.Read
        ' Reads option byte, width, percent, name and text, in the same order Write emits them.
        m_CalcValOption = rd.ReadByte
        m_Width = rd.ReadInt32
        m_Percent = rd.ReadSingle
        m_Name = rd.ReadString
        m_Text = rd.ReadString
    End Sub
    Public Sub Write(wt As System.IO.BinaryWriter) Implements lbDrawEngine.IReadWrite.Write
        wt.Write(CByte(m_CalcValOption))
        wt.Write(m_Width)
        wt.Write(m_Percent)
        wt.Write(m_Name)
        wt.Write(m_Text)
    End Sub
    Public ReadOnly Property Parent() As RptTblLayoutPanel
        Get
            Return m_Parent
        End Get
    End Property
    Public Sub New(oParent As RptTblLayoutPanel)
        m_Parent = oParent
        ' A new column starts as a fixed width of 35.
        SetData(NetRptCalcValOption.Normal, 35)
    End Sub
End Class

''' <summary>
''' Immutable carrier of the panel, the column index and the new width; every field is set only in
''' the constructor.
''' </summary>
Public Class TblColumnWidthChangedArgs
    Protected m_Parent As RptTblLayoutPanel
    Protected m_ColumnIndex As Integer = 0
    Protected m_NewWidth As Integer = 0
    Public Sub New(ByVal oParent As RptTblLayoutPanel, ByVal nColumnIndex As Integer, ByVal nNewWidth As Integer)
        m_Parent = oParent
        m_ColumnIndex = nColumnIndex
        m_NewWidth = nNewWidth
    End Sub
    Public ReadOnly Property Parent As RptTblLayoutPanel
        Get
            Return Me.m_Parent
        End Get
    End Property
    Public ReadOnly Property ColumnIndex As Integer
        Get
            Return Me.m_ColumnIndex
        End Get
    End Property
    Public ReadOnly Property NewWidth As Integer
        Get
            Return Me.m_NewWidth
        End Get
    End Property
End Class

End Namespace
