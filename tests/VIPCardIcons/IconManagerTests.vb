Imports VIPCardIcons

Public Class IconManagerTests
    ' Every icon the resources declare loads, and the manager's lists, menu icons and special icons
    ' hand out the images their callers name.
    <Fact>
    Public Sub IconManagerHandsOutEveryImage()
        Dim oProps = GetType(IconManager).Assembly.GetType("VIPCardIcons.My.Resources.Resources").GetProperties().Where(Function(p) p.PropertyType Is GetType(Icon))
        Assert.Equal(209, oProps.Count)
        For Each p In oProps
            Assert.IsType(Of Icon)(p.GetValue(Nothing))
        Next
        Dim oMgr As New IconManager
        Assert.NotNull(oMgr.LargeImages("会员登记.ico"))
        Assert.NotNull(oMgr.MiddleImages.SafeGetImage(0))
        Assert.NotNull(oMgr.SmallImages("商品小.ico"))
        Assert.Equal(oMgr.LargeImages.Count, oMgr.LargeImages.SysImageList.Images.Count)
        Assert.NotNull(oMgr.MenuItemIcons.GetImage(lbeMenuItemIcon.Save))
        Assert.NotNull(oMgr(lbeIconSize.Big))
        Assert.NotNull(oMgr.SpecialIcons.ExitIcon(lbeIconSize.Middle))
        Assert.Null(oMgr.SpecialIcons.ExitIcon(lbeIconSize.Small))
        Assert.NotNull(oMgr.CompanyImage)
    End Sub
End Class
