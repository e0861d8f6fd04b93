' Manages one container file on disk that stores subfiles in fixed-size blocks. A 36-byte
' FRootHeader sits at offset 0. The block table region (BlocksInfoFile, subfile ID 1) follows it,
' then the file index region (FilesIdxFile, ID 2), and user data starts after the index. Creating,
' opening and closing all begin with CloseFile, which resets the header, the managers and the
' type-level ID counters. One stream with a shared reader and writer serves every component.
' Events from inner components are re-raised with the root file as sender, and an optional
' background thread raises periodic idle events.
Imports priraRex.lbnFiles.Enums
Imports priraRex.lbnFiles.XDbf
Imports System.Threading.Thread
Imports System.Threading

Public Class FRootFile
    Public Event RootFileClosing(ByVal sender As Object)
    Public Event RootFileClosed(ByVal sender As Object)

    Friend Event InnerRootFileClosing(ByVal sender As Object)

    ''' <summary>
    ''' 131072 bytes; a new header starts with this as its user block size.
    ''' </summary>
    Public Const C_DefaultBufferSize As UInteger = (1024 * 128)
    ''' <summary>
    ''' 524288 bytes; the system block size a new header starts with, and the fallback when a
    ''' requested or stored value is below 1024.
    ''' </summary>
    Public Const C_SysFileBlockSize As UInteger = (512 * 1024)
    Public Event ExpandFileSizeEvent(ByVal Sender As Object, ByVal e As FileSizeArgs)
    Public Event FileInfoChanged(ByVal Sender As Object, ByVal e As SubfileInfoEditArgs)
    Public Event ClearFiles(ByVal Sender As Object)
    Public Event SelectedSubFileChanged(ByVal Sender As Object, ByVal e As SelectionOneArgs)

    Public Event BlockChanged(ByVal Sender As Object, ByVal e As BlockEditArgs)
    Public Event ClearBlocks(ByVal Sender As Object)

    Public Event AttachBlockToSubfile(ByVal Sender As Object, ByVal e As AttachBlockToFileArgs)

#Region "variable"

    Private m_Stream As IO.Stream

    Private m_gBinaryWriter As IO.BinaryWriter
    Private m_gBinaryReader As IO.BinaryReader
    Private m_FileMode As IO.FileMode
    Private m_FileAccess As IO.FileAccess
    Private m_FileShare As IO.FileShare

    Private m_RootFileInfo As FRootFileInfo

    Private m_BlockManager As FBlockManager


    Private m_SubfileInfoList As FSubfileInfoCollection
    Private m_SubfileManager As FSubfileManager

    Private m_BlocksInfoFile As FBlocksInfoFile
    Private m_FilesIdxFile As FFilesIdxFile

    ''' <summary>
    ''' Replaced by a fresh instance in OpenExistFile, so a reference to Header taken earlier then
    ''' points at the discarded object.
    ''' </summary>
    Private m_RootHeader As New FRootHeader

    Private m_IsOpened As Boolean = False
    ''' <summary>
    ''' True only during CloseFile's teardown, so code reached from Clear can tell a close apart
    ''' from an ordinary edit.
    ''' </summary>
    Private m_IsClosing As Boolean = False
    ''' <summary>
    ''' True while CreateNewFile or OpenExistFile runs, including their error handling; their
    ''' Finally blocks and CloseFile reset it.
    ''' </summary>
    Private m_IsLoading As Boolean = False
    ''' <summary>
    ''' At least 2, because blocks 1 and 2 are attached to the two system subfiles right after
    ''' creation.
    ''' </summary>
    Private m_InitBlocksCount As Integer = 2

    Private m_IOFileName As String = ""
    Private m_Logs As CLogs
#End Region

    Public Property Changed As Boolean = False


    Public ReadOnly Property Logs As CLogs
        Get
            ' Created lazily on first access and kept for the life of this instance.
            If (m_Logs Is Nothing) Then m_Logs = New CLogs(Me)
            Return m_Logs


        End Get
    End Property


    Public ReadOnly Property RootFileInfo As FRootFileInfo
        Get
            Return m_RootFileInfo

        End Get

    End Property
    Friend Property InitBlocksCount As Integer
        Get
            Return m_InitBlocksCount

        End Get
        Set(value As Integer)
            ' Values below 2 are raised to 2, so 0 becomes 2 and 5 stays 5.
            If (value < 2) Then value = 2
            m_InitBlocksCount = value
        End Set
    End Property

    Public ReadOnly Property SubFileManager As FSubfileManager
        Get
            Return m_SubfileManager

        End Get

    End Property

    Public ReadOnly Property BlockManager As FBlockManager
        Get
            Return m_BlockManager
        End Get
    End Property

    Public ReadOnly Property BlocksInfoFile As FBlocksInfoFile
        Get
            Return m_BlocksInfoFile

        End Get
    End Property

    Public ReadOnly Property FilesIdxFile As FFilesIdxFile
        Get
            Return m_FilesIdxFile
        End Get
    End Property

    Public ReadOnly Property DefaultBlockSize As UInteger
        Get
            Return m_RootHeader.UserBlockSize
        End Get
    End Property

    Friend ReadOnly Property SysFileBlockSize As UInteger
        Get
            Return m_RootHeader.SysFileBlockSize
        End Get
    End Property

    Friend ReadOnly Property Header As FRootHeader
        Get
            Return m_RootHeader
        End Get
    End Property

    ''' <summary>
    ''' Capacities come from the file index and the block table respectively.
    ''' </summary>
    Public Function MaxContainFileCount() As Integer
        Return Me.FilesIdxFile.MaxContainCount()
    End Function

    Public Function MaxContainBlockCount() As Integer
        Return Me.BlocksInfoFile.MaxContainCount()
    End Function


    Friend Sub ExpandFileLength(ByVal nNewLength As Long)
        ' Only grows the stream; a shorter length is ignored, so existing data is never truncated.
        If (m_Stream.Length < nNewLength) Then m_Stream.SetLength(nNewLength)

    End Sub

    ''' <summary>
    ''' These forwarders let inner components report changes. Each one re-raises the event with Me
    ''' as sender and drops the original Sender.
    ''' </summary>
    Friend Sub OnExpandFileSize(ByVal Sender As Object, ByVal e As FileSizeArgs)
        RaiseEvent ExpandFileSizeEvent(Me, e)
    End Sub

    Friend Sub OnFileInfoChanged(ByVal Sender As Object, ByVal e As SubfileInfoEditArgs)
        RaiseEvent FileInfoChanged(Me, e)


    End Sub

    Friend Sub OnClearFiles(ByVal Sender As Object)
        RaiseEvent ClearFiles(Me)

    End Sub

    Friend Sub OnSelectedSubFileChanged(ByVal Sender As Object, ByVal e As SelectionOneArgs)
        RaiseEvent SelectedSubFileChanged(Me, e)


    End Sub

    Friend Sub OnBlockChanged(ByVal Sender As Object, ByVal e As BlockEditArgs)
        RaiseEvent BlockChanged(Me, e)


    End Sub

    Friend Sub OnClearBlocks(ByVal Sender As Object)
        RaiseEvent ClearBlocks(Me)


    End Sub

    Friend Sub OnAttachBlockToSubfile(ByVal Sender As Object, ByVal e As AttachBlockToFileArgs)
        RaiseEvent AttachBlockToSubfile(Me, e)


    End Sub

    Public Function IsOpened() As Boolean
        Return m_IsOpened


    End Function

    ''' <summary>
    ''' The reader and writer wrap the same stream and share one position, so a seek or write
    ''' through one moves where the other reads.
    ''' </summary>
    Friend ReadOnly Property gBinaryWriter As IO.BinaryWriter
        Get
            Return m_gBinaryWriter

        End Get
    End Property

    Friend ReadOnly Property gBinaryReader As IO.BinaryReader
        Get
            Return m_gBinaryReader

        End Get
    End Property

    Friend Function DataStartPosition() As Long
        ' User data begins where the index region ends: after the 36-byte header, then the block
        ' table region, then the index region.
        Return Me.FilesIdxFile.EndPosition


    End Function

    Public Sub CreateNewFile(ByVal sIOFileName As String, _
                             Optional ByVal eSysBufferSize As NetDbfBufferSize = NetDbfBufferSize.szDefault,
                             Optional ByVal eUserBufferSize As NetDbfBufferSize = NetDbfBufferSize.szDefault)
        Dim sysSubFileInfo As FSubfileInfo
        Try
            ' Closing first resets the header, managers and ID counters, so no state from a
            ' previous file carries into the new one.
            CloseFile()
            m_IsLoading = True
            ' Set after CloseFile so the header writes the requested sizes; the header setters
            ' clamp them.
            Me.Header.SysFileBlockSize = gGetBufferSize(eSysBufferSize)
            Me.Header.UserBlockSize = gGetBufferSize(eUserBufferSize)

            ' CreateNew mode throws if the file already exists. The Catch then closes the file and
            ' shows the message.
            m_Stream = IO.File.Open(sIOFileName, IO.FileMode.CreateNew, IO.FileAccess.ReadWrite)
            m_IsOpened = Not (m_Stream Is Nothing)
            m_gBinaryWriter = New IO.BinaryWriter(m_Stream)
            m_gBinaryReader = New IO.BinaryReader(m_Stream)

            'write header for file
            With m_RootHeader
                ' The header goes at offset 0 before anything else, because OpenExistFile reads it
                ' first.
                m_gBinaryWriter.Seek(0, IO.SeekOrigin.Begin)
                .Write(m_gBinaryWriter)
            End With

            'create block for blockfile and filesfile
            Me.BlockManager.F_CreateInitBlocks(Me.InitBlocksCount)
            Me.BlockManager.F_AttachBlockForFile(Me.BlockManager(1UI), Me.BlocksInfoFile)
            Me.BlockManager.F_AttachBlockForFile(Me.BlockManager(2UI), Me.FilesIdxFile)

            ' The two system subfiles are registered in the list so they are tracked like other
            ' subfiles.
            sysSubFileInfo = Me.BlocksInfoFile.SubFileInfo
            Me.SubfileInfoList.Add(sysSubFileInfo)
            sysSubFileInfo = Me.FilesIdxFile.SubFileInfo
            Me.SubfileInfoList.Add(sysSubFileInfo)

            ' Both file infos are written before either content (OnWrite), block table first and
            ' index second. This is the order OpenExistFile reads them in.
            With Me.BlocksInfoFile

                .WriteFileInfo(m_gBinaryWriter)
                m_gBinaryWriter.Flush()
            End With

            With Me.FilesIdxFile

                .WriteFileInfo(m_gBinaryWriter)
                m_gBinaryWriter.Flush()
            End With

            m_gBinaryWriter.Flush()

            With Me.BlocksInfoFile

                .OnWrite()
                m_gBinaryWriter.Flush()
            End With

            With Me.FilesIdxFile

                .OnWrite()
                m_gBinaryWriter.Flush()
            End With
        Catch ex As Exception
            ' The half-built file is closed and the message box is the only report; nothing is
            ' rethrown to the caller.
            CloseFile()
            MsgBox(ex.Message, _
                   MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                   "CreateNewFile")

        Finally
            ' Runs on success and on failure, so IOFileName holds the requested name even when
            ' creation failed.
            m_IOFileName = sIOFileName
            m_IsLoading = False
        End Try


    End Sub

    Public Sub OpenExistFile(ByVal sIOFileName As String)
        Try
            CloseFile()
            m_IsLoading = True
            ' This exit is inside Try, so Finally still clears IsLoading and records the name
            ' while the root stays closed.
            If Not IO.File.Exists(sIOFileName) Then Exit Sub
            m_Stream = IO.File.Open(sIOFileName, IO.FileMode.Open, IO.FileAccess.ReadWrite)
            m_IsOpened = Not (m_Stream Is Nothing)
            ' A fresh header, so values from a previous file do not survive.
            m_RootHeader = New FRootHeader
            m_gBinaryReader = New IO.BinaryReader(m_Stream)
            m_gBinaryWriter = New IO.BinaryWriter(m_Stream)


            m_gBinaryReader.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            m_RootHeader.Read(m_gBinaryReader)
            ' Passes only when the ObjectCode and Version read from disk equal the constants that
            ' a new header writes.
            If (m_RootHeader.CheckValid()) Then
                'read block info 
                Me.BlocksInfoFile.ReadFileInfo(m_gBinaryReader)
                Me.FilesIdxFile.ReadFileInfo(m_gBinaryReader)
                Me.BlocksInfoFile.OnRead()
                Me.FilesIdxFile.OnRead()

            Else
                Me.CloseFile()
                MsgBox("Valid file format!", _
                       MsgBoxStyle.Critical, _
                       "CreateNewFile")

            End If
        Catch ex As Exception

            Me.CloseFile()
            MsgBox(ex.Message, _
                   MsgBoxStyle.Critical, _
                   "CreateNewFile")

        Finally
            m_IsLoading = False
            m_IOFileName = sIOFileName
        End Try

    End Sub

    Public Sub OpenOrCreateFile(ByVal sIOFileName As String, _
                                Optional ByVal eSysBufferSize As NetDbfBufferSize = NetDbfBufferSize.szDefault, _
                                Optional ByVal eUserBufferSize As NetDbfBufferSize = NetDbfBufferSize.szDefault)
        ' Buffer sizes only matter when a new file is created; an existing file's sizes come from
        ' its own header.
        If (IO.File.Exists(sIOFileName)) Then
            Me.OpenExistFile(sIOFileName)
        Else
            Me.CreateNewFile(sIOFileName, eSysBufferSize, eUserBufferSize)

        End If


    End Sub

    Public ReadOnly Property IsClosing As Boolean
        Get
            Return m_IsClosing


        End Get
    End Property

    Public ReadOnly Property IsLoading As Boolean
        Get
            Return m_IsLoading
        End Get
    End Property

    Public Sub CloseFile()
        ' The closing events are raised only when a file was open. RootFileClosed at the end is
        ' raised on every call, even when nothing was open.
        If (Me.IsOpened) Then
            RaiseEvent RootFileClosing(Me)
            ' Raised before the stream is closed, so handlers can still read or write through it.
            RaiseEvent InnerRootFileClosing(Me)
        End If
        ' Stays true through stream disposal and Clear, and is reset at the end.
        m_IsClosing = True
        If (Me.IsOpened) Then
            m_IsOpened = False

        End If
        If (Not m_gBinaryReader Is Nothing) Then m_gBinaryReader.Close()
        If (Not m_gBinaryWriter Is Nothing) Then m_gBinaryWriter.Close()
        If (Not m_Stream Is Nothing) Then
            m_Stream.Close()
            m_Stream.Dispose()
            m_Stream = Nothing

        End If
        Me.Clear()

        m_gBinaryReader = Nothing
        m_gBinaryWriter = Nothing
        m_IsClosing = False
        m_IsLoading = False
        m_IsOpened = False

        ' Dropped so the next access to sysobjects_storage builds a new instance against whichever
        ' file is open then.
        m_sysobjects_storage = Nothing


        ' Raised after every field is reset, so handlers see a closed, empty root.
        RaiseEvent RootFileClosed(Me)


    End Sub

    Friend Sub Clear()
        Me.Header.Clear()
        Me.BlockManager.Clear()
        Me.SubfileInfoList.Clear()
        Me.BlocksInfoFile.Clear()
        Me.FilesIdxFile.Clear()
        ' These are type-level counters shared by all FRootFile instances. Block IDs restart from
        ' 0, and file numbering resumes from the index file's ID.
        FBlock.LastBlockID = 0
        FSubfileInfo.LastFileID = Me.FilesIdxFile.FileID


    End Sub

    Friend Sub Seek(ByVal nOffset As Long)
        ' Seeks to an absolute offset from the start, which moves the position shared by the
        ' reader and writer.
        m_Stream.Seek(nOffset, IO.SeekOrigin.Begin)


    End Sub

    Public ReadOnly Property SubfileInfoList As FSubfileInfoCollection
        Get
            Return m_SubfileInfoList

        End Get
    End Property

    Friend Function GetStream() As IO.Stream
        Return m_Stream


    End Function
    Sub New()
        ' Shared counter, so constructing a new root file also resets it for any other instance.
        FSubfileInfo.LastFileID = 0

        m_RootHeader = New FRootHeader
        m_SubfileInfoList = New FSubfileInfoCollection(Me)

        m_RootFileInfo = New FRootFileInfo(Me)

        m_BlockManager = New FBlockManager(Me)

        'Rootfile handle block storage
        m_SubfileManager = New FSubfileManager(Me)

        Dim sysSubFileInfo As FSubfileInfo
        ' The system subfiles get fixed IDs 1 and 2 and use the system block size, which is 524288
        ' here because the header is new.
        sysSubFileInfo = Me.SubFileManager.SafeGetSubFileInfo(1, "___BlockConfigFile__.ConfigFile__", Me.SysFileBlockSize)
        ' The block table starts right after the 36-byte header, and the index starts right after
        ' the block table; together they fix the on-disk layout.
        m_BlocksInfoFile = New FBlocksInfoFile(Me,
                                               Me.m_RootHeader.EndPosition,
                                               sysSubFileInfo)
        sysSubFileInfo = Me.SubFileManager.SafeGetSubFileInfo(2, "___FilesIdxFile__.IndexFile__", Me.SysFileBlockSize)
        m_FilesIdxFile = New FFilesIdxFile(Me, Me.m_BlocksInfoFile.EndPosition, sysSubFileInfo)

        ' On process exit the idle thread is stopped and the file is closed, even if the caller
        ' never called CloseFile.
        AddHandler AppDomain.CurrentDomain.ProcessExit, AddressOf CurrentDomain_ProcessExit

    End Sub


    Sub New(ByVal sIOFileName As String,
      Optional ByVal eSysBufferSize As NetDbfBufferSize = NetDbfBufferSize.szDefault,
     Optional ByVal eUserBufferSize As NetDbfBufferSize = NetDbfBufferSize.szDefault,
      Optional ByVal nMaxKeySize As Byte = 60)
        Me.New()

        m_IOFileName = sIOFileName
        Me.OpenOrCreateFile(sIOFileName, eSysBufferSize, eUserBufferSize)
        ' Clamped to at least 1. It is assigned after the open, so anything that reads MaxKeySize
        ' during OpenOrCreateFile sees 60.
        If (nMaxKeySize < 1) Then nMaxKeySize = 1
        m_MaxKeySize = nMaxKeySize
    End Sub

    Public ReadOnly Property IOFileName As String
        Get
            Return m_IOFileName
        End Get
    End Property

    Private Sub CurrentDomain_ProcessExit(sender As Object, e As EventArgs)
        Me.StopIdleThread()
        Me.CloseFile()


    End Sub

