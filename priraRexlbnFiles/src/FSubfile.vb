' Exposes one subfile stored inside a shared root file as a readable and writable byte stream
' whose data lives in a linked chain of blocks. OpenBlocks loads that chain from the root file's
' block manager, SetLength grows it by allocating more blocks, and
' ToRootFilePosition/ToSubFilePosition translate offsets between the subfile's own space and the
' root stream. Every read or write goes through the single FSubfileStream held in m_SubfileStream,
' so each OpenBinaryReader or OpenBinaryWriter must be followed by CloseFile before the next open;
' CloseFile is where the written length and timestamp reach the FSubfileInfo. Derived classes
' supply their record format by overriding InnerRead/InnerWrite, which OnRead/OnWrite wrap with
' open, close and, for writes, a lock on the root stream.
Option Explicit On
Option Strict On

Imports System.IO
Imports System.Drawing
Imports priraRex.lbnFiles.Common

Public Class FSubfile
    Implements IReadWrite
#Region "vars"
    ''' <summary>
    ''' Metadata record passed in or obtained from the subfile manager; length, start block and
    ''' timestamps are kept there rather than in this class.
    ''' </summary>
    Private m_SubFileInfo As FSubfileInfo
    ''' <summary>
    ''' Created lazily by Blocks; holds the blocks in chain order, which position mapping and
    ''' GetUsableDiskSpaceQuick rely on.
    ''' </summary>
    Protected m_Blocks As FBlockCollection
    Protected m_RootFile As FRootFile

    ''' <summary>
    ''' Not Nothing exactly while a reader or writer is open; IsOpened tests it and both Open
    ''' methods throw while it is set.
    ''' </summary>
    Protected m_SubfileStream As FSubfileStream
    ''' <summary>
    ''' Set only when OpenBinaryWriter is asked for fixed-size buffering; CloseFile flushes it
    ''' before the subfile stream is closed.
    ''' </summary>
    Protected m_FixedBuffterStream As FixedBufferStream

    ''' <summary>
    ''' Set by BeginUpdate and cleared by EndUpdate or CommitUpdate; SetLength brackets its work
    ''' with the pair.
    ''' </summary>
    Protected m_BeginUpdating As Boolean = False
    ''' <summary>
    ''' True while OpenBlocks is rebuilding the block chain; reset to False on both of its return
    ''' paths.
    ''' </summary>
    Protected m_IsOpening As Boolean = False
    ''' <summary>
    ''' True only inside the locked section of OnWrite/OnWriteOne.
    ''' </summary>
    Private m_IsWritting As Boolean = False

    Private m_ValueChanged As Boolean = False
#End Region ' vars
    Public Property ValueChanged() As Boolean
        Get
            Return m_ValueChanged
        End Get
        Set(ByVal value As Boolean)
            m_ValueChanged = value
        End Set
    End Property
    Public Sub BeginUpdate()
        m_BeginUpdating = True
    End Sub

    Public Sub EndUpdate()
        m_BeginUpdating = False
    End Sub

    ''' <summary>
    ''' Base version only clears the update flag; overrides can add work.
    ''' </summary>
    Public Overridable Sub CommitUpdate()
        m_BeginUpdating = False
    End Sub

    Public Function IsWritting() As Boolean
        Return m_IsWritting
    End Function

    Public Function IsOpening() As Boolean
        Return m_IsOpening
    End Function

    ''' <summary>
    ''' Picks the block size for new allocations: system files (IDs 1 and 2) use the root file's
    ''' system block size, other files use their own recorded size when it is above 1, and anything
    ''' else falls back to the root default. Example: FileID 5 with recorded size 0 gets
    ''' DefaultBlockSize.
    ''' </summary>
    Public Function BlockBufferSize() As UInteger
        If IsSystemRequired() Then
            Return RootFile.SysFileBlockSize
        End If
        If FileID > 0 AndAlso SubFileInfo.BlockBufferSize > 1 Then
        Else
            Return RootFile.DefaultBlockSize
        End If
        Return SubFileInfo.BlockBufferSize
    End Function

    Friend Sub Clear()
        SubFileInfo.Clear()
        Blocks.Clear()
    End Sub

