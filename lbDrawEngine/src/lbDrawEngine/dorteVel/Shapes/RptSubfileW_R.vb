' Saves and loads one IReadWrite object as a named subfile inside a root file, or writes it to a
' byte array. With the backup option on, each successful write is copied under the same name plus
' "bak", and a failed read is retried once from that copy. With the option off, a failed read is
' only logged. In both modes, a write happens only when the caller reports a change or the subfile
' does not exist yet.
Imports priraRex.lbnFiles

Namespace lbDrawEngine.dorteVel.Shapes
''' <summary>
''' 读写一个子文件
''' </summary>
''' <remarks></remarks>
Public Class RptSubfileW_R
    Private m_SubFileName As String
    Private m_HasBakFile As Boolean = False
    Private m_IReadWrite As IReadWrite
    ''' <summary>
    ''' Backups are on by default.
    ''' </summary>
    Public Sub New(ByVal oReadWrite As IReadWrite, ByVal sSubfileName As String, Optional ByVal bHasBakFile As Boolean = True)
        Me.m_SubFileName = sSubfileName
        Me.m_HasBakFile = bHasBakFile
        Me.m_IReadWrite = oReadWrite
    End Sub

    Public Function GetBakFileName() As String
        ' This uses the same suffix that the write and read paths build inline, so for example
        ' "layout" gives "layoutbak".
        Return m_SubFileName & "bak"
    End Function


    Public ReadOnly Property GetSubfileName() As String
        Get
            Return Me.m_SubFileName
        End Get
    End Property

    Public Function ToBuffer() As Byte()
        '========================================================
        ' 此函数将 m_IReadWrite 写到内存流中
        '========================================================
        Dim ms As New System.IO.MemoryStream
        Dim bw As New System.IO.BinaryWriter(ms)
        Dim buff() As Byte = Nothing
        Try
            ' Writes the object straight into memory; if Write throws, the result is Nothing
            ' rather than a partial buffer.
            Me.m_IReadWrite.Write(bw)
            buff = ms.ToArray
        Catch ex As Exception
            buff = Nothing
        Finally
            ms.Dispose()
            ms.Close()
            ms = Nothing
        End Try
        Return buff
    End Function
    Public ReadOnly Property HasBakFile() As Boolean
        Get
            Return Me.m_HasBakFile
        End Get
    End Property
    ''' <summary>
    ''' 写入为一个子文件
    ''' </summary>
    ''' <param name="oRootFile"></param>
    ''' <remarks></remarks>
    Public Sub WriteToSubfile(ByVal oRootFile As FRootFile, ByVal bChanged As Boolean)

        ' Without a backup, write when changed or when the subfile does not exist yet; write
        ' errors are logged and rethrown.
        If Not HasBakFile Then
            Dim bWrite As Boolean = bChanged
            If Not bWrite Then
                If Not oRootFile.SubfileInfoList.ContainsName(Me.GetSubfileName) Then
                    bWrite = True
                End If
            End If

            If bWrite Then
                Dim sSubName As String = Me.GetSubfileName
                ' CloseFile runs in Finally, so the subfile is closed whether the write succeeds
                ' or fails.
                Dim oSubFile As FSubfile = oRootFile.SubFileManager.OpenOrCreate(sSubName)
                Try
                    Dim bw As FBinaryWriter = oSubFile.OpenBinaryWriter(True)
                    Me.m_IReadWrite.Write(bw)
                    bw.Flush()
                    bw.Close()
                Catch ex As Exception
                    If (oRootFile.Logs.isLoging) Then
                        oRootFile.Logs.AddLog("WriteToSubfile " & ex.Message)
                    End If
                    Throw
                Finally
                    oSubFile.CloseFile(True)
                End Try
            End If
        Else
            InnerWriteToSubfile(oRootFile, bChanged)
        End If
    End Sub
    ''' <summary>
    ''' 写入为一个子文件
    ''' </summary>
    ''' <param name="oRootFile"></param>
    ''' <remarks></remarks>
    Private Sub InnerWriteToSubfile(ByVal oRootFile As FRootFile, ByVal bChanged As Boolean)

        Dim bWrite As Boolean = bChanged

        If Not bWrite Then
            ' A missing subfile is written even when bChanged is False, so the first save always
            ' creates it.
            If Not oRootFile.SubfileInfoList.ContainsName(Me.GetSubfileName) Then
                bWrite = True
            End If
        End If

        If bWrite Then
            Dim bIsError As Boolean = False
            Dim sSubName As String = Me.GetSubfileName
            Dim oSubFile As FSubfile = oRootFile.SubFileManager.OpenOrCreate(sSubName)
            Try
                Dim bw As FBinaryWriter = oSubFile.OpenBinaryWriter(True)
                Me.m_IReadWrite.Write(bw)
                bw.Flush()
                bw.Close()
            Catch ex As Exception
                bIsError = True
                Throw
            Finally
                oSubFile.CloseFile(True)
            End Try
            'copy subfile
            If Not bIsError Then
                ' The backup is refreshed only after a completed write. A failed write rethrows
                ' before reaching this point, so the previous backup stays as it was.
                Dim sBakName As String = sSubName & "bak"
                oRootFile.SubFileManager.CopySubFile(sSubName, sBakName)
            End If

        End If
    End Sub

    Private Sub InnerReadFromSubfile(ByVal oRootFile As FRootFile)
        Dim sSubFile As String = Me.GetSubfileName
        Dim sBak As String = sSubFile & "bak"
        Dim nReadTimes As Integer = 0
        ' The loop runs at most twice, first on the main subfile and then on the backup. For
        ' example, if the main read throws, nReadTimes becomes 1 and the name switches to the
        ' backup. The loop then ends if the backup is absent, and the second pass exits if the
        ' backup read also fails.
        Do While oRootFile.SubfileInfoList.ContainsKey(sSubFile)
            Dim oSub As FSubfile = oRootFile.SubFileManager.OpenExist(sSubFile)
            Dim rd As FBinaryReader = CType(oSub.OpenBinaryReader(), FBinaryReader)
            Dim bIsError As Boolean = False
            Dim sError As String = ""
            Try
                ' On a retry, the same object is read again after a partly failed Read, which is
                ' why RptShapeList.Read clears itself before loading.
                Me.m_IReadWrite.Read(rd)

            Catch ex As Exception
                bIsError = True
                sError = ex.Message
                ' Each failed attempt shows its own message box, so a failed main read shows one
                ' before the backup is tried.
                MsgBox("读文件错误: " & sError, MsgBoxStyle.Critical, "ReadFromSubfile")
            Finally
                rd.Close()
                oSub.CloseFile(False)
            End Try
            nReadTimes = nReadTimes + 1
            If bIsError Then
                If nReadTimes <= 1 Then
                    sSubFile = sBak
                Else
                    Exit Do
                End If
            Else
                Exit Do
            End If

        Loop
    End Sub
    ''' <summary>
    ''' 从subfile中读取文件
    ''' </summary>
    ''' <param name="oRootFile"></param>
    ''' <remarks></remarks>
    Public Sub ReadFromSubfile(ByVal oRootFile As FRootFile)

        If Not HasBakFile Then
            Dim sSubName As String = Me.GetSubfileName
            Dim nReadTimes As Integer = 0
            ' When the subfile is missing, the object is left untouched.
            If oRootFile.SubfileInfoList.ContainsKey(sSubName) Then
                Dim oSubFile As FSubfile = oRootFile.SubFileManager.OpenExist(sSubName)
                Dim oRd As FBinaryReader = CType(oSubFile.OpenBinaryReader(), FBinaryReader)
                Try
                    ' An error here is logged only when logging is on; it is never rethrown or
                    ' retried.
                    Me.m_IReadWrite.Read(oRd)
                Catch ex As Exception

                    If (oRootFile.Logs.isLoging) Then
                        oRootFile.Logs.AddLog("ReadFromSubfile " & ex.Message)
                    End If
                Finally
                    oRd.Close()
                    oSubFile.CloseFile(False)
                End Try
            End If

        Else
            InnerReadFromSubfile(oRootFile)
        End If
    End Sub

End Class
End Namespace
