' Keeps an ordered list of shapes, either at report level or inside a container, and reads and
' writes it as one block. The block is an Int64 count followed, for each shape, by a record header
' from TShapeRWHelper and the shape's own data. Read rebuilds the shapes through RptShapeCreator
' and, for a list inside a container, points each shape back to that container.
Namespace lbnReport.Shapes
    Public Class TShapeList
        Inherits Utilities.MyListBase(Of TShapeBase)
        Implements IReadWrite
        ''' <summary>
        ''' A top-level list gets the manager directly, while a container list takes it from the
        ''' container; either way Read has a manager to create shapes with.
        ''' </summary>
        Protected m_ReportManager As lbcReportManager
        Protected m_ParentContainer As TContainer

        Public Sub New(ByVal oReportManager As lbcReportManager)
            MyBase.New()
            m_ReportManager = oReportManager
            m_ParentContainer = Nothing
        End Sub
        Public Sub New(ByVal oParentContainer As TContainer)
            MyBase.New()
            m_ParentContainer = oParentContainer
            m_ReportManager = oParentContainer.ReportManager
        End Sub

        Public Function HasParentContainer() As Boolean
            Return Not (m_ParentContainer Is Nothing)
        End Function
        Public ReadOnly Property ReportManager() As lbcReportManager
            Get
                Return m_ReportManager
            End Get
        End Property
        Public Sub Draw(ByVal dr As Graph.ShapeDrawArgs)
            Dim i As Integer
            For i = Me.LBound To Me.UBound
                Me.Item(i).Draw(dr)
            Next i
        End Sub
        Public Overloads Overrides Sub Add(ByVal vObject As Shapes.TShapeBase, Optional ByVal nInsertAt As Integer = -1)
            MyBase.Add(vObject, nInsertAt)
        End Sub

#Region " Read & Write "
        Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
            Dim nCount As Long
            ' The list is cleared before reading, so Read replaces its contents and does not
            ' append.
            Clear()
            nCount = rd.ReadInt64
            Dim bHasParentContainer As Boolean = HasParentContainer()
            ' A count of zero or less, or of 90000000 and above, is treated as nothing to read and
            ' leaves the list empty; only the count itself has been consumed.
            If nCount > 0 And nCount < 90000000 Then
                Dim oCreator As New RptShapeCreator(ReportManager)
                Dim oShape As TShapeBase = Nothing
                Dim nRecTyp As mdlReportStruct.RECORD_TYPE
                Dim i As Integer
                For i = 0 To nCount - 1
                    nRecTyp.Read(rd)
                    ' A record type for which the creator returns Nothing adds no shape.
                    oShape = oCreator.CreateElement(nRecTyp)
                    If Not oShape Is Nothing Then
                        oShape.Read(rd)
                        Me.Add(oShape)
                        ' The parent link is set after the shape has read its own data and been
                        ' added.
                        If bHasParentContainer Then
                            oShape.F_SetParentContainer(m_ParentContainer)
                        End If
                    End If
                Next
            End If
        End Sub
        ''' <summary>
        ''' Writes the count as Int64 to match Read's ReadInt64, then each shape with its header.
        ''' </summary>
        Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
            Dim nCount As Long = Me.Count
            Dim helper As New TShapeRWHelper
            wt.Write(nCount)
            Dim i As Integer
            For i = 0 To nCount - 1
                helper.Write_Rec_Type(Me(i), wt)
            Next
        End Sub
#End Region
    End Class

    Public Class TShapeRWHelper
        ''' <summary>
        ''' One RECORD_TYPE is reused for every call; all three of its fields are overwritten before
        ''' each write, so nothing carries over between shapes.
        ''' </summary>
        Private m_RecType As mdlReportStruct.RECORD_TYPE
        Public Sub ReadShapeOnly(ByVal oShape As TShapeBase, ByVal rd As IO.BinaryReader)
            oShape.Read(rd)
        End Sub
        ''' <summary>
        ''' Writes the header first (opcode S_SHAPE plus the shape's type1 and type2), then the
        ''' body; this is the pair TShapeList.Read expects.
        ''' </summary>
        Public Sub Write_Rec_Type(ByVal oShape As TShapeBase, ByVal wt As IO.BinaryWriter)
            m_RecType.opcode = mdlReportStruct.OPCODE.S_SHAPE
            m_RecType.type1 = oShape.type1
            m_RecType.type2 = oShape.type2
            m_RecType.Write(wt)
            oShape.Write(wt)
        End Sub
        Public Sub WriteShapeOnly(ByVal oShape As TShapeBase, ByVal wt As IO.BinaryWriter)
            oShape.Write(wt)
        End Sub
    End Class
End Namespace 'NetPreview.lbnReport.Shapes
