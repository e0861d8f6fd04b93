' Holds the metadata record for one subfile: ID, allocated and actual length, first block ID,
' block size, date, time, type and name. The record serialises to a fixed size of 48 bytes plus a
' fixed-size name field, and ReadFileInfo and ToBuffer must keep the same field order and offsets.
' Each Friend setter changes a field only when the value differs; then, if this record's ID is
' present in its FSubfileInfoCollection, it raises OnFileInfoChanged with the field's name. New
' IDs come from the shared LastFileID counter, which constructors and ReadFileInfo push upward so
' that AllocFileID keeps returning IDs above any already seen.
Option Explicit On
Option Strict On

Imports System.IO
Imports System.Drawing
Imports priraRex.lbnFiles.Common

Public Class FSubfileInfo
#Region "Vars"
    Protected m_FileID As UInteger = 0UI
    ''' <summary>
    ''' Allocated length, rounded up to whole blocks when FSubfile.SetLength grows the file.
    ''' </summary>
    Protected m_FileLength As Long = 0L
    Protected m_StartBlockID As UInteger = 0UI

    ''' <summary>
    ''' Furthest byte written, saved by FSubfile.CloseFile and Import.
    ''' </summary>
    Private m_ActualFileLength As Long = 0L
    Private m_BlockBufferSize As UInteger = 0UI
    ''' <summary>
    ''' Held as Integers but written as UInt32 through CUInt, which throws on a negative value.
    ''' </summary>
    Private m_LDate As Integer = 0, m_LTime As Integer = 0, m_FileType As Integer = 0, m_Spare4 As Integer = 0, m_Spare5 As Integer = 0
    Protected m_Name As String = ""

    ''' <summary>
    ''' Set once by the constructors; every constructor requires it to be non-Nothing.
    ''' </summary>
    Protected m_SubfileInfoList As FSubfileInfoCollection
#End Region  ' Vars

#Region "FSubfileInfo::Clear"

    ''' <summary>
    ''' Shared across all instances and all collections, not kept per root file.
    ''' </summary>
    Public Shared LastFileID As UInteger = 0UI

    Public Overridable Function BlockBufferSize() As UInteger
        Return Me.m_BlockBufferSize
    End Function

    Friend Function IsSystemRequired() As Boolean
        ' IDs 1 and 2 are system files; 0 counts as no ID assigned.
        Return (Me.m_FileID < 3 AndAlso Me.m_FileID > 0)
    End Function

    ''' <summary>
    ''' Resets only length and start block; ID, name and actual length stay.
    ''' </summary>
    Public Overridable Sub Clear()
        Me.m_FileLength = 0L
        Me.m_StartBlockID = 0UI
    End Sub

#End Region  ' FSubfileInfo::Clear

