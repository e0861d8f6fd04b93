Imports System.IO

''' <summary>
''' Little-endian writes into a record buffer.
''' </summary>
Friend Class BufferSerializer
    Public Shared Sub Write_UInt32(ByVal buf() As Byte, ByVal nOffset As Integer, ByVal nValue As UInteger)
        Array.Copy(BitConverter.GetBytes(nValue), 0, buf, nOffset, 4)
    End Sub
    Public Shared Sub Write_Int64(ByVal buf() As Byte, ByVal nOffset As Integer, ByVal nValue As Long)
        Array.Copy(BitConverter.GetBytes(nValue), 0, buf, nOffset, 8)
    End Sub
    Public Shared Sub Write_ByteArray(ByVal buf() As Byte, ByVal nOffset As Integer, ByVal nLength As Integer, ByVal src() As Byte)
        Array.Copy(src, 0, buf, nOffset, Math.Min(nLength, src.Length))
    End Sub
End Class

''' <summary>
''' A subfile name stored in a fixed number of UTF-8 bytes, padded with zeros.
''' </summary>
Friend Class FixedNameString
    Private m_Name As String
    Public Shared Function gDataLength() As Integer
        Return 128
    End Function
    Sub New(ByVal sName As String)
        m_Name = sName
    End Sub
    Sub New(ByVal buf() As Byte)
        Dim nLen As Integer = Array.IndexOf(buf, CByte(0))
        If nLen < 0 Then nLen = buf.Length
        m_Name = Text.Encoding.UTF8.GetString(buf, 0, nLen)
    End Sub
    Public ReadOnly Property Name As String
        Get
            Return m_Name
        End Get
    End Property
    Public Function GetBuffer() As Byte()
        Dim buf(gDataLength() - 1) As Byte
        Dim src() As Byte = Text.Encoding.UTF8.GetBytes(m_Name)
        If src.Length >= buf.Length Then Throw New Exception("file name too long: " & m_Name)
        Array.Copy(src, buf, src.Length)
        Return buf
    End Function
End Class