#Region "Properties"
    Public ReadOnly Property FileID() As UInteger
        Get
            Return Me.SubFileInfo.FileID
        End Get
    End Property

    Public ReadOnly Property Name() As String
        Get
            Return SubFileInfo.Name
        End Get
    End Property

    Friend Property StartBlockID() As UInteger
        Get
            Return SubFileInfo.StartBlockID
        End Get
        Set(ByVal nValue As UInteger)
            SubFileInfo.StartBlockID = nValue
        End Set
    End Property

    Public ReadOnly Property SubFileInfo() As FSubfileInfo
        Get
            Return m_SubFileInfo
        End Get
    End Property

    Public ReadOnly Property SubFileInfoList() As FSubfileInfoCollection
        Get
            Return RootFile.SubfileInfoList
        End Get
    End Property

#End Region  ' Properties

    '##   Constructor/Destructor 
    Public Sub New(ByVal oRootFile As FRootFile, ByVal oSubfileInfo As FSubfileInfo)
        m_RootFile = oRootFile
        m_SubFileInfo = oSubfileInfo
        ' Keeps the shared ID counter at or above every ID seen, so later AllocFileID calls do not
        ' hand this one out again.
        If FSubfileInfo.LastFileID < oSubfileInfo.FileID Then
            FSubfileInfo.LastFileID = oSubfileInfo.FileID
        End If
    End Sub

    Public Sub New(ByVal oRootFile As FRootFile, ByVal sName As String, ByVal nFileID As UInteger)
        m_RootFile = oRootFile
        ' The subfile manager looks up or creates the info record by ID and name, with the root
        ' default block size.
        m_SubFileInfo = oRootFile.SubFileManager.SafeGetSubFileInfo(nFileID, sName, oRootFile.DefaultBlockSize)
        If FSubfileInfo.LastFileID < nFileID Then
            FSubfileInfo.LastFileID = nFileID
        End If
    End Sub
    '##   End of Constructor/Destructor 

#Region "File::Rename"
    Public Function ModifyName(ByVal sNewName As String) As Boolean
        Return True
    End Function
#End Region ' File::Rename

#Region "FSubfile::Blocks"
    Public ReadOnly Property RootFile() As FRootFile
        Get
            Return m_RootFile
        End Get
    End Property

    Public ReadOnly Property Blocks() As FBlockCollection
        Get
            If m_Blocks Is Nothing Then
                m_Blocks = New FBlockCollection(Me)
            End If
            Return m_Blocks
        End Get
    End Property

#End Region  '%  FSubfile::Blocks

