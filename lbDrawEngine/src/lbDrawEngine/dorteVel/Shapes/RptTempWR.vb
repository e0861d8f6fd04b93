' Moves report shapes through the Windows clipboard, stored under a private data-format key, for
' copy, cut and paste. Copy and Cut record the selection and an operation code (1001 for copy,
' 1002 for cut), then Write turns the selection into a byte array that is placed on the clipboard.
' Paste reads that array back through Read and gives every shape a new ID. It then attaches each
' shape to its copied parent, or else to the destination container, and places top-level shapes
' near the mouse. After a cut, the source shapes stay where they are until a paste on an instance
' built on the same managed thread removes them through OnAfterPaste.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports lbDrawEngine.Enums
Imports lbDrawEngine.lbnUtilities


Namespace lbDrawEngine.dorteVel.Shapes
Public Class RptTempWR
    Implements IReadWrite
    ''' <summary>
    ''' Clipboard data-format name used for both SetData and GetData; data stored under any other
    ''' name is never seen by Paste.
    ''' </summary>
    Private Const C_CopyKeyString As String = "19000101jdoe_designer_1901091!"
    ''' <summary>
    ''' Marker written first in the stream and again inside the collection header; Read and ReadList
    ''' both reject data whose marker differs.
    ''' </summary>
    Private Const C_ObjCode As Integer = 19999

    Public Sub Clear()
        ShapeList().Clear()
    End Sub
    Public Sub Read(ByVal rd As BinaryReader) Implements IReadWrite.Read
        Clear()
        Dim objCode As Integer = rd.ReadInt32()
        ' Thread ID stored by the writer; OnAfterPaste compares it with this instance's own thread
        ' ID to decide whether cut sources are deleted.
        m_ReadedThreadID = rd.ReadInt32()
        m_OPID = rd.ReadInt32()
        ' A wrong marker or an operation code outside 1001 to 1003 leaves the list empty after
        ' Clear, so Paste then adds nothing.
        If (objCode <> C_ObjCode) OrElse m_OPID < 1001 OrElse m_OPID > 1003 Then
        Else
            ReadList(ShapeList(), rd)
        End If
    End Sub

    ''' <summary>
    ''' 将容器子对象轉化爲平面容器。
    ''' </summary>
    Public Sub Write(ByVal wt As BinaryWriter) Implements IReadWrite.Write
        Dim oShape As RptShapeBase
        Dim oList As List(Of RptShapeBase) = ShapeList()
        oList.Clear()
        For i As Integer = m_Selection.LBound To m_Selection.UBound
            oShape = m_Selection(i)
            If oShape IsNot Nothing Then
                ' A container that accepts children is expanded through ListAllShapes instead of
                ' being added as one entry, so its contents travel as separate shapes, each
                ' carrying a ParentID.
                If oShape.IsContainer AndAlso oShape.CanAddChild Then
                    DirectCast(oShape, RptContainerBase).ListAllShapes(oList)
                Else
                    oList.Add(oShape)
                End If
            End If
        Next
        ' The header order (code, thread ID, operation code) must match the three ReadInt32 calls
        ' in Read.
        wt.Write(C_ObjCode)
        wt.Write(m_ConstructorThreadId)
        wt.Write(m_OPID)
        WriteList(oList, wt)
    End Sub

    Private m_Root As IRoot
    Private m_Selection As RptSelection
    '复制或剪切的对象。
    Private m_ShapeList As List(Of RptShapeBase)
    '在构建时，记录当前线程ID
    Protected m_ConstructorThreadId As Integer
    '剪切时,粘贴时，源线程, 没有则保持为0
    Private m_ReadedThreadID As Integer = 0
    ''' <summary>
    ''' Operation code: 1001 after Copy, 1002 after Cut, and 0 until either runs or data is read.
    ''' </summary>
    Private m_OPID As Integer = 0
