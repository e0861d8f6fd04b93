Imports System.IO

''' <summary>
''' A system subfile: its record sits at a fixed place after the header and its one block at a
''' fixed place at the start of the data area (block n at DataStart + (n-1) * system block size).
''' Its contents are rewritten whole after each queued edit.
''' </summary>
Public MustInherit Class FSysSubfile
    Inherits FSubfile

    Private m_StartPosition As Long
    Private m_StoreQueue As FStoreQueue

    Sub New(ByVal oRootFile As FRootFile, ByVal nStartPosition As Long, ByVal oSubfileInfo As FSubfileInfo)
        MyBase.New(oRootFile, oSubfileInfo)
        m_StartPosition = nStartPosition
        m_StoreQueue = New FStoreQueue(Me)
    End Sub

    Public ReadOnly Property StartPosition As Long
        Get
            Return m_StartPosition
        End Get
    End Property

    Public ReadOnly Property EndPosition As Long
        Get
            Return m_StartPosition + FSubfileInfo.gDataLength()
        End Get
    End Property

    Protected MustOverride Function RecordLength() As Integer

    ''' <summary>
    ''' Records that fit in the block, one kept for the end mark.
    ''' </summary>
    Public Function MaxContainCount() As Integer
        Return CInt(BlockBufferSize() \ CUInt(RecordLength())) - 1
    End Function

    Public Sub WriteFileInfo(ByVal wt As BinaryWriter)
        wt.BaseStream.Position = m_StartPosition
        SubFileInfo.WriteFileInfo(wt)
    End Sub

    Public Sub ReadFileInfo(ByVal rd As BinaryReader)
        rd.BaseStream.Position = m_StartPosition
        SubFileInfo.ReadFileInfo(rd)
        Dim nBlockID As UInteger = SubFileInfo.StartBlockID
        Dim oBlock As New FBlock(nBlockID, RootFile.DataStartPosition + CLng(nBlockID - 1UI) * RootFile.SysFileBlockSize, RootFile.SysFileBlockSize)
        RootFile.BlockManager.F_AddLoaded(oBlock)
        Blocks.Clear()
        F_AttachBlock(oBlock)
        If Not SubFileInfoList.ContainsID(FileID) Then SubFileInfoList.F_AddLoaded(SubFileInfo)
    End Sub

    Friend Sub F_SaveInfo()
        If Not RootFile.IsOpened Then Return
        SyncLock RootFile.GetStream
            WriteFileInfo(RootFile.gBinaryWriter)
            RootFile.gBinaryWriter.Flush()
        End SyncLock
    End Sub

    Friend Sub F_Store(ByVal e As ObjectEditArgs)
        If Not RootFile.IsOpened OrElse RootFile.IsLoading OrElse IsWritting() OrElse IsOpened() Then Return
        m_StoreQueue.Enqueue(e)
        m_StoreQueue.StoreMe()
    End Sub

    Friend Overrides Sub InnerWriteOne(ByVal wt As BinaryWriter, ByVal e As Object)
        InnerWrite(wt)
    End Sub
End Class

''' <summary>
''' The table of every block: 24-byte records ended by a zero BlockID.
''' </summary>
Public Class FBlocksInfoFile
    Inherits FSysSubfile

    Sub New(ByVal oRootFile As FRootFile, ByVal nStartPosition As Long, ByVal oSubfileInfo As FSubfileInfo)
        MyBase.New(oRootFile, nStartPosition, oSubfileInfo)
    End Sub

    Protected Overrides Function RecordLength() As Integer
        Return FBlock.C_RecordLength
    End Function

    Friend Overrides Sub InnerWrite(ByVal wt As BinaryWriter)
        Dim oManager As FBlockManager = RootFile.BlockManager
        If oManager.Count > MaxContainCount() Then Throw New Exception("Too many blocks in " & RootFile.IOFileName)
        For Each oBlock As FBlock In oManager.Blocks
            oBlock.Write(wt)
        Next
        wt.Write(New Byte(FBlock.C_RecordLength - 1) {})
    End Sub

    Friend Overrides Sub InnerRead(ByVal rd As BinaryReader)
        For I As Integer = 0 To MaxContainCount()
            Dim oBlock As FBlock = FBlock.Read(rd)
            If oBlock Is Nothing Then Exit For
            RootFile.BlockManager.F_AddLoaded(oBlock)
        Next
    End Sub
End Class

''' <summary>
''' The records of the ordinary subfiles, ended by a record with FileID 0.
''' </summary>
Public Class FFilesIdxFile
    Inherits FSysSubfile

    Sub New(ByVal oRootFile As FRootFile, ByVal nStartPosition As Long, ByVal oSubfileInfo As FSubfileInfo)
        MyBase.New(oRootFile, nStartPosition, oSubfileInfo)
    End Sub

    Protected Overrides Function RecordLength() As Integer
        Return FSubfileInfo.gDataLength()
    End Function

    Friend Overrides Sub InnerWrite(ByVal wt As BinaryWriter)
        If SubFileInfoList.Count - 2 > MaxContainCount() Then Throw New Exception("Too many files in " & RootFile.IOFileName)
        For Each oInfo As FSubfileInfo In SubFileInfoList
            If Not oInfo.IsSystemRequired Then wt.Write(oInfo.ToBuffer())
        Next
        wt.Write(New Byte(FSubfileInfo.gDataLength() - 1) {})
    End Sub

    Friend Overrides Sub InnerRead(ByVal rd As BinaryReader)
        For I As Integer = 0 To MaxContainCount()
            Dim oInfo As New FSubfileInfo(SubFileInfoList)
            oInfo.ReadFileInfo(rd)
            If oInfo.FileID = 0UI Then Exit For
            SubFileInfoList.F_AddLoaded(oInfo)
        Next
    End Sub
End Class