#Region "FSubfile::GetBlockList"

    ''' <summary>
    ''' The returned list object is new, but it holds the same block instances, in chain order.
    ''' </summary>
    Public Function GetBlockList() As FBlockList
        Dim oNode As LinkedListNode(Of FBlock) = Me.Blocks.First
        Dim oBlock As FBlock
        Dim oListRet As New FBlockList
        Do Until oNode Is Nothing
            oBlock = oNode.Value
            oListRet.AddObject(oBlock, -1)
            oNode = oNode.Next
        Loop
        Return oListRet
    End Function


    ''' <summary>
    ''' Empty hooks; OnRead, OnWrite and their One variants open the stream, call these, then close
    ''' it, so overrides only read or write their payload.
    ''' </summary>
    Friend Overridable Sub InnerRead(ByVal rd As BinaryReader) Implements IReadWrite.Read
    End Sub

    Friend Overridable Sub InnerWrite(ByVal wt As BinaryWriter) Implements IReadWrite.Write
    End Sub

    Friend Overridable Sub InnerReadOne(ByVal rd As BinaryReader, ByVal e As Object)
    End Sub
    Friend Overridable Sub InnerWriteOne(ByVal wt As BinaryWriter, ByVal e As Object)
    End Sub
#End Region  '% FSubfile::GetBlockList

#Region "FSubfile::Write*"

    Public Sub Write(ByVal arrBytes() As Byte)
        ' Throws if a reader or writer is already open.
        Dim oBinaryWriter As FBinaryWriter = Me.OpenBinaryWriter()
        oBinaryWriter.Write(arrBytes)
        oBinaryWriter.Flush()
        oBinaryWriter.Close()
        oBinaryWriter = Nothing
    End Sub

    ' Image write to file
    Public Sub Write(ByVal oImage As Image, ByVal eImgFormat As lbeImageFormat)
        If oImage Is Nothing Then Return
        Me.Write(CFileOp.ImageToByteArray(oImage, eImgFormat))
    End Sub

    ' File write to file
    Public Sub Write(ByVal sDiskFile As String)
        ' A missing disk file is skipped without error, unlike Import, which throws.
        If Not System.IO.File.Exists(sDiskFile) Then Return
        Me.Write(CFileOp.FileToByteArray(sDiskFile))
    End Sub

    ' text write to file
    Public Sub WriteString(ByVal sText As String)
        ' ToText reads this back with ReadString, so the two must stay paired.
        Dim oBinaryWriter As FBinaryWriter = Me.OpenBinaryWriter()
        oBinaryWriter.Write(sText)
        oBinaryWriter.Flush()
        oBinaryWriter.Close()
        oBinaryWriter = Nothing
    End Sub
#End Region  '%  FSubfile::Write*

    Friend Sub OnRead()
        ' The Finally makes CloseFile run even when InnerRead throws, so the next open does not
        ' fail with "already opened".
        Try
            Dim rd As BinaryReader = Me.OpenBinaryReader()
            Me.InnerRead(rd)
            rd.Close()
        Finally
            CloseFile()
        End Try
    End Sub

    ''' <summary>
    ''' Same cleanup as OnRead, with e passed through to InnerReadOne.
    ''' </summary>
    Friend Sub OnReadOne(ByVal e As Object)
        Try
            Dim rd As BinaryReader = Me.OpenBinaryReader()
            Me.InnerReadOne(rd, e)
            rd.Close()
        Finally
            CloseFile()
        End Try
    End Sub
    ''' <summary>
    ''' Nothing when no reader or writer is open; Import and Export reach the stream through it
    ''' right after opening.
    ''' </summary>
    Public ReadOnly Property SubfileStream() As FSubfileStream
        Get
            Return m_SubfileStream
        End Get
    End Property

    Public Function IsOpened() As Boolean
        Return (Not m_SubfileStream Is Nothing)
    End Function

    Friend Sub OnWrite()
        ' Locking on the root stream object keeps concurrent OnWrite/OnWriteOne calls on subfiles
        ' of the same root file from interleaving.
        Dim ost As Stream = Me.RootFile.GetStream
        Dim bw As BinaryWriter
        SyncLock ost
            bw = Me.OpenBinaryWriter()
            m_IsWritting = True
            Try
                Me.InnerWrite(bw)
                bw.Flush()
                bw.Close()
            Finally
                ' CloseFile commits the actual length and timestamp while the lock is still held.
                CloseFile()
                m_IsWritting = False
            End Try
        End SyncLock
        ' Runs after the lock is released, so the hook does not hold the root stream.
        OnAfterWritting(Nothing)
    End Sub
    ''' <summary>
    ''' Same locking and cleanup as OnWrite, with e passed to both InnerWriteOne and
    ''' OnAfterWritting.
    ''' </summary>
    Friend Sub OnWriteOne(ByVal e As Object)
        Dim ost As Stream = Me.RootFile.GetStream
        Dim bw As BinaryWriter
        SyncLock ost
            bw = Me.OpenBinaryWriter
            m_IsWritting = True
            Try
                Me.InnerWriteOne(bw, e)
                bw.Flush()
                bw.Close()
            Finally
                CloseFile()
                m_IsWritting = False
            End Try
        End SyncLock
        OnAfterWritting(e)
    End Sub

    ' after function OnWrite/OnWriteOne
    Protected Overridable Sub OnAfterWritting(ByVal e As Object)
    End Sub

    ''' <summary>
    ''' Writes a buffered chunk at an explicit subfile offset; does nothing when no stream is open.
    ''' </summary>
    Private Sub OnWriteBufferTo(ByVal nSubfilePosition As Long, ByVal buffer() As Byte, ByVal offset As Long, ByVal count As Long)
        If Not IsOpened() Then Return
        m_SubfileStream.Seek(nSubfilePosition, SeekOrigin.Begin)
        m_SubfileStream.Write(buffer, CInt(offset), CInt(count))
    End Sub

    ''' <summary>
    '''     功能:  打开文件的二进制写入流
    ''' </summary>
    ''' <param name="bUseFixedBufferWriter">使用固定大小的Buffer写入</param>
    ''' <returns>FBinaryWriter</returns>
    ''' <remarks></remarks>
    Public Function OpenBinaryWriter(Optional ByVal bUseFixedBufferWriter As Boolean = False) As FBinaryWriter
        If Me.IsOpened Then Throw New Exception("File already opened, Please call CloseFile() to first.")

        ' OpenBinaryReader passes True here; CloseFile saves length and timestamp only for streams
        ' whose ReadOnly is False.
        m_SubfileStream = New FSubfileStream(Me, False)

        If bUseFixedBufferWriter Then
            ' Buffer size is the first block's BufferSize, or the root default when the chain is
            ' empty.
            Dim nFixedBufferSize As UInteger = Me.RootFile.DefaultBlockSize
            If Not Me.Blocks.First Is Nothing Then
                nFixedBufferSize = Me.Blocks.First.Value.BufferSize
            End If

            m_FixedBuffterStream = New FixedBufferStream(nFixedBufferSize)
            ' Full chunks from the fixed buffer come back through the WriteBufferTo event to this
            ' class, which writes them into m_SubfileStream.
            AddHandler m_FixedBuffterStream.WriteBufferTo, AddressOf Me.OnWriteBufferTo

            Return New FBinaryWriter(m_FixedBuffterStream)
        Else
            Return New FBinaryWriter(m_SubfileStream)
        End If
    End Function

    ''' <summary>
    ''' 功能: 打开文件的二进制读取流
    ''' </summary>
    ''' <returns>BinaryReader</returns>
    ''' <remarks></remarks>
    Public Function OpenBinaryReader() As System.IO.BinaryReader
        If Me.IsOpened Then Throw New Exception("File already opened, Please call CloseFile() to first.")
        m_SubfileStream = New FSubfileStream(Me, True)
        Dim oBinaryReader As New FBinaryReader(m_SubfileStream)
        Return oBinaryReader
    End Function

    ' write all changes to file
    Public Sub CloseFile(Optional ByVal bAutoSaveFileActualLength As Boolean = True)
        ' The fixed buffer is flushed first because its handler writes into m_SubfileStream, which
        ' is closed just below.
        If Not m_FixedBuffterStream Is Nothing Then
            m_FixedBuffterStream.Flush()
            RemoveHandler m_FixedBuffterStream.WriteBufferTo, AddressOf Me.OnWriteBufferTo
            m_FixedBuffterStream = Nothing
        End If

        If Not m_SubfileStream Is Nothing Then
            If m_SubfileStream.ReadOnly Then
                m_SubfileStream.Close()
            Else
                ' MaxPosition, the furthest offset written, is taken before Close and becomes the
                ' actual length; the allocated length is left as is.
                Dim nActualLength As Long = m_SubfileStream.MaxPosition
                m_SubfileStream.Flush()
                m_SubfileStream.Close()
                ' Passing False leaves the stored actual length unchanged; the timestamp is still
                ' refreshed.
                If bAutoSaveFileActualLength Then SubFileInfo.F_SetActualLength(nActualLength)
                SubFileInfo.F_UpdateDateTime()
            End If
            m_SubfileStream = Nothing
        End If
    End Sub

    Public Function IsSystemRequired() As Boolean
        Return SubFileInfo.IsSystemRequired
    End Function


    ' delete current file
    Public Sub Delete()
        ' System files (IDs 1 and 2) are refused with a message box instead of an exception.
        If Me.IsSystemRequired Then
            MsgBox("Cannot remove system file!", MsgBoxStyle.Critical)
            Return
        End If

        Dim oLogs As CLogs = Me.RootFile.Logs
        If oLogs.isLoging Then oLogs.AddLog("Action: Start Delete " & Me.SubFileInfo.GetLogInfo)

        ' remove file blocks 
        Dim oNode As LinkedListNode(Of FBlock) = Me.Blocks.First
        Dim oBlock As FBlock
        Dim Buffer() As Byte = Nothing
        Dim nLastLength As Integer = 0
        ' Overwrites every block with zeros before the blocks are released. The zero buffer is
        ' reallocated only when a block's size differs from the previous one, so a chain of equal
        ' 4096-byte blocks reuses one array.
        Dim oFW As FBinaryWriter = Me.OpenBinaryWriter()
        Do Until oNode Is Nothing
            oBlock = oNode.Value
            oFW.Seek(CInt(oBlock.StartPositionInSubfile), SeekOrigin.Begin)
            If nLastLength <> oBlock.BufferSize Then
                ReDim Buffer(CInt(oBlock.BufferSize - 1))
                nLastLength = CInt(oBlock.BufferSize)
            End If
            If nLastLength > 0 Then
                oFW.Write(Buffer)
            End If
            oNode = oNode.Next
        Loop

        oFW.Flush()
        oFW.Close()
        oFW = Nothing

        ' ****Important****
        '  remove current file blocks from rootfile
        oNode = Me.Blocks.First
        Do Until oNode Is Nothing
            oBlock = oNode.Value
            oBlock.F_DetachFile()
            oNode = oNode.Next
        Loop
        ' Clearing after the detach loop keeps each node's Next valid while the chain is walked.
        Me.Blocks.Clear()

        ' remove current file
        Me.SubFileInfoList.Remove(Me.SubFileInfo)

        If oLogs.isLoging Then oLogs.AddLog("Action: Delete Completed " & Me.SubFileInfo.GetLogInfo)
    End Sub

    ' write buffer from os
    Private Sub OnWriteBufferTo(ByVal buffer() As Byte, ByVal offset As Long, ByVal length As Long)
        ' Chunk handler without an offset: writes at the subfile stream's current position.
        m_SubfileStream.Write(buffer, CInt(offset), CInt(length))
    End Sub

