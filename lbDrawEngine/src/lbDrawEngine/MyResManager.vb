' Translates a fixed set of UI command keys into one of two display texts, choosing between them
' by a language byte. The shared gGetText does the lookup and MyIIF makes the two-way choice.
' Instances only hold a language value, so GetText can call gGetText without the caller passing it
' each time.
Namespace lbDrawEngine
Public Class MyResManager
    ''' <summary>
    ''' Language selector used by GetText: 0 selects the first text of each pair, and any other
    ''' value selects the second.
    ''' </summary>
    Private m_Language As Byte = 0
    Public Shared Function gGetText(ByVal sKey As String,ByVal bLanguage As Byte) As String
        ' Keys are lowercased before matching, so "ZoomIn" and "zoomin" reach the same case; with
        ' bLanguage 0 both return "Zoom In".
        Select Case LCase(sKey)
            Case "clear"
                Return MyIIF(bLanguage,"Clear","清除")
            Case "cut"
                Return MyIIF(bLanguage,"Cut","前切")
            Case "copy"
                Return MyIIF(bLanguage,"Copy","拷贝")
            Case "properties"
                Return MyIIF(bLanguage,"Format Shape","设置形状格式")
            Case "remove"
                Return MyIIF(bLanguage,"Remove","移除")
            Case "delete"
                Return MyIIF(bLanguage,"Delete","删除")
            Case "addshape","add"
                Return MyIIF(bLanguage,"Add Shape","新增图形")
            Case "paste"
                Return MyIIF(bLanguage,"Paste","粘帖")
            Case "pasteimage"
                Return MyIIF(bLanguage,"Paste Image","粘帖图片")
            Case "zoomout"
                Return MyIIF(bLanguage,"Zoom Out","缩小")
            Case "zoomin"
                Return MyIIF(bLanguage,"Zoom In","放大")
            Case "addline"
                Return MyIIF(bLanguage,"Line","直线")
            Case "addellipse"
                Return MyIIF(bLanguage,"Ellipse","椭圆")
            Case "addtextbox"
                Return MyIIF(bLanguage,"TextBox","文本框")
            Case "addroundedrect"
                Return MyIIF(bLanguage,"Rounded Rect","圆角矩形")
            Case "addconnector"
                Return MyIIF(bLanguage,"Connector","连接器")
            Case "addcontainer"
                Return MyIIF(bLanguage,"Shape Container","图形容器")
            ' An unknown key comes back unchanged in its original casing, so "Foo" returns "Foo"
            ' for every language value.
            Case Else
                Return sKey
        End Select
    End Function
    Public Function GetText(ByVal sKey As String) As String
        Return gGetText(sKey,m_Language)
    End Function
    ''' <summary>
    ''' Only 0 chooses Value1; every other byte value, 1 through 255, chooses Value2.
    ''' </summary>
    Public Shared Function MyIIF(ByVal bLanguage As Byte,ByVal Value1 As String,ByVal Value2 As String) As String
        If bLanguage=0 Then
            Return Value1
        Else
            Return Value2
        End If
    End Function
    Public Sub New(ByVal bLanguage As Byte)
        m_Language=bLanguage
    End Sub
    Public Property Language() As Byte
        Get
            Return m_Language
        End Get
        Set(ByVal Value As Byte)
            m_Language=Value
        End Set
    End Property
End Class
End Namespace