#Region "File::Rename/Delete/Modify"

    Public Function CanDelete() As Boolean
        Return Not Me.IsSystemRequired()
    End Function

    Public Function CanRename() As Boolean
        Return Not Me.IsSystemRequired()
    End Function

    Public Function CanModify() As Boolean
        Return Not Me.IsSystemRequired()
    End Function

    Public Sub CopyFrom(ByVal oSource As FSubfileInfo)
        ' Copies every field except the parent collection; copying from itself does nothing.
        If oSource Is Me Then Return
        With oSource
            Me.m_Name = .m_Name
            Me.m_FileID = .m_FileID
            Me.m_FileLength = .m_FileLength
            Me.m_StartBlockID = .m_StartBlockID
            Me.m_ActualFileLength = .m_ActualFileLength
            m_BlockBufferSize = .m_BlockBufferSize
            m_LDate = .m_LDate
            m_LTime = .m_LTime
            m_FileType = .m_FileType
            m_Spare4 = .m_Spare4
            m_Spare5 = .m_Spare5
        End With
    End Sub

    ''' <summary>
    ''' Pre-increments, so the ID returned is always the previous counter plus one, e.g. 3 once IDs
    ''' 1 and 2 are registered.
    ''' </summary>
    Public Shared Function AllocFileID() As UInteger
        LastFileID += 1UI
        Return LastFileID
    End Function

    ''' <summary>
    ''' Only raises the counter, never lowers it.
    ''' </summary>
    Public Shared Sub SafeUpdateLastFileID(ByVal nFileID As UInteger)
        If LastFileID < nFileID Then LastFileID = nFileID
    End Sub

    Public ReadOnly Property FileID() As UInteger
        Get
            Return Me.m_FileID
        End Get
    End Property

    Public ReadOnly Property Name() As String
        Get
            Return m_Name
        End Get
    End Property

    Friend Property StartBlockID() As UInteger
        Get
            Return m_StartBlockID
        End Get
        Set(ByVal nValue As UInteger)
            If m_StartBlockID <> nValue Then
                m_StartBlockID = nValue
                If HasParent() Then
                    Me.SubfileInfoList.OnFileInfoChanged(Me, New SubfileInfoEditArgs(Me, lbeEditState.Modify, "StartBlockID"))
                End If
            End If
        End Set
    End Property
#End Region  ' File::Rename/Delete/Modify

    ' Analysis file info from file.
    Public Sub ReadFileInfo(ByVal rd As BinaryReader)
        ' Field order must match ToBuffer: offsets 0, 4, 12, 16, then 24 to 44 in steps of 4, then
        ' the name at 48. Fields are assigned directly, so loading raises no change events.
        Me.m_FileID = rd.ReadUInt32()       ' @0

        Me.m_FileLength = rd.ReadInt64()    ' @4
        Me.m_StartBlockID = rd.ReadUInt32() ' @12

        Me.m_ActualFileLength = rd.ReadInt64()      ' @16
        Me.m_BlockBufferSize = rd.ReadUInt32()
        Me.m_LDate = rd.ReadInt32()
        Me.m_LTime = rd.ReadInt32()
        Me.m_FileType = rd.ReadInt32()
        Me.m_Spare4 = rd.ReadInt32()
        Me.m_Spare5 = rd.ReadInt32()

        Dim oNameString As FixedNameString
        ' The name occupies a fixed number of bytes whatever the length of its text.
        Dim buf() As Byte = rd.ReadBytes(FixedNameString.gDataLength())
        oNameString = New FixedNameString(buf)
        Me.m_Name = oNameString.Name

        If LastFileID < Me.m_FileID Then LastFileID = Me.m_FileID
    End Sub

    ' Write file info to system file
    Public Sub WriteFileInfo(ByVal wt As BinaryWriter)
        wt.Write(ToBuffer())
    End Sub

    Friend Function ToBuffer() As Byte()
        ' Sized by gDataLength, so every record has the same size on disk.
        Dim buf(gDataLength() - 1) As Byte
        BufferSerializer.Write_UInt32(buf, 0, m_FileID)
        BufferSerializer.Write_Int64(buf, 4, m_FileLength)
        BufferSerializer.Write_UInt32(buf, 12, m_StartBlockID)

        BufferSerializer.Write_Int64(buf, 16, m_ActualFileLength)
        BufferSerializer.Write_UInt32(buf, 24, m_BlockBufferSize)
        BufferSerializer.Write_UInt32(buf, 28, CUInt(m_LDate))
        BufferSerializer.Write_UInt32(buf, 32, CUInt(m_LTime))
        BufferSerializer.Write_UInt32(buf, 36, CUInt(m_FileType))
        BufferSerializer.Write_UInt32(buf, 40, CUInt(m_Spare4))
        BufferSerializer.Write_UInt32(buf, 44, CUInt(m_Spare5))

        Dim oNameString As New FixedNameString(Me.m_Name)
        BufferSerializer.Write_ByteArray(buf, 48, FixedNameString.gDataLength(), oNameString.GetBuffer())
        Return buf
    End Function

    Public Overridable Function DataLength() As Integer
        Return gDataLength()
    End Function

    Public Shared Function gDataLength() As Integer
        ' The numeric fields take the 48 bytes before the name.
        Return FixedNameString.gDataLength() + 48
    End Function

#Region "GetLength/ActualFileLength/SetLength/GetActualFileLength"

    Public Function GetLength() As Long
        Return Me.m_FileLength
    End Function

    Friend Sub F_SetLength(ByVal nLength As Long)
        If Me.m_FileLength <> nLength Then
            Me.m_FileLength = nLength
            ' Only records whose ID is already listed notify the parent.
            If HasParent() Then
                Me.SubfileInfoList.OnFileInfoChanged(Me, New SubfileInfoEditArgs(Me, lbeEditState.Modify, "FileLength"))
            End If
        End If
    End Sub

    Friend Sub F_SetActualLength(ByVal nLength As Long)
        If Me.m_ActualFileLength <> nLength Then
            Me.m_ActualFileLength = nLength
            If HasParent() Then
                Me.SubfileInfoList.OnFileInfoChanged(Me, New SubfileInfoEditArgs(Me, lbeEditState.Modify, "ActualFileLength"))
            End If
        End If
    End Sub


    Public Function ActualFileLength() As Long
        Return Me.m_ActualFileLength
    End Function

#End Region ' GetLength/ActualFileLength/SetLength/GetActualFileLength

    Friend Sub F_UpdateDateTime()
        Dim nLDate, nLTime As Integer
        ' Date and time use CDateConvert's integer encodings; the event fires only when either
        ' part changed, so repeated calls within the same encoded time do nothing.
        Dim tCurr As DateTime = Now()
        nLDate = CDateConvert.DateToLong(tCurr)
        nLTime = CDateConvert.TimeToLong(tCurr)
        If m_LDate <> nLDate OrElse m_LTime <> nLTime Then
            m_LDate = nLDate
            m_LTime = nLTime
            If HasParent() Then
                Me.SubfileInfoList.OnFileInfoChanged(Me, New SubfileInfoEditArgs(Me, lbeEditState.Modify, "LDateTime"))
            End If
        End If
    End Sub

#Region "DateTime/FileType"
    Public ReadOnly Property LDate() As Integer
        Get
            Return Me.m_LDate
        End Get
    End Property
    Public ReadOnly Property LTime() As Integer
        Get
            Return Me.m_LTime
        End Get
    End Property
    Friend Sub F_SetFileType(ByVal nFileType As Integer)
        If Me.m_FileType <> nFileType Then
            Me.m_FileType = nFileType
            If HasParent() Then
                Me.SubfileInfoList.OnFileInfoChanged(Me, New SubfileInfoEditArgs(Me, lbeEditState.Modify, "FileType"))
            End If
        End If
    End Sub

    Public ReadOnly Property FileType() As Integer
        Get
            Return Me.m_FileType
        End Get
    End Property

#End Region ' DateTime/FileType

#Region "SetName Source"

    Friend Sub F_SetName(ByVal Sender As Object, ByVal sNewName As String)
        ' An unchanged name returns early. For listed records F_Rename runs while m_Name still
        ' holds the old value, then the event goes out with the caller as Sender.
        If Name = sNewName Then Return
        Dim sOldName As String = Name
        If HasParent() Then
            Me.SubfileInfoList.F_Rename(Me, sOldName, sNewName)
            Me.m_Name = sNewName
            Me.SubfileInfoList.OnFileInfoChanged(Sender, New SubfileInfoEditArgs(Me, lbeEditState.Modify, "Name"))
        Else
            Me.m_Name = sNewName
        End If
    End Sub

#End Region ' SetName Source

    Public Sub Rename(ByVal Sender As Object, ByVal sNewName As String)
        F_SetName(Sender, sNewName)
    End Sub

    Public ReadOnly Property SubfileInfoList() As FSubfileInfoCollection
        Get
            Return m_SubfileInfoList
        End Get
    End Property

#Region "Constructor/Destructor"
    Public Sub New(ByVal oSubfileInfoList As FSubfileInfoCollection)
        If oSubfileInfoList Is Nothing Then Throw New Exception("oSubfileInfoList is nothing.")
        Me.m_SubfileInfoList = oSubfileInfoList
    End Sub

    Public Sub New(ByVal oSubfileInfo As FSubfileInfo)
        Me.New(oSubfileInfo.SubfileInfoList)
        Me.CopyFrom(oSubfileInfo)
        ' A copy of a record with no ID gets a fresh one; a copy of a record that has an ID keeps
        ' that same ID.
        If Me.m_FileID < 1UI Then
            Me.m_FileID = AllocFileID()
        End If
    End Sub

    Friend Sub New(ByVal oSubfileInfoList As FSubfileInfoCollection, ByVal bAllocID As Boolean, ByVal sName As String, ByVal nBlockBufferSize As UInteger)
        If oSubfileInfoList Is Nothing Then Throw New Exception("oSubfileInfoList is nothing.")
        ' Duplicate names throw before anything is assigned.
        If oSubfileInfoList.ContainsName(sName) Then
            Throw New Exception("file:" + sName + " is aready exist.")
        End If
        Me.m_SubfileInfoList = oSubfileInfoList

        ' Without bAllocID the ID stays 0 and date and time stay unset.
        If bAllocID Then
            Me.m_FileID = AllocFileID()
            Dim tNow As Date = Now()
            Me.m_LDate = CDateConvert.DateToLong(tNow)
            Me.m_LTime = CDateConvert.TimeToLong(tNow)
        End If
        Me.m_Name = sName
        Me.m_BlockBufferSize = nBlockBufferSize
    End Sub

    ' System subfile info needed.
    Friend Sub New(ByVal oSubfileInfoList As FSubfileInfoCollection, ByVal nFileID As UInteger, ByVal sName As String, ByVal nBlockBufferSize As UInteger)
        If oSubfileInfoList Is Nothing Then Throw New Exception("oSubfileInfoList is nothing.")
        If oSubfileInfoList.ContainsName(sName) Then
            Throw New Exception("file:" + sName + " is aready exist.")
        End If
        Me.m_SubfileInfoList = oSubfileInfoList

        Me.m_FileID = nFileID
        m_Name = sName
        ' Raises the shared counter so AllocFileID never returns this fixed ID.
        SafeUpdateLastFileID(m_FileID)

        Me.m_BlockBufferSize = nBlockBufferSize
    End Sub
#End Region ' Constructor/Destructor 

    Public Function Index() As Integer
        ' Position of this record's ID in the parent list.
        Return SubfileInfoList.IndexOf(Me.FileID)
    End Function

    Public Function HasParent() As Boolean
        ' Membership is by ID, not by reference, so a separate copy carrying a listed ID counts as
        ' having a parent and raises events on that list.
        Return SubfileInfoList.ContainsID(Me.m_FileID)
    End Function

    Public Function GetFileSizeK() As String
        ' Allocated length in kilobytes with one decimal, e.g. 1536 bytes gives 1.5, using the
        ' current culture's decimal separator.
        Return Format(Me.GetLength() / 1024, "0.0")
    End Function


    Public Function GetLogInfo() As String
        GetLogInfo = "FileID" & AddLogValue(CStr(Me.FileID)) & ",StartBlockID" & AddLogValue(CStr(Me.StartBlockID)) & ",FileName" & AddLogValue(Me.Name)
    End Function
End Class