#Region "GetLength/** **/Position"

    ' file usable disk space
    Public Function GetUsableDiskSpace() As Long
        ' Sums BufferSize over BlocksByUsed; the result is allocated space, not data written.
        Dim nLength As Long = 0
        For Each oBlock As FBlock In Me.Blocks.BlocksByUsed
            nLength += oBlock.BufferSize
        Next
        Return nLength
    End Function

    ' file usable disk space
    Public Function GetUsableDiskSpaceQuick() As Long
        ' Takes the end of the last block in subfile space as total capacity, which matches
        ' GetUsableDiskSpace only when the blocks run end to end in chain order. Example: last
        ' block starting at 8192 with size 4096 gives 12288.
        If Me.Blocks.Count > 0 Then
            Dim oBlock As FBlock = Me.Blocks.Last.Value
            Return oBlock.StartPositionInSubfile + oBlock.BufferSize
        End If
        Return 0L
    End Function


    ''' <summary>
    ''' Allocated length; ActualFileLength holds the bytes actually written.
    ''' </summary>
    Public Function GetLength() As Long
        Return Me.SubFileInfo.GetLength
    End Function

    Public Function ActualFileLength() As Long
        Return Me.SubFileInfo.ActualFileLength
    End Function

    ''' <summary>
    ''' Growing rounds up to whole blocks: blocks of BlockBufferSize are allocated until capacity
    ''' reaches the request, and the stored length becomes that capacity. Example with 4096-byte
    ''' blocks and an empty file: SetLength(5000) allocates two blocks and records 8192. Shrinking
    ''' only records the smaller length and keeps the blocks.
    ''' </summary>
    Public Overridable Sub SetLength(ByVal value As Long)
        If value < 0 Then value = 0
        If Me.GetLength = value Then Return
        Dim nBlockSize As UInteger = Me.BlockBufferSize
        Dim nNewSize As Long = value
        Me.BeginUpdate()

        If value > Me.GetLength Then
            'value > current file length
            Dim nCurLength As Long = Me.GetUsableDiskSpaceQuick()
            If value > nCurLength Then
                Do While value > nCurLength
                    Dim oNewBlock As FBlock = Me.RootFile.BlockManager.F_SafeAllocBlockForFile(Me, nBlockSize)
                    ' An empty file's first new block becomes the chain head, recorded as
                    ' StartBlockID.
                    If nCurLength < 1 Then
                        nCurLength = 0
                        SubFileInfo.StartBlockID = oNewBlock.BlockID
                    End If
                    nCurLength += oNewBlock.BufferSize
                Loop
            End If
            ' Even when capacity already covered the request, the length jumps to the full
            ' capacity, e.g. from 4096 to 8192 on a request of 5000.
            nNewSize = nCurLength
        End If

        SubFileInfo.F_SetLength(nNewSize)
        Me.EndUpdate()
    End Sub

    ''' <summary>
    ''' Grows by at least one block. Example with 4096-byte blocks: current 4096 and request 4100
    ''' becomes 8192; a request of 20000 passes unchanged to SetLength, which rounds it to block
    ''' capacity.
    ''' </summary>
    Friend Sub F_SafeExpandFileSize(ByVal NewFileSize As Long)
        Dim nCurFileSize As Long = GetLength()
        If NewFileSize <= nCurFileSize Then Exit Sub
        If NewFileSize - nCurFileSize > Me.BlockBufferSize Then
        Else
            NewFileSize = nCurFileSize + Me.BlockBufferSize
        End If
        Me.SetLength(NewFileSize)
    End Sub

    Public Property Position() As Long
        Get
            ' Maps the root stream's current position into this subfile; a root position outside
            ' every block maps to 0.
            Return ToSubFilePosition(RootFile.GetStream.Position, Blocks.First)
        End Get
        Set(ByVal value As Long)
            ' A starting node of Nothing makes the lookup scan the whole chain from the first
            ' block.
            Dim oCurBlock As LinkedListNode(Of FBlock) = Nothing
            Dim nRemainBytesCount As Long = -1
            Dim nRootfilePosition As Long = ToRootFilePosition(value, oCurBlock, nRemainBytesCount)
            RootFile.GetStream.Position = nRootfilePosition
        End Set
    End Property

    ' convert subfile posiiton to rootfile position
    ' return -1 is failed.
    Friend Function ToRootFilePosition(ByVal nSubFilePosition As Long, ByRef oCurLinkedNode As LinkedListNode(Of FBlock), ByRef tRemainBytesCount As Long) As Long
        ' The search starts at the caller's node, so a caller that passes back the node from its
        ' previous call resumes there, then falls back to a full scan from the first block. On
        ' success oCurLinkedNode is left on the matching node and tRemainBytesCount holds the
        ' bytes left in that block. Example: block at subfile offset 4096, size 4096, root offset
        ' 20000: position 5000 maps to 20904 with 3192 remaining.
        Dim nPos As Long = nSubFilePosition
        If Not oCurLinkedNode Is Nothing Then
            Dim oBlock As FBlock
            Do Until oCurLinkedNode Is Nothing
                oBlock = oCurLinkedNode.Value
                If nPos >= oBlock.StartPositionInSubfile AndAlso nPos < oBlock.StartPositionInSubfile + oBlock.BufferSize Then
                    tRemainBytesCount = oBlock.StartPositionInSubfile + oBlock.BufferSize - nPos
                    Return oBlock.StartPosition + (nPos - oBlock.StartPositionInSubfile)
                End If

                oCurLinkedNode = oCurLinkedNode.Next
            Loop
        End If

        ' find all block
        oCurLinkedNode = Blocks.First
        Do Until oCurLinkedNode Is Nothing
            Dim oBlock As FBlock = oCurLinkedNode.Value
            If nPos >= oBlock.StartPositionInSubfile AndAlso nPos < oBlock.StartPositionInSubfile + oBlock.BufferSize Then
                tRemainBytesCount = oBlock.StartPositionInSubfile + oBlock.BufferSize - nPos
                Return oBlock.StartPosition + (nPos - oBlock.StartPositionInSubfile)
            End If

            oCurLinkedNode = oCurLinkedNode.Next
        Loop

        ' failed
        Return -1
    End Function

    ' convert rootfile posiiton to subfile position
    ' return 0 if not found.
    Friend Function ToSubFilePosition(ByVal nRootFilePosition As Long, ByRef oCurLinkedNode As LinkedListNode(Of FBlock)) As Long
        ' Offsets are rebuilt by summing BufferSize along the chain, not read from
        ' StartPositionInSubfile. oCurLinkedNode ends on the matching node, or on Nothing when no
        ' block matches; 0 is returned then, the same value as for the first byte.
        Dim nPos As Long = 0
        oCurLinkedNode = Me.Blocks.First
        Do Until oCurLinkedNode Is Nothing
            Dim oBlock As FBlock = oCurLinkedNode.Value
            If nRootFilePosition >= oBlock.StartPosition AndAlso nRootFilePosition < oBlock.StartPosition + oBlock.BufferSize Then
                Return nPos + (nRootFilePosition - oBlock.StartPosition)
            End If

            nPos += oBlock.BufferSize

            oCurLinkedNode = oCurLinkedNode.Next
        Loop
        Return 0
    End Function
