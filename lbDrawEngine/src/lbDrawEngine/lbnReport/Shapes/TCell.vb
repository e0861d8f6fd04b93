' Base for cells that hold a width, a height, text and an optional Style, and serialize them. The
' binary layout is width and height as Int32, the text as a length-prefixed string, and one flag
' byte. The Style data follows only when the flag is 1.
Option Strict On
Option Explicit On
Imports System
Imports System.IO
Imports System.Windows.Forms

Imports lbDrawEngine.lbnUtilities
Imports lbDrawEngine.Attributes
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.Enums
Imports lbDrawEngine.dorteVel
Imports lbDrawEngine.dorteVel.Shapes

Namespace lbDrawEngine.lbnReport.Shapes
Public MustInherit Class TCell
    Implements IReadWrite
    Public Sub New()

    End Sub
    Protected m_Width As Integer = 0
    Protected m_Height As Integer = 0
    Protected m_Text As String = ""
    Friend m_Style As Style
    ''' <summary>
    ''' Created on first access, so merely reading Style makes later Writes include a style block.
    ''' </summary>
    Public ReadOnly Property Style() As Style
        Get
            If (m_Style Is Nothing) Then
                m_Style = New Style(True)
            End If
            Return m_Style
        End Get

    End Property
    Public Overridable Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
        m_Width = rd.ReadInt32()
        m_Height = rd.ReadInt32()

        m_Text = rd.ReadString()
        Dim nByte As Byte = rd.ReadByte
        ' Flag 1 reads the style into the existing or newly created Style. Any other value drops
        ' the style.
        If nByte = 1 Then
            Style.Read(rd)
        Else
            m_Style = Nothing
        End If
    End Sub
    Public Overridable Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write

        wt.Write(m_Width)
        wt.Write(m_Height)

        wt.Write(m_Text)
        ' The flag records whether a style exists, so Read knows whether style data follows.
        Dim nByte As Byte = CByte(IIf(m_Style Is Nothing, 0, 1))
        wt.Write(nByte)
        If (nByte = 1) Then

            m_Style.Write(wt)
        End If

    End Sub

    ''' <summary>
    ''' Width and Height are plain stored values; their setters assign only on change.
    ''' </summary>
    Public Property Width() As Integer
        Get
            Return m_Width
        End Get
        Set(ByVal value As Integer)
            If (value <> m_Width) Then
                m_Width = value
            End If
        End Set
    End Property
    Public Property Height() As Integer
        Get
            Return m_Height
        End Get
        Set(ByVal value As Integer)
            If (value <> m_Height) Then
                m_Height = value
            End If

        End Set
    End Property


End Class
End Namespace
