''' <summary>
''' Shows the images of one list; a double-click hands the chosen image to the caller's IChooseIcon
''' and closes the dialog.
''' </summary>
Public Class frmImgListChoose
    Inherits Form

    Private WithEvents lvwImages As New ListView
    Private m_ImageList As TImageList
    Private m_BigOrSmall As Boolean
    Private m_IChooseIcon As IChooseIcon

    Public Sub New(ByVal oImageList As TImageList, ByVal BigOrSmall As Boolean, ByVal oIChooseIcon As IChooseIcon)
        m_ImageList = oImageList
        m_BigOrSmall = BigOrSmall
        m_IChooseIcon = oIChooseIcon
        lvwImages.Dock = DockStyle.Fill
        lvwImages.MultiSelect = False
        lvwImages.LargeImageList = oImageList.SysImageList
        For i As Integer = 0 To oImageList.UBound
            lvwImages.Items.Add(oImageList.Keys(i), oImageList.Keys(i), oImageList.Keys(i))
        Next
        Controls.Add(lvwImages)
        Text = "选择图标"
        StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Sub lvwImages_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwImages.DoubleClick
        If lvwImages.SelectedItems.Count = 0 Then Exit Sub
        Dim oImageData As New CImageData
        oImageData.Index = lvwImages.SelectedItems(0).Index
        oImageData.Key = lvwImages.SelectedItems(0).Name
        oImageData.Image = m_ImageList.Item(oImageData.Key)
        If m_IChooseIcon IsNot Nothing Then m_IChooseIcon.SetIcon(oImageData, m_BigOrSmall)
        Close()
    End Sub
End Class