#End Region ' GetLength And Position

#Region "Attach/Detach Block"
    Friend Sub F_AttachBlock(ByVal oBlock As FBlock)
        ' Links both ways: the collection gains the block and the block records this file through
        ' F_AttachFile.
        Dim oNListNode As LinkedListNode(Of FBlock) = Blocks.Add(oBlock)

        oBlock.F_AttachFile(Me)
    End Sub

#End Region ' Attach/Detach Block

#Region "Entry File Blocks"
    ''' <summary>
    ''' Returns the root file's stream, the same object OnWrite and OnWriteOne lock.
    ''' </summary>
    Public Function GetStream() As Stream
        Return Me.RootFile.GetStream()
    End Function
    ''' <summary>
    ''' Rebuilds Blocks from the root file's block manager by following the chain from StartBlockID.
    ''' Throws if this FileID is not in the subfile list; returns False when the manager does not
    ''' know the start block.
    ''' </summary>
    Friend Function OpenBlocks() As Boolean
        Dim oSubfileInfo As FSubfileInfo = Me.SubFileInfo
        If Not Me.SubFileInfoList.ContainsID(oSubfileInfo.FileID) Then
            Throw New Exception("FileID:" & oSubfileInfo.FileID & " don't exist in SubfileList.")
        End If

        Dim oBlocks As FBlockCollection = Me.Blocks
        m_IsOpening = True
        Dim FBListRootFile As FBlockManager = Me.RootFile.BlockManager
        Dim oSubfileinfoParent As FSubfileInfo = Me.SubFileInfoList.Item(oSubfileInfo.FileID)

        If oSubfileInfo.StartBlockID > 0 AndAlso FBListRootFile.ContainsKey(oSubfileInfo.StartBlockID) Then
            m_IsOpening = True
        Else
            m_IsOpening = False
        End If

        ' if empty file
        If oSubfileInfo.StartBlockID <= 0 Then
            ' An empty file gets one block first: SetLength allocates it and sets StartBlockID,
            ' and the list's own record for this ID gets the same length and start block.
            Dim nBlockSize As UInteger = Me.BlockBufferSize
            Me.SetLength(nBlockSize)
            oSubfileinfoParent.F_SetLength(nBlockSize)
            oSubfileInfo.StartBlockID = oSubfileInfo.StartBlockID
            oSubfileinfoParent.StartBlockID = oSubfileInfo.StartBlockID
        End If

        ' Any previously loaded chain is discarded before reloading.
        oBlocks.Clear()
        If FBListRootFile.ContainsKey(oSubfileInfo.StartBlockID) Then
            Dim oBlock As FBlock = FBListRootFile.Item(oSubfileInfo.StartBlockID)
            Dim oFirstFBlock As FBlock = oBlock
            Do While Not oBlock Is Nothing
                oBlocks.Add(oBlock)
                oBlock = oBlock.GetNextBlock(FBListRootFile)
                ' The walk ends when GetNextBlock returns Nothing or returns the block just
                ' visited, which marks the last block of the chain.
                If oBlock Is oFirstFBlock Then Exit Do
                oFirstFBlock = oBlock
            Loop
            m_IsOpening = False
            Return True
        Else
            m_IsOpening = False
            Return False
        End If
    End Function
