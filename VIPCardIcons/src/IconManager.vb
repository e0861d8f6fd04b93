''' <summary>
''' Gives the application one access point for its icon sets, branding icons and special icons.
''' LargeImages, MiddleImages, SmallImages, MenuItemIcons and SpecialIcons each build their object
''' on first read, cache it in a private field, and return that same instance on later reads. Each
''' list is constructed with this manager, so no list's setup runs until it is first needed. The
''' Show…ImagesForm methods open a modal frmImgListChoose over one list with the caller's
''' IChooseIcon and dispose it once ShowDialog returns. The large and middle lists pass True and the
''' small list passes False. ProductIcon and ImgKeyToImageIdx only forward to the cached helpers.
''' Both colour properties return RGB 248,248,248.
''' </summary>
Public Class IconManager
    Private m_LargeImages As LargeImageList
    Private m_SmallImages As SmallImageList
    Private m_MiddleImages As MiddleImageList
    Private m_MenuItemIcons As MenuItemIconList
    Private m_SpecialIcons As CSpecialIcons = Nothing

    Public ReadOnly Property ImageBackColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(248, 248, 248)
        End Get
    End Property
    Public ReadOnly Property ImageTanslateColor() As System.Drawing.Color
        Get
            Return System.Drawing.Color.FromArgb(248, 248, 248)
        End Get
    End Property


    Public ReadOnly Property LargeImages() As LargeImageList
        Get
            If (m_LargeImages Is Nothing) Then
                m_LargeImages = New LargeImageList(Me)
            End If
            Return Me.m_LargeImages
        End Get
    End Property
    Public ReadOnly Property MiddleImages() As MiddleImageList
        Get
            If (m_MiddleImages Is Nothing) Then
                m_MiddleImages = New MiddleImageList(Me)
            End If
            Return m_MiddleImages
        End Get
    End Property

    Public ReadOnly Property SmallImages() As SmallImageList
        Get
            If (m_SmallImages Is Nothing) Then
                m_SmallImages = New SmallImageList(Me)
            End If
            Return Me.m_SmallImages
        End Get
    End Property

    Public ReadOnly Property MenuItemIcons() As MenuItemIconList
        Get
            If (Me.m_MenuItemIcons Is Nothing) Then
                Me.m_MenuItemIcons = New MenuItemIconList(Me)
            End If
            Return Me.m_MenuItemIcons
        End Get
    End Property

    Public Sub ShowBigImagesForm(ByVal oIChooseIcon As IChooseIcon)
        Using Ofrm As New frmImgListChoose(Me.LargeImages, True, oIChooseIcon)
            Ofrm.ShowDialog()
        End Using
    End Sub
    Public Sub ShowSmallImagesForm(ByVal oIChooseIcon As IChooseIcon)
        Using Ofrm As New frmImgListChoose(Me.SmallImages, False, oIChooseIcon)
            Ofrm.ShowDialog()
        End Using
    End Sub

    Public Sub ShowMiddleImagesForm(ByVal oIChooseIcon As IChooseIcon)
        Using Ofrm As New frmImgListChoose(Me.MiddleImages, True, oIChooseIcon)
            Ofrm.ShowDialog()
        End Using
    End Sub

    Public ReadOnly Property CompanyImage() As System.Drawing.Image
        Get
            Return My.Resources.LtdBig.ToBitmap
        End Get
    End Property
    Public ReadOnly Property CompanyImageIcon() As System.Drawing.Icon
        Get
            Return My.Resources.LtdBig
        End Get
    End Property

    Public ReadOnly Property LtdSmallIcon() As System.Drawing.Icon
        Get
            Return My.Resources.LtdSmall
        End Get
    End Property

    Public ReadOnly Property LtdMiddleIcon() As System.Drawing.Icon
        Get
            Return My.Resources.LtdMid
        End Get
    End Property

    Public ReadOnly Property LtdBigIcon() As System.Drawing.Icon
        Get
            Return My.Resources.LtdBig
        End Get
    End Property
    Default Public ReadOnly Property ProductIcon(ByVal eIconSize As lbeIconSize) As System.Drawing.Icon
        Get
            Return Me.SpecialIcons.ProductIcon(eIconSize)
        End Get
    End Property
    Public ReadOnly Property SpecialIcons() As CSpecialIcons
        Get
            If (Me.m_SpecialIcons Is Nothing) Then
                Me.m_SpecialIcons = New CSpecialIcons
            End If
            Return Me.m_SpecialIcons
        End Get
    End Property
    Public Function ImgKeyToImageIdx(ByVal e As lbeMenuImgList, ByVal sImgKey As String) As lbeMenuItemIcon
        Return Me.MenuItemIcons.ImgKeyToImageIdx(e, sImgKey)
    End Function
End Class
