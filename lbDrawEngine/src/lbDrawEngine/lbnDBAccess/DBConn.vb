Namespace lbDrawEngine.lbnDBAccess
''' <summary>
''' One named connection, stored as eight strings in a fixed order.
''' </summary>
Public Class DBConnInfo
    Implements IReadWrite
    Public ConnName As String = ""
    Public ServerName As String = ""
    Public UserID As String = ""
    Public Pwd As String = ""
    Public InitDatabase As String = ""
    Public Spare1 As String = ""
    Public Spare2 As String = ""
    Public Spare3 As String = ""
    ''' <summary>
    ''' The read order must match Write field for field, or every later field and item would be
    ''' misread.
    ''' </summary>
    Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
        '连接
        ConnName = rd.ReadString
        ServerName = rd.ReadString
        UserID = rd.ReadString()
        Pwd = rd.ReadString()
        InitDatabase = rd.ReadString()
        Spare1 = rd.ReadString()
        Spare2 = rd.ReadString()
        Spare3 = rd.ReadString()
    End Sub
    Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
        wt.Write(ConnName)
        wt.Write(ServerName)
        wt.Write(UserID)
        wt.Write(Pwd)
        wt.Write(InitDatabase)
        wt.Write(Spare1)
        wt.Write(Spare2)
        wt.Write(Spare3)
        '连接
    End Sub
End Class
''' <summary>
''' Items are kept in the base list for order and index, plus a SortedList keyed by ConnName for
''' lookup by name. Add and Remove keep the two in step.
''' </summary>
Public Class DBConnInfoList
    Inherits lbDrawEngine.lbnUtilities.MyListBase(Of DBConnInfo)
    Implements IReadWrite
    Private m_KeyList As New System.Collections.Generic.SortedList(Of String, DBConnInfo)
    ''' <summary>
    ''' A connection whose name is already present is ignored, so neither store gets a duplicate and
    ''' the first entry wins.
    ''' </summary>
    Public Overloads Sub Add(ByVal oDBConnInfo As DBConnInfo)
        If Not m_KeyList.ContainsKey(oDBConnInfo.ConnName) Then
            m_KeyList.Add(oDBConnInfo.ConnName, oDBConnInfo)
            AddObject(oDBConnInfo, -1)
        End If
    End Sub
    Public Function ContainsKey(ByVal sConnName As String) As Boolean
        Return m_KeyList.ContainsKey(sConnName)
    End Function
    ''' <summary>
    ''' SortedList.Item throws KeyNotFoundException for an unknown name, so check ContainsKey first.
    ''' </summary>
    Public Function ItemByName(ByVal sConnName As String) As DBConnInfo
        Return m_KeyList.Item(sConnName)
    End Function
    ''' <summary>
    ''' Both stores are cleared before reading. Items are read only when the header code is 1001;
    ''' otherwise the list stays empty. Items go through Add, so a repeated name in the file is
    ''' dropped.
    ''' </summary>
    Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
        Dim oCollectionObjectCheck As New CollectionObjectCheck
        Me.Clear()
        m_KeyList.Clear()
        oCollectionObjectCheck.Read(rd)
        If oCollectionObjectCheck.ObjCode = 1001 Then
            Dim oItem As DBConnInfo
            For i As Int32 = 0 To oCollectionObjectCheck.ObjectCount - 1
                oItem = New DBConnInfo()
                oItem.Read(rd)
                Me.Add(oItem)
            Next
        End If
    End Sub
    Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
        ' The header carries code 1001 and the count, which Read checks before reading items.
        Dim oCollectionObjectCheck As New CollectionObjectCheck(1001, Me.Count)
        oCollectionObjectCheck.Write(wt)
        Dim oItem As DBConnInfo
        For i As Int32 = 0 To Me.Count - 1
            oItem = Me(i)
            oItem.Write(wt)
        Next
    End Sub
    Public Overrides Sub Remove(ByVal vObject As DBConnInfo)
        MyBase.Remove(vObject)
        ' The name index is updated after the base list, and only if the name is still there.
        If m_KeyList.ContainsKey(vObject.ConnName) Then
            m_KeyList.Remove(vObject.ConnName)
        End If
    End Sub
End Class
''' <summary>
''' Loads and saves a DBConnInfoList from a binary file and tracks which connection is selected.
''' </summary>
Public Class DBConnManager
    Private m_ConnInfoList As DBConnInfoList
    Private m_FileName As String = ""
    Public SelectedItem As DBConnInfo = Nothing
    Public Property FileName() As String
        Get
            Return m_FileName
        End Get
        Set(ByVal Value As String)
            m_FileName = Value
        End Set
    End Property
    Sub New()
        m_ConnInfoList = New DBConnInfoList
    End Sub
    ReadOnly Property ConnInfoList() As DBConnInfoList
        Get
            Return m_ConnInfoList
        End Get
    End Property
    ''' <summary>
    ''' FileName is set even when the file does not exist, and then the list keeps its current
    ''' entries. Open and read errors are shown in message boxes, not thrown. Afterwards the
    ''' selection is the first item, or Nothing when the list is empty.
    ''' </summary>
    Sub OpenFile(ByVal sFileName As String)
        Me.FileName = sFileName
        If System.IO.File.Exists(Me.FileName) Then
            Dim rd As System.IO.BinaryReader = Nothing
            Try
                rd = New System.IO.BinaryReader(System.IO.File.Open(Me.FileName, IO.FileMode.Open))
            Catch ext As Exception
                rd = Nothing
                MsgBox(ext.Message, MsgBoxStyle.Critical)
            End Try
            If Not rd Is Nothing Then
                Try
                    m_ConnInfoList.Read(rd)
                Catch ext As Exception
                    MsgBox(ext.Message, MsgBoxStyle.Critical)
                Finally
                    rd.Close()
                    rd = Nothing
                End Try
            End If
        End If
        If m_ConnInfoList.Count > 0 Then
            SelectedItem = m_ConnInfoList.Item(0)
        Else
            SelectedItem = Nothing
        End If
    End Sub
    ''' <summary>
    ''' An empty argument reuses the current FileName. FileMode.Create truncates an existing file
    ''' before writing.
    ''' </summary>
    Sub SaveFile(Optional ByVal sFileName As String = "")
        If Len(sFileName) > 0 Then
            Me.FileName = sFileName
        End If
        '================================================================
        Dim wt As System.IO.BinaryWriter = Nothing
        Try
            wt = New System.IO.BinaryWriter(System.IO.File.Open(Me.FileName, IO.FileMode.Create))
        Catch ext As Exception
            wt = Nothing
            MsgBox(ext.Message, MsgBoxStyle.Critical)
        End Try
        If Not wt Is Nothing Then
            Try
                m_ConnInfoList.Write(wt)
            Catch ext As Exception
                MsgBox(ext.Message, MsgBoxStyle.Critical)
            Finally
                ' Flush and Close run in Finally so the file handle is released even if Write
                ' fails partway.
                wt.Flush()
                wt.Close()
            End Try
        End If
    End Sub
End Class

End Namespace
