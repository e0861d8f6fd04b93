' Stand-in for VipCardResDll, the seller's branding resources (title pictures and colours of the
' main window) and its title controls CtlLtdTitle / CtlLtdTitleEx. The seller's resource DLL cannot
' be had: the pictures are blank and the colours the system's; the title controls show the
' seller's name, sub-title, pictures and web address that the program gives them.

Imports System.Drawing
Imports System.Windows.Forms

Namespace VipCardResDll
    Public Class CResAgentInfo
        Public Shared Function gLtdTitleIcon() As Icon
            Return SystemIcons.Application
        End Function
        Public Shared Function gLtdTitleColor() As Color
            Return SystemColors.ControlText
        End Function
        Public Shared Function gLtdMidTitleColor() As Color
            Return SystemColors.GrayText
        End Function
        Public ReadOnly Property FormBackColor() As Color
            Get
                Return SystemColors.ButtonFace
            End Get
        End Property
        Public ReadOnly Property LeftTitleImg() As Image
            Get
                Return New Bitmap(1, 1)
            End Get
        End Property
        Public ReadOnly Property MiddleTitleImg() As Image
            Get
                Return New Bitmap(1, 1)
            End Get
        End Property
    End Class
End Namespace

''' <summary>The seller's title: picture, name (a link to the web address) and sub-title.</summary>
Public Class CtlLtdTitle
    Inherits UserControl
    Protected ReadOnly picLtd As New PictureBox With {.Dock = DockStyle.Left, .SizeMode = PictureBoxSizeMode.Zoom, .Width = 48}
    Protected ReadOnly lnkName As New LinkLabel With {.Dock = DockStyle.Top, .AutoSize = False, .Height = 28, .Font = New Font(SystemFonts.DefaultFont.FontFamily, 14.0F, FontStyle.Bold)}
    Protected ReadOnly lblMiddle As New Label With {.Dock = DockStyle.Fill}
    Private m_URL As String = ""

    Public Sub New()
        Controls.Add(lblMiddle)
        Controls.Add(lnkName)
        Controls.Add(picLtd)
        Height = 61
        AddHandler lnkName.LinkClicked, Sub(s, e) If m_URL <> "" Then Diagnostics.Process.Start(m_URL)
    End Sub

    ''' <summary>
    ''' The main window gives the title its tool bar's row less the buttons' width, as if the
    ''' right-to-left tool bar stood at the right; Mono lays it out from the left, so the title
    ''' takes that width at the right end and leaves the buttons visible.
    ''' </summary>
    Protected Overrides Sub SetBoundsCore(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal specified As BoundsSpecified)
        If Parent IsNot Nothing Then x = Parent.ClientSize.Width - width
        MyBase.SetBoundsCore(x, y, width, height, specified)
    End Sub

    Public Property LtdImg() As Image
        Get
            Return picLtd.Image
        End Get
        Set(ByVal value As Image)
            picLtd.Image = value
        End Set
    End Property
    Public Property LtdName() As String
        Get
            Return lnkName.Text
        End Get
        Set(ByVal value As String)
            lnkName.Text = value
        End Set
    End Property
    Public Property LtdNameColor() As Color
        Get
            Return lnkName.LinkColor
        End Get
        Set(ByVal value As Color)
            lnkName.LinkColor = value
        End Set
    End Property
    Public Property LtdURL() As String
        Get
            Return m_URL
        End Get
        Set(ByVal value As String)
            m_URL = value
        End Set
    End Property
    Public Property MiddleTitle() As String
        Get
            Return lblMiddle.Text
        End Get
        Set(ByVal value As String)
            lblMiddle.Text = value
        End Set
    End Property
    Public Property MiddleTitleColor() As Color
        Get
            Return lblMiddle.ForeColor
        End Get
        Set(ByVal value As Color)
            lblMiddle.ForeColor = value
        End Set
    End Property
End Class

''' <summary>The seller's title drawn as two pictures (left and middle).</summary>
Public Class CtlLtdTitleEx
    Inherits CtlLtdTitle
    Private ReadOnly picMiddle As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom}

    Public Sub New()
        Controls.Add(picMiddle)
        picMiddle.BringToFront()
    End Sub

    Public Property MiddleImg() As Image
        Get
            Return picMiddle.Image
        End Get
        Set(ByVal value As Image)
            picMiddle.Image = value
        End Set
    End Property
End Class