#End Region

#Region "Read/Write string"
    Public Function ReadToEnd() As Byte()
        ' Reads the allocated length, which after SetLength is whole blocks and can exceed the
        ' data written. CInt throws for lengths over Integer.MaxValue, and an empty file returns
        ' Nothing rather than an empty array.
        Dim nLen As Integer = CInt(Me.GetLength)
        Dim nRet As Byte()
        If nLen > 0 Then
            ' Closes any stream left open so OpenBinaryReader does not throw.
            Me.CloseFile()

            Dim rd As BinaryReader = Me.OpenBinaryReader()
            nRet = rd.ReadBytes(nLen)
            rd.Close()
            Me.CloseFile()
        Else
            nRet = Nothing
        End If
        Return nRet
    End Function

    ' convert bytes to image
    Public Function ToImage() As Image
        ' Nothing for an empty file, so no image is built.
        Dim buf() As Byte = Me.ReadToEnd()
        If Not buf Is Nothing Then
            Return CFileOp.ByteArrayToImage(buf)
        End If
        Return Nothing
    End Function

    ' write bytes to disk file
    Public Sub ToDiskFile(ByVal sDiskFile As String)
        Dim buf() As Byte = Me.ReadToEnd()
        If Not buf Is Nothing Then
            CFileOp.ByteArrayToFile(buf, sDiskFile)
        End If
    End Sub

    ' read text from file
    Public Function ToText() As String
        Dim rd As BinaryReader = Me.OpenBinaryReader()
        ToText = rd.ReadString()
        rd.Close()
    End Function

