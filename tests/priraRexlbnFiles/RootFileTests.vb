Imports priraRex.lbnFiles

Public Class RootFileTests
    Private Shared Function ReadAll(ByVal oRoot As FRootFile, ByVal sName As String) As Byte()
        Dim oSub As FSubfile = oRoot.SubFileManager.OpenExist(sName)
        Dim rd As IO.BinaryReader = oSub.OpenBinaryReader()
        Dim buf() As Byte = rd.ReadBytes(CInt(oSub.ActualFileLength))
        oSub.CloseFile(False)
        Return buf
    End Function

    <Fact>
    Public Sub SubfilesSurviveReopenCopyAndDelete()
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "p009_root_" & Guid.NewGuid().ToString("N") & ".dat")
        ' Bigger than one 128K block, so the chain of blocks is followed.
        Dim big(300000) As Byte
        For I As Integer = 0 To big.Length - 1 : big(I) = CByte(I Mod 251) : Next
        Try
            Dim oRoot As New FRootFile(sFile)
            Dim oSub As FSubfile = oRoot.SubFileManager.OpenOrCreate("page1.pge")
            Dim wt As FBinaryWriter = oSub.OpenBinaryWriter(True)
            wt.Write(big)
            wt.Flush()
            oSub.CloseFile(True)
            oRoot.SubFileManager.OpenOrCreate("note.txt").WriteString("你好 hello")
            oRoot.sysobjects_storage.SetLongBuffer(99910000000001, New Byte() {7, 8, 9})
            oRoot.CloseFile()

            oRoot = New FRootFile(sFile)
            Assert.Equal(big, ReadAll(oRoot, "page1.pge"))
            Assert.Equal("你好 hello", oRoot.SubFileManager.OpenExist("note.txt").ToText())
            Dim buf() As Byte = Nothing
            Assert.True(oRoot.sysobjects_storage.GetLongBuffer(99910000000001, buf))
            Assert.Equal(New Byte() {7, 8, 9}, buf)

            oRoot.SubFileManager.CopySubFile("page1.pge", "page1.pgebak")
            oRoot.SubFileManager.DeleteSubfile("page1.pge")
            oRoot.CloseFile()

            oRoot = New FRootFile(sFile)
            Assert.False(oRoot.SubfileInfoList.ContainsName("page1.pge"))
            Assert.Equal(big, ReadAll(oRoot, "page1.pgebak"))
            ' The freed blocks are handed to the next file instead of growing the container.
            Dim nLength As Long = New IO.FileInfo(sFile).Length
            Dim oNew As FSubfile = oRoot.SubFileManager.OpenOrCreate("page2.pge")
            oNew.Write(big)
            Assert.Equal(big, ReadAll(oRoot, "page2.pge"))
            Assert.Equal(nLength, New IO.FileInfo(sFile).Length)
            ' A second container opened meanwhile shares the ID counters; both stay intact.
            Dim sFile2 As String = sFile & "2"
            Dim oOther As New FRootFile(sFile2)
            Dim other() As Byte = CType(big.Clone(), Byte())
            Array.Reverse(other)
            oRoot.SubFileManager.OpenOrCreate("page3.pge").Write(other)
            oOther.SubFileManager.OpenOrCreate("x").WriteString("x")
            Assert.Equal(other, ReadAll(oRoot, "page3.pge"))
            Assert.Equal(big, ReadAll(oRoot, "page2.pge"))
            oOther.CloseFile()
            IO.File.Delete(sFile2)
            oRoot.CloseFile()
            oRoot = New FRootFile(sFile)
            Assert.Equal(other, ReadAll(oRoot, "page3.pge"))
            Assert.Equal(big, ReadAll(oRoot, "page2.pge"))
            oRoot.CloseFile()
        Finally
            IO.File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>A subfile filled from a disk file can be read at once.</summary>
    <Fact>
    Public Sub ImportedSubfileCanBeReadAfterwards()
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "p009_root_" & Guid.NewGuid().ToString("N") & ".dat")
        Dim sDisk As String = sFile & ".in"
        Try
            IO.File.WriteAllBytes(sDisk, New Byte() {1, 2, 3, 4, 5})
            Dim oRoot As New FRootFile(sFile)
            Dim oSub As FSubfile = oRoot.SubFileManager.OpenOrCreate("logo.img")
            oSub.Import(sDisk)
            Dim rd As IO.BinaryReader = oSub.OpenBinaryReader()
            Assert.Equal(New Byte() {1, 2, 3, 4, 5}, rd.ReadBytes(CInt(oSub.ActualFileLength)))
            oSub.CloseFile(False)
            oRoot.CloseFile()
        Finally
            IO.File.Delete(sFile)
            IO.File.Delete(sDisk)
        End Try
    End Sub

    ''' <summary>A subfile made from a name and an ID answers with them.</summary>
    <Fact>
    Public Sub SubfileMadeFromNameAndIDHasThem()
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "p009_root_" & Guid.NewGuid().ToString("N") & ".dat")
        Try
            Dim oRoot As New FRootFile(sFile)
            Dim oSub As New FSubfile(oRoot, "extra.txt", 77UI)
            Assert.Equal(77UI, oSub.FileID)
            Assert.Equal("extra.txt", oSub.Name)
            oRoot.CloseFile()
        Finally
            IO.File.Delete(sFile)
        End Try
    End Sub
End Class