#Region "IdleThread"
    Private _IdleThread As Threading.Thread

    Private m_TimerSeconds As Integer = 1

    Private _StopSign As Integer = 0
    Private _timercounter As Integer = 0
    Private _BackgroudThreadBusing As Boolean = False
    Public Event IdleThreadTaskEvent(sender As Object, e As FIdleThreadTaskArgs)
    Public Event IdleThreadTimerEvent(sender As Object)

    Public Function IsIdleThreadRunning() As Boolean
        ' Returns true whenever a thread reference is held, including after the runner has left
        ' its loop through ExitThread, until StopIdleThread clears it.
        Return Not (Me._IdleThread Is Nothing)

    End Function

    Public Sub StopIdleThread()
        ' Sets a stop sign instead of aborting the thread. The runner checks it once per outer
        ' iteration, so it stops up to about a second later.
        Interlocked.Increment(_StopSign)
        If (Not _IdleThread Is Nothing) Then


            ' Waits only while a task event handler is executing. It does not wait for the thread
            ' to end, so the thread may still be in its timer loop when this returns.
            While (_BackgroudThreadBusing = True)
                'wait some seconds
                Sleep(50)
            End While

        End If

        _IdleThread = Nothing

    End Sub

    Public Sub StartIdleThread(Optional nTimerSeconds As Integer = 1)
        If (Not _IdleThread Is Nothing) Then
            Dim oldThread As Threading.Thread = _IdleThread
            StopIdleThread()
            ' Join is skipped when this is called on the idle thread itself, because a thread
            ' joining itself would never return.
            If (Not oldThread Is Threading.Thread.CurrentThread) Then oldThread.Join()
        End If
        m_TimerSeconds = nTimerSeconds
        ' Values below 1 become 1.
        If (m_TimerSeconds < 1) Then m_TimerSeconds = 1
        _timercounter = 0
        _StopSign = 0
        _IdleThread = New Threading.Thread(AddressOf Me.IdleThreadRunner)
        ' A background thread, so it does not keep the process alive.
        _IdleThread.IsBackground = True
        _IdleThread.Start()


    End Sub

    Private Sub IdleThreadRunner()
        Dim nLoop As Integer = 0
        While (Interlocked.Read(_StopSign) < 1)
            _timercounter += 1
            ' The task fires when the counter exceeds m_TimerSeconds. With 1, the counter goes to
            ' 1 (skip), then 2 (fire, reset to 0), so the task runs every second iteration, about
            ' every 2 seconds plus handler time.
            If (_timercounter > m_TimerSeconds) Then
                Dim Aregument As New FIdleThreadTaskArgs
                ' This flag is what StopIdleThread polls while a task handler runs.
                Me._BackgroudThreadBusing = True
                RaiseEvent IdleThreadTaskEvent(Me, Aregument)
                Me._BackgroudThreadBusing = False
                _timercounter = 0

                ' A handler can end the thread by setting ExitThread; _IdleThread still keeps its
                ' reference.
                If (Aregument.ExitThread = True) Then Exit While


            End If
            nLoop = 1
            ' Five timer events 200 ms apart make each outer iteration last about one second,
            ' which is the unit m_TimerSeconds counts.
            While (nLoop <= 5)
                RaiseEvent IdleThreadTimerEvent(Me)
                Threading.Thread.Sleep(200)
                nLoop += 1
            End While


        End While
        Me._BackgroudThreadBusing = False

    End Sub

#End Region

    Private m_sysobjects_storage As RptIntKeyRdb

    Private m_MaxKeySize As Byte = 60

    Public ReadOnly Property MaxKeySize As Byte
        Get
            Return m_MaxKeySize
        End Get
    End Property


    Public ReadOnly Property sysobjects_storage As RptIntKeyRdb
        Get
            ' Built lazily against this root file with the current MaxKeySize. CloseFile drops it.
            If (m_sysobjects_storage Is Nothing) Then _
                m_sysobjects_storage = New RptIntKeyRdb(Me, _
                                                        "sysobjects_storage.rdb",
                                                        Me.MaxKeySize, False, 200)
            Return m_sysobjects_storage
        End Get
    End Property

End Class