#End Region ' Read/Write string

#Region "BinaryWriter/Reader::Import/Export"

    ' Insert disk file into current file, current file will be enlarged automately
    Public Sub Import(ByVal sDiskFile As String)
        If Not IO.File.Exists(sDiskFile) Then
            Throw New Exception(sDiskFile & " not exist.")
        End If
        ' The writer sets up m_SubfileStream and the fixed buffer; the copy itself goes through
        ' FSubfileStream.Import.
        Dim oBW As BinaryWriter = OpenBinaryWriter(True)
        Dim oStream As FSubfileStream = Me.SubfileStream
        oStream.Import(sDiskFile)

        oBW.Flush()
        oBW.Close()

        ' Both lengths are taken from the stream before CloseFile releases it: Length as the
        ' allocated length, MaxPosition as the actual length.
        SubFileInfo.F_SetLength(oStream.Length)
        SubFileInfo.F_SetActualLength(oStream.MaxPosition)
        Me.CloseFile()
    End Sub

    ' Append current file data to an external disk file, the disk file will be enlarged automately. 
    Public Function Export(ByVal sDiskFile As String) As Boolean
        ' Errors are shown in a message box and returned as False instead of propagating; the
        ' inner Finally closes the stream either way.
        Try

            Dim oBR As BinaryReader = OpenBinaryReader()
            Try
                Dim oStream As FSubfileStream = Me.SubfileStream
                oStream.Export(sDiskFile)
                oBR.Close()
                Return True
            Finally
                CloseFile()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
    End Function

#End Region ' BinaryWriter/Reader::Import/Export

End Class
