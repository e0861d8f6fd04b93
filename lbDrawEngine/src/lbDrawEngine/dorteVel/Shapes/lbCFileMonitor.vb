' Watches the temp folder and passes edited cache files back to the document. CFileTasks keeps one
' CFileTask per inner file key and raises events when tasks are added or removed. CFileMonitor
' handles those events, starting a FileSystemWatcher on the temp path when a task is added and
' stopping it when none remain. A write to a path equal to a task's cache file calls
' UpdateAfterFileChanged, which hands the file and its key to the root's FileOP.AddAttachedFile.
Namespace lbDrawEngine.dorteVel.Shapes
    Public Class CFileMonitor
        Public watchfolder As System.IO.FileSystemWatcher
        Private m_Root As IRoot
        Private m_Started As Boolean = False
        Private m_TempPath As String = ""

        Public Sub New(ByVal oRoot As IRoot)
            MyBase.New()
            m_Root = oRoot
            m_Started = False
            m_TempPath = m_Root.GetTempPath
            ' This is created after the fields above, and WithEvents wires its add and remove
            ' events to the handlers below when it is assigned.
            Me.m_FileTasks = New CFileTasks(oRoot)
        End Sub

        Public ReadOnly Property Root() As IRoot
            Get
                Return Me.m_Root

            End Get
        End Property
        Public ReadOnly Property Started() As Boolean
            Get
                Return Me.m_Started
            End Get
        End Property

        Public ReadOnly Property TempPath() As String
            Get
                Return Me.m_TempPath
            End Get
        End Property
        Public Sub Start()
            ' Repeated calls while running do nothing, so only one watcher exists at a time.
            If m_Started Then
                Exit Sub
            End If
            ' Both checks must pass. Otherwise no watcher is made, Started stays False, and the
            ' next added task tries again.
            If Len(TempPath) > 0 AndAlso Len(Dir(TempPath, FileAttribute.Directory)) > 0 Then
                watchfolder = New System.IO.FileSystemWatcher
                watchfolder.Path = TempPath
                watchfolder.NotifyFilter = System.IO.NotifyFilters.LastWrite

                AddHandler watchfolder.Changed, AddressOf logchange

                m_Started = True
                ' Events are switched on last, after the handler is attached and Started is set.
                watchfolder.EnableRaisingEvents = True

            End If

        End Sub

        ''' <summary>
        ''' Expects a running watcher. It disables and disposes the watcher and clears the field, so
        ''' a later Start builds a new one.
        ''' </summary>
        Public Sub [Stop]()
            m_Started = False
            watchfolder.EnableRaisingEvents = False
            watchfolder.Dispose()
            watchfolder = Nothing
        End Sub
        Private Sub logchange(ByVal source As Object, ByVal e As System.IO.FileSystemEventArgs)
            Try
                ' Only Changed events are acted on, and the path must equal a task's cache file
                ' exactly, because Find compares strings.
                If e.ChangeType = System.IO.WatcherChangeTypes.Changed Then
                    Dim sFileName As String = e.FullPath
                    Dim oTask As CFileTask = FileTasks.Find(sFileName)
                    If Not oTask Is Nothing Then
                        Dim dTicks As Long = CFileTask.gGetNowTicks
                        ' The update runs only when the clock has moved past the last handled
                        ' tick, and then that tick is recorded. A task whose ticks were never set
                        ' holds 0, so its first change always passes.
                        If dTicks > oTask.LastWriteTimeTicks Then
                            oTask.UpdateAfterFileChanged()
                            oTask.LastWriteTimeTicks = dTicks
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

        End Sub

        Private Function GetLastWriteTime(ByVal sFileName As String) As Date
            Try
                Dim o As System.IO.FileInfo = New System.IO.FileInfo(sFileName)
                Return o.LastWriteTime
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        Private WithEvents m_FileTasks As CFileTasks
        Public ReadOnly Property FileTasks() As CFileTasks
            Get
                Return Me.m_FileTasks
            End Get
        End Property
        Private Sub m_FileTasks_AddFileTask(ByVal oFileTask As CFileTask) Handles m_FileTasks.AddFileTask
            ' Count is at least 1 right after an add, so this starts the watcher on the first task
            ' and does nothing once it is running.
            If FileTasks.Count > 0 Then
                If Not Me.Started Then
                    Me.Start()
                End If
            End If
        End Sub
        Private Sub m_FileTasks_RemoveFileTask() Handles m_FileTasks.RemoveFileTask
            ' Stops the watcher only when the last task is gone. Remove raises this event even for
            ' a key that was not present.
            If FileTasks.Count < 1 Then
                If Me.Started Then
                    Me.Stop()
                End If
            End If
        End Sub
    End Class
    Public Class CFileTask
        Public FileTitle As String
        Public OpenTimeTicks As Long
        Public LastWriteTimeTicks As Long
        Private m_Root As IRoot
        Private m_InnerFileKey As String
        ''' <summary>
        ''' Builds the path the watcher reports for this task: the root's temp path passed through
        ''' SafePath, followed directly by FileTitle with nothing in between.
        ''' </summary>
        Public Function GetCacheFile() As String
            Dim sPath As String = SafePath(m_Root.GetTempPath)
            Return sPath & Me.FileTitle
        End Function
        Public ReadOnly Property InnerFileKey() As String
            Get
                Return Me.m_InnerFileKey
            End Get
        End Property
        ''' <summary>
        ''' Hands the cache file and this task's key to the root's FileOP.AddAttachedFile.
        ''' </summary>
        Public Sub UpdateAfterFileChanged()
            Dim oFileOP As RptFileOP = m_Root.FileOP
            oFileOP.AddAttachedFile(Me.GetCacheFile, Me.InnerFileKey)
            oFileOP = Nothing
        End Sub
        Public Shared Sub ClearCacheFiles(ByVal oRoot As IRoot)
            Dim sPath As String = oRoot.GetTempPath
            ' GetFiles runs before On Error Resume Next, so a missing folder raises to the caller.
            ' Only top-level files are listed.
            Dim sFiles() As String = System.IO.Directory.GetFiles(sPath)
            Dim n As Integer = 0

            On Error Resume Next
            For n = 0 To sFiles.GetUpperBound(0)
                If System.IO.File.Exists(sFiles(n)) Then
                    Kill(sFiles(n))
                End If
            Next
        End Sub
        Public Sub New(ByVal oRoot As IRoot, ByVal sInnerFileKey As String)
            Me.m_Root = oRoot
            Me.m_InnerFileKey = sInnerFileKey

        End Sub

        ''' <summary>
        ''' Returns the current local time in 100-nanosecond ticks. It is shared so logchange can
        ''' call it without an instance.
        ''' </summary>
        Public Shared Function gGetNowTicks() As Long
            Return Now.Ticks
        End Function

        Public Function GetNowTicks() As Long
            Return Now.Ticks
        End Function

    End Class
    Public Class CFileTasks

        Public Event AddFileTask(ByVal oFileTask As CFileTask)
        Public Event RemoveFileTask()
        Private m_ObjList As lbDrawEngine.lbnUtilities.SafeDictionary(Of String, CFileTask)
        Private m_Root As IRoot
        Public Sub New(ByVal oRoot As IRoot)
            MyBase.New()

            m_ObjList = New lbDrawEngine.lbnUtilities.SafeDictionary(Of String, CFileTask)()
            m_Root = oRoot
        End Sub

        Public ReadOnly Property Root() As IRoot
            Get
                Return Me.m_Root
            End Get
        End Property

        Private Sub Clear()
            m_ObjList.Clear()
            RaiseEvent RemoveFileTask()
        End Sub

        Public Function Count() As Integer
            Count = m_ObjList.Count
        End Function
        Public Function Item(ByVal nIndex As Integer) As CFileTask
            Item = m_ObjList.Item(nIndex)
        End Function

        Public Sub Add(ByVal oItem As CFileTask)
            ' Tasks are keyed by InnerFileKey, so a second task with the same key is ignored and
            ' raises no event.
            If Not m_ObjList.ContainsKey(oItem.InnerFileKey) Then
                m_ObjList.Add(oItem.InnerFileKey, oItem)
                RaiseEvent AddFileTask(oItem)
            End If
        End Sub

        Public Sub Remove(ByVal oFileTask As CFileTask)
            m_ObjList.Remove(oFileTask.InnerFileKey)
            RaiseEvent RemoveFileTask()
        End Sub
        Public Sub Remove(ByVal sInnerFileKey As String)
            m_ObjList.Remove(sInnerFileKey)
            RaiseEvent RemoveFileTask()
        End Sub

        Public Function ContainsKey(ByVal sInnerFileKey As String) As Boolean
            Return m_ObjList.ContainsKey(sInnerFileKey)
        End Function

        Public Function Contains(ByVal oFileTask As CFileTask) As Boolean
            Return m_ObjList.ContainsKey(oFileTask.InnerFileKey)
        End Function
        Public Function Find(ByVal sFileName As String) As CFileTask
            Dim oItem As System.Collections.Generic.KeyValuePair(Of String, CFileTask)
            ' Scans the tasks in turn, comparing each cache file with the given path. The first
            ' match is returned, or Nothing if there is none.
            For Each oItem In m_ObjList
                If oItem.Value.GetCacheFile = sFileName Then
                    Return oItem.Value
                End If
            Next
            Return Nothing
        End Function

        Private Function GetLastWriteTime(ByVal sFileName As String) As Date
            Try
                Dim o As System.IO.FileInfo = New System.IO.FileInfo(sFileName)
                Return o.LastWriteTime
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

    End Class

End Namespace