#Region " Ctor"
    Public Sub New(ByVal oRoot As IRoot)
        m_Root = oRoot
        m_Selection = Nothing
        m_ConstructorThreadId = Threading.Thread.CurrentThread.ManagedThreadId
    End Sub
    Public ReadOnly Property Root() As IRoot
        Get
            Return m_Root
        End Get
    End Property
    ''' <summary>
    ''' Created lazily so the list exists before Read, Write or Clear touch it.
    ''' </summary>
    Friend Function ShapeList() As List(Of RptShapeBase)
        If m_ShapeList Is Nothing Then
            m_ShapeList = New List(Of RptShapeBase)
        End If
        Return m_ShapeList
    End Function
#End Region
#Region "粘贴"
    Public Sub Paste(ByVal oDestContainer As RptContainerBase, ByVal eCreateShapeOption As NetRptCreateShapeOption, ByVal tMouseLocation As Point)
        If oDestContainer Is Nothing Then Exit Sub
        Dim oReader As lbcMemoryReader
        Dim oCopyedData As Byte()
        Dim rd As BinaryReader
        ' Clipboard data that is absent yields Nothing, and Paste then does nothing.
        oCopyedData = CType(Clipboard.GetData(C_CopyKeyString), Byte())
        Dim nLastShapeID As Integer = 0
        Dim nNewID As Integer = 0
        ' Mouse location converted into the destination container's coordinates; the first
        ' top-level shape lands here.
        Dim tPoint As Point = oDestContainer.PointToClient(tMouseLocation)
        If oCopyedData IsNot Nothing Then
            oReader = New lbcMemoryReader(oCopyedData)
            rd = oReader.GetBinReader
            Dim oShapeDict As New Dictionary(Of Integer, Integer)
            ' Read replaces this instance's operation code and source thread ID with the values
            ' stored in the clipboard data.
            Read(rd)
            rd.Close()
            oReader.Close()
            Dim oList As List(Of RptShapeBase) = ShapeList()
            Dim k As Integer
            Dim oShape As RptShapeBase
            ' The first pass maps each old ID to a fresh AllocID value; a repeated old ID would
            ' make Dictionary.Add throw.
            For k = 0 To oList.Count - 1
                oShape = oList(k)
                nLastShapeID = oShape.ID
                nNewID = RptShapeBase.AllocID
                oShapeDict.Add(nLastShapeID, nNewID)
            Next
            If (oList.Count > 0) Then
                m_Root.BeginUpdate()
                Dim nParentID As Integer = 0
                Dim nLastParentID As Integer = 0
                Dim oParentShape As RptShapeBase
                For i As Integer = 0 To oList.Count - 1
                    oShape = oList(i)
                    '获取复制对象的父ID
                    nLastParentID = oShape.ParentID
                    ' A parent that was copied too maps to its new ID; otherwise the shape goes
                    ' straight into the destination container.
                    If oShapeDict.ContainsKey(nLastParentID) Then
                        '复制的对象。
                        nParentID = oShapeDict(nLastParentID)
                    Else
                        '没有复制到它的父，就默认粘贴到当前容器
                        nParentID = oDestContainer.ID
                    End If
                    ' Shapes whose resolved parent ID is not positive are left unattached.
                    If nParentID > 0 Then '有父对象
                        If nParentID = oDestContainer.ID Then
                            oParentShape = oDestContainer
                        Else
                            ' Find matches new IDs, so it succeeds only for a parent earlier in
                            ' the list that has already been renumbered; a later parent still has
                            ' its old ID, and the shape then falls back to the destination.
                            oParentShape = Find(oList, nParentID)
                            If oParentShape Is Nothing Then
                                oParentShape = oDestContainer
                            End If
                        End If
                        nNewID = oShapeDict(oShape.ID)
                        oShape.F_SetID(nNewID)
                        ' A parent that is not a container gets no child, but the shape has still
                        ' been renumbered.
                        If oParentShape.IsContainer Then
                            DirectCast(oParentShape, RptContainerBase).Add(oShape)
                        End If
                        ' Only top-level shapes are placed at the mouse, each 10 further on: with
                        ' tPoint at (100,50), three shapes land at (100,50), (110,60) and
                        ' (120,70). Nested shapes keep the locations they were read with.
                        If oParentShape Is oDestContainer Then
                            oShape.Location = tPoint
                            tPoint.X += 10
                            tPoint.Y += 10
                        End If
                    End If
                Next
                ' Runs before EndUpdate, so removing the cut sources happens inside the same
                ' update bracket as adding the pasted shapes.
                OnAfterPaste()
                m_Root.EndUpdate(True)
            End If
        End If
    End Sub
    Private Sub OnAfterPaste()
        ' Cut sources are removed only when this instance's constructor thread equals the thread
        ' recorded in the pasted data, the data came from a Cut, and a cut list is held.
        If m_ConstructorThreadId = m_ReadedThreadID AndAlso m_OPID = 1002 _
            AndAlso m_CutShapeList IsNot Nothing Then
            Dim oContainer As RptContainerBase
            Dim oShape As RptShapeBase
            ' Walks backwards through the snapshot; containers lose their children before they are
            ' removed from their parent's shape list.
            For i As Integer = m_CutShapeList.Count - 1 To 0 Step -1
                oShape = m_CutShapeList(i)
                If oShape IsNot Nothing AndAlso oShape.CanDelete AndAlso oShape.HasParent Then
                    If oShape.IsContainer Then
                        oContainer = DirectCast(oShape, RptContainerBase)
                        oContainer.DeleteChildren()
                    End If
                    oShape.ParentContainer.ShapeList.Delete(oShape)
                End If
            Next
            ' Dropping the list means a second paste of the same cut data adds the shapes again
            ' but deletes nothing.
            m_CutShapeList.Clear()
            m_CutShapeList = Nothing
        End If
    End Sub
#End Region
#Region "复制"
    ''' <summary>
    ''' 复制对象集合至RptTempWR对象
    ''' </summary>
    Public Sub Copy(ByVal oSelection As RptSelection)
        m_Selection = oSelection
        m_OPID = 1001
        OnCopy()
    End Sub
    Private Sub OnCopy()
        Dim oData As Byte() = GetCopyData()
        If (oData IsNot Nothing) Then
            ' When GetCopyData returns Nothing, the clipboard is left unchanged.
            Clipboard.SetData(C_CopyKeyString, oData)
        End If
    End Sub