''' <summary>
''' One run of bytes in the root file. A subfile owns a chain of blocks linked by NextBlockID;
''' a block with FileID 0 is free and is handed out again.
''' </summary>
Public Class FBlock
    Public Shared LastBlockID As UInteger = 0UI
    Public Const C_RecordLength As Integer = 24

    Private m_BlockID As UInteger
    Private m_FileID As UInteger
    Private m_NextBlockID As UInteger
    Private m_StartPosition As Long
    Private m_BufferSize As UInteger
    Friend StartPositionInSubfile As Long
    Friend Manager As FBlockManager

    Friend Sub New(ByVal nBlockID As UInteger, ByVal nStartPosition As Long, ByVal nBufferSize As UInteger)
        m_BlockID = nBlockID
        m_StartPosition = nStartPosition
        m_BufferSize = nBufferSize
        If LastBlockID < nBlockID Then LastBlockID = nBlockID
    End Sub

    Public ReadOnly Property BlockID As UInteger
        Get
            Return m_BlockID
        End Get
    End Property
    Public ReadOnly Property FileID As UInteger
        Get
            Return m_FileID
        End Get
    End Property
    Public ReadOnly Property BufferSize As UInteger
        Get
            Return m_BufferSize
        End Get
    End Property
    Public ReadOnly Property StartPosition As Long
        Get
            Return m_StartPosition
        End Get
    End Property
    Public Property NextBlockID As UInteger
        Get
            Return m_NextBlockID
        End Get
        Friend Set(ByVal value As UInteger)
            If m_NextBlockID <> value Then
                m_NextBlockID = value
                OnChanged()
            End If
        End Set
    End Property
    Public Function GetSizeK() As String
        Return Format(m_BufferSize / 1024, "0.0")
    End Function

    Public Function IsUsed() As Boolean
        Return m_FileID > 0UI
    End Function

    Public Function GetNextBlock(ByVal oManager As FBlockManager) As FBlock
        If m_NextBlockID > 0UI AndAlso oManager.ContainsKey(m_NextBlockID) Then Return oManager.Item(m_NextBlockID)
        Return Nothing
    End Function

    Friend Sub F_AttachFile(ByVal oSubfile As FSubfile)
        m_FileID = oSubfile.FileID
        m_NextBlockID = 0UI
        OnChanged()
    End Sub

    Friend Sub F_DetachFile()
        m_FileID = 0UI
        m_NextBlockID = 0UI
        StartPositionInSubfile = 0
        OnChanged()
    End Sub

    Private Sub OnChanged()
        If Not Manager Is Nothing Then Manager.OnBlockChanged(Me, lbeEditState.Modify)
    End Sub

    Friend Sub Write(ByVal wt As BinaryWriter)
        wt.Write(m_BlockID)
        wt.Write(m_FileID)
        wt.Write(m_NextBlockID)
        wt.Write(m_StartPosition)
        wt.Write(m_BufferSize)
    End Sub

    ''' <summary>
    ''' Nothing at the end mark (BlockID 0).
    ''' </summary>
    Friend Shared Function Read(ByVal rd As BinaryReader) As FBlock
        Dim nID As UInteger = rd.ReadUInt32()
        Dim nFileID As UInteger = rd.ReadUInt32()
        Dim nNext As UInteger = rd.ReadUInt32()
        Dim nStart As Long = rd.ReadInt64()
        Dim nSize As UInteger = rd.ReadUInt32()
        If nID = 0UI Then Return Nothing
        Dim oBlock As New FBlock(nID, nStart, nSize)
        oBlock.m_FileID = nFileID
        oBlock.m_NextBlockID = nNext
        Return oBlock
    End Function
End Class

''' <summary>
''' Every block of a root file by BlockID; new blocks are put at the end of the file.
''' </summary>
Public Class FBlockManager
    Private m_RootFile As FRootFile
    Private m_Blocks As New SortedList(Of UInteger, FBlock)

    Sub New(ByVal oRootFile As FRootFile)
        m_RootFile = oRootFile
    End Sub

    Default Public ReadOnly Property Item(ByVal nBlockID As UInteger) As FBlock
        Get
            Return m_Blocks(nBlockID)
        End Get
    End Property

    ''' <summary>
    ''' By position in BlockID order, from 0.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal nIndex As Integer) As FBlock
        Get
            Return m_Blocks.Values(nIndex)
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return m_Blocks.Count
        End Get
    End Property

    Public Function ContainsKey(ByVal nBlockID As UInteger) As Boolean
        Return m_Blocks.ContainsKey(nBlockID)
    End Function

    Public ReadOnly Property Blocks As IList(Of FBlock)
        Get
            Return m_Blocks.Values
        End Get
    End Property

    Friend Sub Clear()
        m_Blocks.Clear()
        m_RootFile.OnClearBlocks(Me)
    End Sub

    Friend Sub F_AddLoaded(ByVal oBlock As FBlock)
        If m_Blocks.ContainsKey(oBlock.BlockID) Then Return
        oBlock.Manager = Me
        m_Blocks.Add(oBlock.BlockID, oBlock)
    End Sub

    Private Function EndPosition() As Long
        Dim nEnd As Long = m_RootFile.DataStartPosition
        For Each oBlock As FBlock In m_Blocks.Values
            nEnd = Math.Max(nEnd, oBlock.StartPosition + oBlock.BufferSize)
        Next
        Return nEnd
    End Function

    Private Function NewBlock(ByVal nBufferSize As UInteger) As FBlock
        ' The counter is shared by every open container, so it is raised past this one's IDs first.
        If m_Blocks.Count > 0 Then FBlock.LastBlockID = Math.Max(FBlock.LastBlockID, m_Blocks.Keys(m_Blocks.Count - 1))
        Dim oBlock As New FBlock(FBlock.LastBlockID + 1UI, EndPosition(), nBufferSize)
        m_RootFile.ExpandFileLength(oBlock.StartPosition + nBufferSize)
        F_AddLoaded(oBlock)
        OnBlockChanged(oBlock, lbeEditState.Add)
        Return oBlock
    End Function

    ''' <summary>
    ''' The first blocks, in system block size, right after the files index area.
    ''' </summary>
    Friend Sub F_CreateInitBlocks(ByVal nCount As Integer)
        For I As Integer = 1 To nCount
            NewBlock(m_RootFile.SysFileBlockSize)
        Next
    End Sub

    Friend Sub F_AttachBlockForFile(ByVal oBlock As FBlock, ByVal oSubfile As FSubfile)
        If oSubfile.Blocks.Count = 0 Then oSubfile.StartBlockID = oBlock.BlockID
        oSubfile.F_AttachBlock(oBlock)
        m_RootFile.OnAttachBlockToSubfile(Me, New AttachBlockToFileArgs(oSubfile, oBlock))
    End Sub

    ''' <summary>
    ''' A free block of the size asked for, or a new one at the end, attached to the subfile.
    ''' </summary>
    Friend Function F_SafeAllocBlockForFile(ByVal oSubfile As FSubfile, ByVal nBufferSize As UInteger) As FBlock
        If oSubfile.IsSystemRequired Then Throw New Exception("System file " & oSubfile.Name & " is full.")
        Dim oFree As FBlock = Nothing
        For Each oBlock As FBlock In m_Blocks.Values
            If Not oBlock.IsUsed AndAlso oBlock.BufferSize = nBufferSize AndAlso oBlock.BlockID > 2UI Then
                oFree = oBlock
                Exit For
            End If
        Next
        If oFree Is Nothing Then oFree = NewBlock(nBufferSize)
        F_AttachBlockForFile(oFree, oSubfile)
        Return oFree
    End Function

    Friend Sub OnBlockChanged(ByVal oBlock As FBlock, ByVal eState As lbeEditState)
        Dim e As New BlockEditArgs(oBlock, eState)
        m_RootFile.OnBlockChanged(Me, e)
        m_RootFile.BlocksInfoFile.F_Store(e)
    End Sub
