Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' A fresh Firebird database built from the shipped script VIPCardForms/src/DB/VIPCard.sql,
''' in /tmp (the firebird server user must be able to write the file).
''' </summary>
Public Module TestDB
    Public Const C_User As String = "SYSDBA"
    Public Const C_Pwd As String = "masterkey"

    ''' <summary>A file under VIPCardForms/src of the checkout.</summary>
    Public Function SourceFile(ByVal ParamArray parts() As String) As String
        Dim sDir As String = IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
        Do Until IO.File.Exists(IO.Path.Combine(sDir, "VIPCard.sln"))
            sDir = IO.Path.GetDirectoryName(sDir)
        Loop
        Return IO.Path.Combine(IO.Path.Combine(sDir, "VIPCardForms", "src"), IO.Path.Combine(parts))
    End Function

    Public Function ScriptFile() As String
        Return SourceFile("DB", "VIPCard.sql")
    End Function

    Public Function ConnectionString(ByVal sFile As String) As String
        Return "DataSource=127.0.0.1;Port=3050;Database=" & sFile & ";User=" & C_User & ";Password=" & C_Pwd & ";Charset=UTF8;Pooling=false"
    End Function

    ''' <summary>Creates the database file and runs the script; returns the file path.</summary>
    Public Function CreateFreshDB() As String
        Dim sFile As String = "/tmp/vip016_" & Guid.NewGuid().ToString("N") & ".fdb"
        FbConnection.CreateDatabase(ConnectionString(sFile), 8192, True, True)
        Dim sScript As String = IO.File.ReadAllText(ScriptFile(), Text.Encoding.UTF8)
        Using cn As New FbConnection(ConnectionString(sFile))
            cn.Open()
            For Each sPart As String In sScript.Split(";"c)
                Dim sSql As String = StripComments(sPart)
                If sSql = "" Then Continue For
                Using cmd As New FbCommand(sSql, cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        Return sFile
    End Function

    ''' <summary>Drops the file; a connection of the program's background work may still be closing, so a few tries, then the file is left in /tmp.</summary>
    Public Sub DropDB(ByVal sFile As String)
        FbConnection.ClearAllPools()
        For i As Integer = 1 To 5
            Try
                FbConnection.DropDatabase(ConnectionString(sFile))
                Return
            Catch ex As FbException
                Threading.Thread.Sleep(1000)
            End Try
        Next
    End Sub

    Private Function StripComments(ByVal sPart As String) As String
        Dim sb As New Text.StringBuilder
        For Each sLine As String In sPart.Split(ControlChars.Lf)
            If Not sLine.Trim().StartsWith("--") Then sb.AppendLine(sLine)
        Next
        Return sb.ToString().Trim()
    End Function
End Module
