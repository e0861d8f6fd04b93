Namespace Enums
    ''' <summary>
    ''' Block sizes of a container; szDefault takes FRootFile.C_DefaultBufferSize.
    ''' </summary>
    Public Enum NetDbfBufferSize As UInteger
        szDefault = 0
        sz1K = 1024
        sz4K = 4096
        sz16K = 16384
        sz64K = 65536
        sz128K = 131072
        sz512K = 524288
        sz1M = 1048576
        sz4M = 4194304
        sz16M = 16777216
        sz64M = 67108864
    End Enum
End Namespace

Public Enum lbeEditState
    Add
    Modify
    Delete
    Clear
End Enum

Public Enum lbeImageFormat As Byte
    Bmp
    Jpeg
    Emf
    Icon
    Exif
    Gif
    MemoryBmp
    Png
    Tiff
    Wmf
End Enum

Public Module mdlBufferSize
    Public Function gGetBufferSize(ByVal eSize As Enums.NetDbfBufferSize) As UInteger
        If eSize = Enums.NetDbfBufferSize.szDefault Then Return FRootFile.C_DefaultBufferSize
        Return CUInt(eSize)
    End Function
End Module

Public Module MdlFunctions
    ''' <summary>
    ''' The text after the last sDelimiter, or the whole text when it holds none.
    ''' </summary>
    Public Function RightString(ByVal sText As String, ByVal sDelimiter As String) As String
        Dim nPos As Integer = InStrRev(sText, sDelimiter)
        If nPos < 1 Then Return sText
        Return Mid(sText, nPos + Len(sDelimiter))
    End Function

    Public Function AddLogValue(ByVal sValue As String) As String
        Return "=[" & sValue & "]"
    End Function
End Module

Public Class FIdleThreadTaskArgs
    Public ExitThread As Boolean = False
End Class

Public Class FRootFileInfo
    Private m_RootFile As FRootFile
    Sub New(ByVal oRootFile As FRootFile)
        m_RootFile = oRootFile
    End Sub
    Public ReadOnly Property RootFile As FRootFile
        Get
            Return m_RootFile
        End Get
    End Property
End Class

''' <summary>
''' Log lines of a container, kept only between StartLog and EndLog.
''' </summary>
Public Class CLogs
    Private m_RootFile As FRootFile
    Private m_List As New List(Of String)
    Private m_isLoging As Boolean = False
    Sub New(ByVal oRootFile As FRootFile)
        m_RootFile = oRootFile
    End Sub
    Public ReadOnly Property isLoging As Boolean
        Get
            Return m_isLoging
        End Get
    End Property
    Public Sub StartLog()
        m_List.Clear()
        m_isLoging = True
    End Sub
    Public Sub EndLog()
        m_isLoging = False
    End Sub
    Public Sub AddLog(ByVal sLine As String)
        If m_isLoging Then m_List.Add(sLine & "," & Common.CDateConvert.DateToLong(Now) & "," & Common.CDateConvert.TimeToLong(Now))
    End Sub
    Public Function GetAllLines() As String
        Return String.Join(vbCrLf, m_List)
    End Function
End Class