End Class

''' <summary>
''' The block chain of one subfile, in order; each block learns its offset in the subfile.
''' </summary>
Public Class FBlockCollection
    Private m_Subfile As FSubfile
    Private m_List As New LinkedList(Of FBlock)

    Sub New(ByVal oSubfile As FSubfile)
        m_Subfile = oSubfile
    End Sub

    Public Function Add(ByVal oBlock As FBlock) As LinkedListNode(Of FBlock)
        If m_List.Count > 0 Then
            Dim oLast As FBlock = m_List.Last.Value
            oBlock.StartPositionInSubfile = oLast.StartPositionInSubfile + oLast.BufferSize
            oLast.NextBlockID = oBlock.BlockID
        Else
            oBlock.StartPositionInSubfile = 0
        End If
        Return m_List.AddLast(oBlock)
    End Function

    Public ReadOnly Property First As LinkedListNode(Of FBlock)
        Get
            Return m_List.First
        End Get
    End Property
    Public ReadOnly Property Last As LinkedListNode(Of FBlock)
        Get
            Return m_List.Last
        End Get
    End Property
    Public ReadOnly Property Count As Integer
        Get
            Return m_List.Count
        End Get
    End Property
    Public Sub Clear()
        m_List.Clear()
    End Sub
    Public Function BlocksByUsed() As IEnumerable(Of FBlock)
        Return m_List
    End Function
End Class

Public Class FBlockList
    Inherits List(Of FBlock)
    Public Sub AddObject(ByVal oBlock As FBlock, ByVal nInsertAt As Integer)
        If nInsertAt < 0 OrElse nInsertAt >= Count Then Add(oBlock) Else Insert(nInsertAt, oBlock)
    End Sub
End Class
