Namespace Global.lbDataAccessHelper.lbnUtilities

    Public Module mdlUtilities
        ''' <summary>The text after the last SepChars (any case); the whole text when absent.</summary>
        Public Function RightString(ByVal sText As String, ByVal SepChars As String) As String
            Dim nIndex As Integer = InStrRev(sText, SepChars, -1, CompareMethod.Text)
            If nIndex = 0 Then Return sText
            Return Mid(sText, nIndex + Len(SepChars))
        End Function
    End Module

    Namespace Security
        Public Enum lbeUserType
            eFreeVisitor = 0
            eRegisteredCustomer = 1
            eRegAgentCatelog = 2
        End Enum
    End Namespace

    ''' <summary>Reads a byte array through one lazily created BinaryReader.</summary>
    Public Class lbcMemoryReader
        Protected m_MemStream As System.IO.MemoryStream
        Protected m_BinReader As System.IO.BinaryReader
        Public Sub New(ByVal buffer() As Byte)
            m_MemStream = New System.IO.MemoryStream(If(buffer, New Byte() {}))
        End Sub
        Public Function GetBinReader() As System.IO.BinaryReader
            If m_BinReader Is Nothing Then m_BinReader = New System.IO.BinaryReader(m_MemStream)
            Return m_BinReader
        End Function
        Public Sub Close()
            If m_BinReader IsNot Nothing Then m_BinReader.Close() : m_BinReader = Nothing
        End Sub
        Public Sub Dispose()
            Close()
            If m_MemStream IsNot Nothing Then m_MemStream.Dispose() : m_MemStream = Nothing
        End Sub
    End Class

    ''' <summary>Writes into a growing memory stream through one BinaryWriter.</summary>
    Public Class lbcMemoryWriter
        Public Const C_BlockDefaultSZ As Integer = 61440
        Protected m_MemStream As System.IO.MemoryStream
        Protected m_BinWriter As System.IO.BinaryWriter
        Public Sub New(Optional ByVal nInitSZ As Integer = 0)
            m_MemStream = New System.IO.MemoryStream(If(nInitSZ > 1, nInitSZ, C_BlockDefaultSZ))
        End Sub
        Public Function GetBinWriter() As System.IO.BinaryWriter
            If m_BinWriter Is Nothing Then m_BinWriter = New System.IO.BinaryWriter(m_MemStream)
            Return m_BinWriter
        End Function
        ''' <summary>The bytes written so far.</summary>
        Public Function GetBuffer() As Byte()
            If m_BinWriter IsNot Nothing Then m_BinWriter.Flush()
            Return m_MemStream.ToArray()
        End Function
        Public Sub CloseAndFlush()
            If m_BinWriter IsNot Nothing Then m_BinWriter.Flush() : m_BinWriter.Close() : m_BinWriter = Nothing
        End Sub
        Public Sub Dispose()
            CloseAndFlush()
            If m_MemStream IsNot Nothing Then m_MemStream.Dispose() : m_MemStream = Nothing
        End Sub
    End Class

    Public Class CShellAPI
        ''' <summary>Opens the file with its associated program (managed Process.Start, not shell32).</summary>
        Public Shared Sub OpenFile(ByVal sFileName As String)
            Try
                Process.Start(New ProcessStartInfo(sFileName) With {.UseShellExecute = True})
            Catch ex As Exception
            End Try
        End Sub
    End Class

    Public Class CTextW_R
        Public Shared Sub SaveToFile(ByVal sText As String, ByVal sFile As String)
            System.IO.File.WriteAllText(sFile, sText, System.Text.Encoding.UTF8)
        End Sub
        Public Shared Sub SaveToFile(ByVal lstLines As List(Of String), ByVal sFile As String)
            System.IO.File.WriteAllLines(sFile, lstLines, System.Text.Encoding.UTF8)
        End Sub
        Public Shared Function ReadFromFile(ByVal sFile As String) As String
            If Not System.IO.File.Exists(sFile) Then Return ""
            Return System.IO.File.ReadAllText(sFile)
        End Function
    End Class

    ''' <summary>A file written and read whole through a BinaryWriter/Reader by the subclass.</summary>
    Public MustInherit Class CBinaryFileBase
        Public MustOverride Function GetFilename() As String
        Public MustOverride Function ReadAll(ByVal rd As System.IO.BinaryReader) As Boolean
        Public MustOverride Function WriteAll(ByVal wt As System.IO.BinaryWriter) As Boolean
        Public Sub SaveToFile(Optional ByVal sFile As String = "")
            If sFile = "" Then sFile = GetFilename()
            Using fs As New System.IO.FileStream(sFile, IO.FileMode.Create), wt As New System.IO.BinaryWriter(fs)
                WriteAll(wt)
            End Using
        End Sub
        Public Function LoadFromFile(Optional ByVal sFile As String = "") As Boolean
            If sFile = "" Then sFile = GetFilename()
            If Not System.IO.File.Exists(sFile) Then Return False
            Using fs As New System.IO.FileStream(sFile, IO.FileMode.Open, IO.FileAccess.Read), rd As New System.IO.BinaryReader(fs)
                Return ReadAll(rd)
            End Using
        End Function
    End Class

    ''' <summary>Random check codes for the login form and for SMS.</summary>
    Public Class TValidateCode
        Private Shared s_Rnd As New Random
        Private Const C_Chars As String = "23456789ABCDEFGHJKLMNPQRSTUVWXYZ"
        Public Function GetRandomString(Optional ByVal nLength As Integer = 4) As String
            Dim s As New System.Text.StringBuilder
            For i As Integer = 1 To nLength
                s.Append(C_Chars(s_Rnd.Next(C_Chars.Length)))
            Next
            Return s.ToString
        End Function
        Public Function GetPhoneValidCode() As String
            Return s_Rnd.Next(0, 1000000).ToString("000000")
        End Function
        ''' <summary>The code drawn on a noisy background.</summary>
        Public Function CreateImage(ByVal sCode As String) As Image
            Dim bmp As New Bitmap(Math.Max(1, Len(sCode)) * 16 + 8, 26)
            Using g As Graphics = Graphics.FromImage(bmp), f As New Font(FontFamily.GenericSansSerif, 13, FontStyle.Bold)
                g.Clear(Color.White)
                For i As Integer = 1 To 6
                    g.DrawLine(Pens.Silver, s_Rnd.Next(bmp.Width), s_Rnd.Next(bmp.Height), s_Rnd.Next(bmp.Width), s_Rnd.Next(bmp.Height))
                Next
                For i As Integer = 0 To Len(sCode) - 1
                    g.DrawString(sCode(i).ToString, f, Brushes.DarkBlue, 4 + i * 16, s_Rnd.Next(0, 4))
                Next
            End Using
            Return bmp
        End Function
    End Class
End Namespace