#End Region

#Region "剪切"
    Private m_CutShapeList As List(Of RptShapeBase)
    ''' <summary>
    ''' 将对象集合移动至RptTempWR对象中(=复制+删除)
    ''' </summary>
    Public Sub Cut(ByVal oSelection As RptSelection)
        m_Selection = oSelection
        If m_CutShapeList Is Nothing Then
            m_CutShapeList = New List(Of RptShapeBase)
        Else
            m_CutShapeList.Clear()
        End If
        ' Takes a snapshot of the selection now; the shapes stay on the report until a later paste
        ' on this instance removes them.
        For i As Integer = 0 To m_Selection.Count - 1
            m_CutShapeList.Add(m_Selection(i))
        Next
        m_OPID = 1002
        OnCopy()
    End Sub

#End Region

    Private Function GetCopyData() As Byte()
        Dim oWriter3 As New lbcMemoryWriter(2048)
        Dim wt As BinaryWriter = Nothing
        Try
            wt = oWriter3.GetBinWriter()
        Catch ex As Exception
            wt = Nothing
            ' A failure to get the writer is reported, and GetCopyData then returns Nothing.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        If wt IsNot Nothing Then
            Try
                Write(wt)
                wt.Flush()
            Catch ex As Exception
                ' A failure during Write is reported, but the buffer written so far is still
                ' returned.
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            Finally
                wt.Close()
            End Try
        Else
            Return Nothing
        End If
        oWriter3.CloseAndFlush()
        Return oWriter3.MemStream.GetBuffer
    End Function

    Private Sub ReadList(ByVal oList As List(Of RptShapeBase), ByVal rd As BinaryReader)
        Dim objCheck As New CollectionObjectCheck
        Dim oShape As RptShapeBase
        Dim oShapeFactory As RptShapeCreator = Root.ShapeCreator
        oList.Clear()
        objCheck.Read(rd)
        ' Only header version 1 with the matching marker is read; anything else leaves the list
        ' empty.
        If (objCheck.ObjCode = C_ObjCode) AndAlso objCheck.Version = 1 Then
            Dim oShapeCheck As New ShapeCheck()
            For i As Integer = 0 To objCheck.ObjectCount - 1
                oShapeCheck.Read(rd)
                If oShapeCheck.IsValid Then
                    ' The shape type comes from the name in ShapeCheck, and the new shape then
                    ' reads its own data from the same stream.
                    oShape = oShapeFactory.CreateShape(oShapeCheck.ShapeFullName, False)
                    oList.Add(oShape)
                    oShape.Read(rd)
                End If
            Next
            ' A count lower than the header's means some ShapeCheck entries were invalid; the user
            ' is told, but the shapes already read are kept.
            If oList.Count <> objCheck.ObjectCount Then
                MsgBox("读文件错误，检验错误: 实际读对象数 <> objCheck.ObjectCount ")
            End If
        End If
    End Sub

    ''' <summary>
    ''' 将对象写到文件中去
    ''' </summary>
    Private Sub WriteList(ByVal oList As List(Of RptShapeBase), ByVal wt As BinaryWriter)
        ' The header records the marker and count that ReadList checks.
        Dim objCheck As New CollectionObjectCheck(C_ObjCode, oList.Count)
        objCheck.Write(wt)

        Dim oShape As RptShapeBase
        Dim chkShape As ShapeCheck

        For i As Integer = 0 To oList.Count - 1
            oShape = oList(i)
            ' Each shape is preceded by a ShapeCheck so that ReadList can create the right type
            ' before calling its Read.
            chkShape = New ShapeCheck(oShape)
            chkShape.Write(wt)
            oShape.Write(wt)
        Next
    End Sub
    ''' <summary>
    ''' Linear search by current ID; returns Nothing when no shape matches.
    ''' </summary>
    Private Function Find(ByVal oList As List(Of RptShapeBase), ByVal nShapeID As Integer) As RptShapeBase
        For i As Integer = 0 To oList.Count - 1
            If oList(i).ID = nShapeID Then
                Return oList(i)
            End If
        Next
        Return Nothing
    End Function
End Class
End Namespace
