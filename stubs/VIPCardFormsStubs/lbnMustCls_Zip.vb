' Stand-in for the zip helpers lbnMustCls.CZipFuncs that 013's lbcDB_Firebird uses for database
' backups; written on SharpZipLib.

Imports ICSharpCode.SharpZipLib.Zip

Namespace lbnMustCls
    Public Enum zipLevel
        Level0 = 0
        Level1 = 1
        Level2 = 2
        Level3 = 3
        Level4 = 4
        Level5 = 5
        Level6 = 6
        Level7 = 7
        Level8 = 8
        Level9 = 9
    End Enum

    Public Class CZipFuncs
        ''' <summary>Writes sSourceFile into a new zip file sZipFile (one entry, the file's name).</summary>
        Public Shared Sub ZipFile(ByVal sSourceFile As String, ByVal sZipFile As String, ByVal eLevel As zipLevel, ByVal nBufferSize As Integer)
            Using zs As New ZipOutputStream(IO.File.Create(sZipFile))
                zs.SetLevel(CInt(eLevel))
                zs.PutNextEntry(New ZipEntry(IO.Path.GetFileName(sSourceFile)) With {.DateTime = IO.File.GetLastWriteTime(sSourceFile)})
                Using fs As IO.FileStream = IO.File.OpenRead(sSourceFile)
                    ICSharpCode.SharpZipLib.Core.StreamUtils.Copy(fs, zs, New Byte(Math.Max(nBufferSize, 4096) - 1) {})
                End Using
                zs.CloseEntry()
            End Using
        End Sub

        ''' <summary>Extracts every entry of sZipFile into the folder sDestPath.</summary>
        Public Shared Sub UnZip(ByVal sZipFile As String, ByVal sDestPath As String)
            Dim oFastZip As New FastZip()
            oFastZip.ExtractZip(sZipFile, sDestPath, Nothing)
        End Sub
    End Class
End Namespace
