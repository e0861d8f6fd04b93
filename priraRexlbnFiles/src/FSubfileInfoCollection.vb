''' <summary>
''' The records of every subfile in a root file, by FileID and by name (case ignored).
''' Changes to ordinary records go to the files index, changes to the two system records to
''' their fixed places after the header.
''' </summary>
Public Class FSubfileInfoCollection
    Implements IEnumerable(Of FSubfileInfo)

    Private m_RootFile As FRootFile
    Private m_List As New List(Of FSubfileInfo)
    Private m_ByID As New Dictionary(Of UInteger, FSubfileInfo)
    Private m_ByName As New Dictionary(Of String, FSubfileInfo)(StringComparer.OrdinalIgnoreCase)
    Private m_SelectedItem As FSubfileInfo

    Sub New(ByVal oRootFile As FRootFile)
        m_RootFile = oRootFile
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return m_List.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal nFileID As UInteger) As FSubfileInfo
        Get
            Return m_ByID(nFileID)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal sName As String) As FSubfileInfo
        Get
            Return m_ByName(sName)
        End Get
    End Property

    Public Function ContainsID(ByVal nFileID As UInteger) As Boolean
        Return m_ByID.ContainsKey(nFileID)
    End Function
    Public Function ContainsName(ByVal sName As String) As Boolean
        Return m_ByName.ContainsKey(sName)
    End Function
    Public Function ContainsKey(ByVal sName As String) As Boolean
        Return m_ByName.ContainsKey(sName)
    End Function
    Public Function IndexOf(ByVal nFileID As UInteger) As Integer
        If Not m_ByID.ContainsKey(nFileID) Then Return -1
        Return m_List.IndexOf(m_ByID(nFileID))
    End Function

    Public Property SelectedItem As FSubfileInfo
        Get
            Return m_SelectedItem
        End Get
        Set(ByVal value As FSubfileInfo)
            Dim nOld As Integer = If(m_SelectedItem Is Nothing, 0, CInt(m_SelectedItem.FileID))
            m_SelectedItem = value
            m_RootFile.OnSelectedSubFileChanged(Me, New SelectionOneArgs(nOld, If(value Is Nothing, 0, CInt(value.FileID))))
        End Set
    End Property

    Friend Sub F_AddLoaded(ByVal oInfo As FSubfileInfo)
        If m_ByID.ContainsKey(oInfo.FileID) Then Return
        m_List.Add(oInfo)
        m_ByID.Add(oInfo.FileID, oInfo)
        m_ByName(oInfo.Name) = oInfo
    End Sub

    Public Sub Add(ByVal oInfo As FSubfileInfo)
        F_AddLoaded(oInfo)
        OnFileInfoChanged(Me, New SubfileInfoEditArgs(oInfo, lbeEditState.Add))
    End Sub

    Public Sub Remove(ByVal oInfo As FSubfileInfo)
        If Not m_ByID.ContainsKey(oInfo.FileID) Then Return
        m_List.Remove(m_ByID(oInfo.FileID))
        m_ByID.Remove(oInfo.FileID)
        m_ByName.Remove(oInfo.Name)
        If m_SelectedItem Is oInfo Then m_SelectedItem = Nothing
        OnFileInfoChanged(Me, New SubfileInfoEditArgs(oInfo, lbeEditState.Delete))
    End Sub

    Public Sub Clear()
        m_List.Clear()
        m_ByID.Clear()
        m_ByName.Clear()
        m_SelectedItem = Nothing
        m_RootFile.OnClearFiles(Me)
    End Sub

    Friend Sub F_Rename(ByVal oInfo As FSubfileInfo, ByVal sOldName As String, ByVal sNewName As String)
        If m_ByName.ContainsKey(sNewName) Then Throw New Exception("file:" + sNewName + " is aready exist.")
        m_ByName.Remove(sOldName)
        m_ByName(sNewName) = oInfo
    End Sub

    Friend Sub OnFileInfoChanged(ByVal Sender As Object, ByVal e As SubfileInfoEditArgs)
        m_RootFile.OnFileInfoChanged(Sender, e)
        Dim nFileID As UInteger = e.SubfileInfo.FileID
        If nFileID = m_RootFile.BlocksInfoFile.FileID Then
            m_RootFile.BlocksInfoFile.F_SaveInfo()
        ElseIf nFileID = m_RootFile.FilesIdxFile.FileID Then
            m_RootFile.FilesIdxFile.F_SaveInfo()
        Else
            m_RootFile.FilesIdxFile.F_Store(e)
        End If
    End Sub

    Public Function GetEnumerator() As IEnumerator(Of FSubfileInfo) Implements IEnumerable(Of FSubfileInfo).GetEnumerator
        Return m_List.GetEnumerator()
    End Function
    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return m_List.GetEnumerator()
    End Function
End Class

''' <summary>
''' Opens, creates, copies and deletes the subfiles of a root file by name.
''' </summary>
Public Class FSubfileManager
    Private m_RootFile As FRootFile

    Sub New(ByVal oRootFile As FRootFile)
        m_RootFile = oRootFile
    End Sub

    Public ReadOnly Property SubfileInfoList As FSubfileInfoCollection
        Get
            Return m_RootFile.SubfileInfoList
        End Get
    End Property

    Friend Function SafeGetSubFileInfo(ByVal nFileID As UInteger, ByVal sName As String, ByVal nBlockBufferSize As UInteger) As FSubfileInfo
        If SubfileInfoList.ContainsID(nFileID) Then Return SubfileInfoList.Item(nFileID)
        Return New FSubfileInfo(SubfileInfoList, nFileID, sName, nBlockBufferSize)
    End Function

    Public Function Contains(ByVal sName As String) As Boolean
        Return SubfileInfoList.ContainsName(sName)
    End Function

    Public Function OpenExist(ByVal oInfo As FSubfileInfo) As FSubfile
        Dim oSubfile As New FSubfile(m_RootFile, oInfo)
        oSubfile.OpenBlocks()
        Return oSubfile
    End Function

    Public Function OpenExist(ByVal sName As String) As FSubfile
        If Not Contains(sName) Then Throw New Exception("file:" & sName & " don't exist.")
        Return OpenExist(SubfileInfoList.Item(sName))
    End Function

    Public Function OpenOrCreate(ByVal sName As String) As FSubfile
        If Contains(sName) Then Return OpenExist(sName)
        ' The ID counter is shared by every open container, so it is raised past this one's IDs first.
        For Each oExisting As FSubfileInfo In SubfileInfoList
            FSubfileInfo.SafeUpdateLastFileID(oExisting.FileID)
        Next
        Dim oInfo As New FSubfileInfo(SubfileInfoList, True, sName, m_RootFile.DefaultBlockSize)
        SubfileInfoList.Add(oInfo)
        Return OpenExist(oInfo)
    End Function

    ''' <summary>
    ''' The target takes the source's bytes; it is created when missing.
    ''' </summary>
    Public Sub CopySubFile(ByVal sSource As String, ByVal sTarget As String)
        Dim oSource As FSubfile = OpenExist(sSource)
        Dim nLen As Integer = CInt(oSource.ActualFileLength)
        Dim rd As IO.BinaryReader = oSource.OpenBinaryReader()
        Dim buf() As Byte = rd.ReadBytes(nLen)
        oSource.CloseFile(False)
        Dim oTarget As FSubfile = OpenOrCreate(sTarget)
        Dim wt As FBinaryWriter = oTarget.OpenBinaryWriter()
        wt.Write(buf)
        wt.Flush()
        oTarget.CloseFile(True)
    End Sub

    Public Sub DeleteSubfile(ByVal sName As String)
        If Contains(sName) Then OpenExist(sName).Delete()
    End Sub
End Class
