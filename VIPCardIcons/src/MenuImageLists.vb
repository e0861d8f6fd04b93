' Two TImageList subclasses that register bitmap resources under string keys in the inherited
' m_KeyList and hand them out as images or ready-made ImageLists. MenuItemIconList turns each
' lbeMenuItemIcon value into a lowercase key through GetImageKey. It builds 16 by 16 ImageLists
' per lbeMenuImgList category on demand and caches them in m_ImgLists. While it fills them,
' pAddIcon records each icon's position in m_KeyIdxDict, so ImgKeyToImageIdx only returns a real
' index after GetImageList or CreateImageList has built the list in question. MiddleImageList
' registers 32 by 32 images under literal keys and supplies lettered badge images for small
' numbers.
Imports System.Drawing
Imports System.Collections.Generic
Imports System.Windows.Forms
Public Class MenuItemIconList
    Inherits TImageList

    ''' <summary>
    ''' Category lists already built by GetImageList, so each category is filled only once. This
    ''' object disposes them in Dispose, so callers must not dispose a returned list themselves.
    ''' </summary>
    Private m_ImgLists As New SortedList(Of lbeMenuImgList, ImageList)
    ''' <summary>
    ''' Maps "&lt;list value&gt;_&lt;icon value&gt;" to the icon's index inside that list. Both
    ''' enums are concatenated as their numeric values, e.g. list 3 and icon 12 give "3_12". The
    ''' only writer is pAddIcon.
    ''' </summary>
    Private m_KeyIdxDict As New Dictionary(Of String, Integer)
    Public Sub New(ByVal oIconMgr As IconManager)
        MyBase.New(oIconMgr)
        ' Each bitmap is stored under the exact key GetImageKey returns for its enum value, so
        ' GetImage and pAddIcon can find it again. Editing a key in GetImageKey therefore moves
        ' both sides together.
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.AddNew), My.Resources.addnew.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.Clear), My.Resources.clear.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.Config), My.Resources.Config.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.Copy), My.Resources.copy.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.Cut), My.Resources.cut.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.Delete), My.Resources.Delete.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.FriendIcon), My.Resources.friendicon.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.Group), My.Resources.group.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.InterfaceIcon), My.Resources.interfaceicon.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.Modify), My.Resources.Modify.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.NodeLeaf), My.Resources.NodeLeaf.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.Package), My.Resources.Package.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.Paste), My.Resources.paste.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.Print), My.Resources.Print.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.PrivateIcon), My.Resources.privateicon.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.Properties), My.Resources.properties.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.ProtectedIcon), My.Resources.protectedicon.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.Redo), My.Resources.redo.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.RootPackage), My.Resources.RootPackage.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.Save), My.Resources.Save.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.SaveAll), My.Resources.SaveAll.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.Locked), My.Resources.locked.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.StateStart), My.Resources.StateStartIcon.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.StateStop), My.Resources.StateStopIcon.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.TotalIcon), My.Resources.TotalIcon.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.view_list_treeA), My.Resources.view_list_treeA.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.view_listA), My.Resources.view_listA.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.Undo), My.Resources.undo.ToBitmap)

        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.User), My.Resources.User.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.Shop), My.Resources.店面设置小.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.Product), My.Resources.Product.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.Enquiry), My.Resources.Enquiry.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.Message), My.Resources.message.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.SpecialProduct), My.Resources.特价商品小.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.SortAsc), My.Resources.SortAsc.ToBitmap)

        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.ProductFld), My.Resources.商品小.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.ProductSetFld), My.Resources.套餐小.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.SpecialProductFld), My.Resources.特价小.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.UserFolder), My.Resources.用户Folder小.ToBitmap)
        m_KeyList.Add(GetImageKey(lbeMenuItemIcon.JoinedShop), My.Resources.加盟店小.ToBitmap)

        ' Merges in the icon manager's small images after the menu icons. Keys registered above
        ' take precedence because a duplicate key is skipped, not overwritten.
        Dim oList As SmallImageList = oIconMgr.SmallImages
        Dim nI As Integer, sKey As String
        ' UBound is used as the inclusive last index, and Keys and Values are read in parallel by
        ' the same position.
        For nI = 0 To oList.UBound
            sKey = oList.Keys(nI)
            If Not m_KeyList.ContainsKey(sKey) Then m_KeyList.Add(sKey, oList.Values(nI))
        Next

        oList = Nothing
    End Sub

    ''' <summary>
    ''' Returns the lookup key for a menu icon, which is lowercase and usually ends in ".ico". Any
    ''' enum value without a case returns an empty string, and pAddIcon treats that as "skip this
    ''' icon".
    ''' </summary>
    Public Function GetImageKey(ByVal eMenuItemIcon As lbeMenuItemIcon) As String
        Dim sKey As String = ""
        Select Case eMenuItemIcon
            Case lbeMenuItemIcon.AddNew
                sKey = "addnew.ico"
            Case lbeMenuItemIcon.Clear
                sKey = "clear.ico"
            Case lbeMenuItemIcon.Config
                sKey = "config.ico"
            Case lbeMenuItemIcon.Copy
                sKey = "copy.ico"
            Case lbeMenuItemIcon.Cut
                sKey = "cut.ico"
            Case lbeMenuItemIcon.Delete
                sKey = "delete.ico"
            Case lbeMenuItemIcon.FriendIcon
                sKey = "friendicon.ico"
            Case lbeMenuItemIcon.Group
                sKey = "group"
            Case lbeMenuItemIcon.InterfaceIcon
                sKey = "interfaceicon.ico"
            Case lbeMenuItemIcon.Modify
                sKey = "modify.ico"
            Case lbeMenuItemIcon.NodeLeaf
                sKey = "nodeleaf.ico"
            Case lbeMenuItemIcon.Package
                sKey = "package.ico"
            Case lbeMenuItemIcon.Paste
                sKey = "paste.ico"
            Case lbeMenuItemIcon.Print
                sKey = "print.ico"
            Case lbeMenuItemIcon.PrivateIcon
                sKey = "privateicon.ico"
            Case lbeMenuItemIcon.Properties
                sKey = "properties.ico"
            Case lbeMenuItemIcon.ProtectedIcon
                sKey = "protectedicon.ico"
            Case lbeMenuItemIcon.Redo
                sKey = "redo.ico"
            Case lbeMenuItemIcon.RootPackage
                sKey = "rootpackage.ico"
            Case lbeMenuItemIcon.Save
                sKey = "save.ico"
            Case lbeMenuItemIcon.SaveAll
                sKey = "saveall.ico"
            ' GoBack and GoPrevious have keys but no bitmap is registered for them above. GetImage
            ' finds them only if the icon manager's small-image list supplies the same key.
            Case lbeMenuItemIcon.GoBack
                sKey = "goback.ico"
            Case lbeMenuItemIcon.GoPrevious
                sKey = "goprevious.ico"
            Case lbeMenuItemIcon.Locked
                sKey = "locked.ico"
            Case lbeMenuItemIcon.StateStart
                sKey = "statestart.ico"
            Case lbeMenuItemIcon.StateStop
                sKey = "statestop.ico"
            Case lbeMenuItemIcon.TotalIcon
                sKey = "sotalicon.ico"
            Case lbeMenuItemIcon.view_list_treeA
                ' LCase makes this key "view_list_treea". The constructor stores the bitmap
                ' through this same function, so the two always agree.
                sKey = LCase("view_list_treeA")
            Case lbeMenuItemIcon.view_listA
                sKey = LCase("view_listA")
            Case lbeMenuItemIcon.Undo
                sKey = LCase("Undo")

            Case lbeMenuItemIcon.User
                sKey = LCase("User")
            Case lbeMenuItemIcon.Shop
                sKey = LCase("Shop")
            Case lbeMenuItemIcon.Product
                sKey = LCase("Product")
            Case lbeMenuItemIcon.Enquiry
                sKey = LCase("Enquiry")
            Case lbeMenuItemIcon.Message
                sKey = LCase("Message")
            Case lbeMenuItemIcon.SpecialProduct
                sKey = LCase("SpecialProduct")
            Case lbeMenuItemIcon.SortAsc
                sKey = LCase("SortAsc")

            Case lbeMenuItemIcon.ProductFld
                sKey = LCase("ProductFld")
            Case lbeMenuItemIcon.ProductSetFld
                sKey = LCase("ProductSetFld")
            Case lbeMenuItemIcon.SpecialProductFld
                sKey = LCase("SpecialProductFld")
            Case lbeMenuItemIcon.UserFolder
                ' Returning early gives the same result as assigning sKey and falling through to
                ' the final Return.
                Return LCase("UserFolder")
            Case lbeMenuItemIcon.JoinedShop
                Return LCase("JoinedShop")
            Case Else
                Return ""
        End Select

        Return sKey
    End Function

    ''' <summary>
    ''' Resolves the enum to its key and looks it up in the shared key list. It returns Nothing for
    ''' an enum value without a key and for a key that has no registered bitmap.
    ''' </summary>
    Public Function GetImage(ByVal eMenuItemIcon As lbeMenuItemIcon) As Image
        Dim sKey As String = Me.GetImageKey(eMenuItemIcon)

        If m_KeyList.ContainsKey(sKey) Then
            Return m_KeyList(sKey)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Fixed size for this menu-icon set. MiddleImageList reports 32 by 32 instead.
    ''' </summary>
    Public Overrides ReadOnly Property StdImageSize() As System.Drawing.Size
        Get
            Return New Size(16, 16)
        End Get
    End Property

    ''' <summary>
    ''' AllIcons returns the base list unchanged. The other seven lists below (values 1 to 7) are
    ''' built once, then cached. An unknown value returns Nothing and is not cached.
    ''' </summary>
    Public Function GetImageList(ByVal e As lbeMenuImgList) As ImageList
        If e = lbeMenuImgList.AllIcons Then
            Return MyBase.SysImageList
        ElseIf m_ImgLists.ContainsKey(e) Then
            Return m_ImgLists(e)
        Else
            Select Case e
                Case lbeMenuImgList.ProductCateg
                    ' The list is cached before any icons go in. The order of the pAddIcon calls
                    ' fixes the indices: RootPackage 0, Package 1, NodeLeaf 2, PrivateIcon 3. An
                    ' icon with no registered bitmap is skipped, which shifts every later icon
                    ' down by one.
                    Dim oImgList = MyBase.OnCreateImageList()
                    m_ImgLists.Add(e, oImgList)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.RootPackage)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.Package)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.NodeLeaf)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.PrivateIcon)
                    Return oImgList

                Case lbeMenuImgList.NormalTreeView
                    Dim oImgList = MyBase.OnCreateImageList()
                    m_ImgLists.Add(e, oImgList)
                    ' Indices here are RootPackage 0, Group 1, Package 2. Reordering these calls
                    ' changes the indices that ImgKeyToImageIdx reports for this category.
                    pAddIcon(e, oImgList, lbeMenuItemIcon.RootPackage)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.Group)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.Package)
                    Return oImgList

                Case lbeMenuImgList.UserShopTree
                    Dim oImgList = MyBase.OnCreateImageList()
                    m_ImgLists.Add(e, oImgList)
                    ' Indices here are Package 0, User 1, Shop 2, Group 3. So after this list is
                    ' built, ImgKeyToImageIdx(UserShopTree, "ParentShop") resolves to Shop and
                    ' returns 2.
                    pAddIcon(e, oImgList, lbeMenuItemIcon.Package)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.User)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.Shop)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.Group)
                    Return oImgList

                Case lbeMenuImgList.ProductTree
                    Dim oImgList = MyBase.OnCreateImageList()
                    m_ImgLists.Add(e, oImgList)
                    ' Seven icons in a fixed order, from RootPackage at 0 to SpecialProduct at 6,
                    ' assuming every one has a registered bitmap.
                    pAddIcon(e, oImgList, lbeMenuItemIcon.RootPackage)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.Package)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.Product)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.ProductFld)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.SpecialProductFld)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.ProductSetFld)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.SpecialProduct)
                    Return oImgList
                Case lbeMenuImgList.UserState
                    ' Indices here are StateStart 0, Locked 1, StateStop 2. A "statestart" or
                    ' "statestop" key maps to the matching index.
                    Dim oImgList = MyBase.OnCreateImageList()
                    m_ImgLists.Add(e, oImgList)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.StateStart)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.Locked)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.StateStop)
                    Return oImgList
                Case lbeMenuImgList.UserIntroducer
                    Dim oImgList = MyBase.OnCreateImageList()
                    m_ImgLists.Add(e, oImgList)
                    ' UserFolder is at index 1, so the "usergroup" alias passed to
                    ' ImgKeyToImageIdx also lands on 1.
                    pAddIcon(e, oImgList, lbeMenuItemIcon.Package)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.UserFolder)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.User)
                    Return oImgList
                Case lbeMenuImgList.ShopTree
                    Dim oImgList = MyBase.OnCreateImageList()
                    m_ImgLists.Add(e, oImgList)
                    ' Shop and JoinedShop sit at 1 and 2, so "parentshop" and "childshop" keys
                    ' resolve to distinct icons in this list.
                    pAddIcon(e, oImgList, lbeMenuItemIcon.Package)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.Shop)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.JoinedShop)
                    pAddIcon(e, oImgList, lbeMenuItemIcon.Group)
                    Return oImgList

                ' An unknown category is neither built nor cached, so every call for it returns
                ' Nothing again.
                Case Else
                    Return Nothing
            End Select
        End If
    End Function

    ''' <summary>
    ''' Converts a node-type string to an icon enum, then reads the index pAddIcon recorded for that
    ''' list and icon. It returns -1 if the category list has not been built yet or does not contain
    ''' that icon.
    ''' </summary>
    Public Function ImgKeyToImageIdx(ByVal eImgList As lbeMenuImgList, ByVal sImgKey As String) As Integer
        Dim eIcon As lbeMenuItemIcon = OnImgKeyToImageIdx(sImgKey)
        Dim sIconKey As String = eImgList & "_" & eIcon
        If m_KeyIdxDict.ContainsKey(sIconKey) Then
            Return m_KeyIdxDict(sIconKey)
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' Matching is case-insensitive and several aliases share one icon. Any unrecognised string,
    ''' including an empty one, falls back to NodeLeaf. For example, an unknown key yields 2 in
    ''' ProductCateg but -1 in lists without NodeLeaf.
    ''' </summary>
    Private Function OnImgKeyToImageIdx(ByVal sImgKey As String) As lbeMenuItemIcon
        Select Case LCase(sImgKey)
            Case "user"
                Return lbeMenuItemIcon.User
            Case "group"
                Return lbeMenuItemIcon.Group
            Case "nodeleaf"
                Return lbeMenuItemIcon.NodeLeaf
            Case "package"
                Return lbeMenuItemIcon.Package
            Case "rootpackage"
                Return lbeMenuItemIcon.RootPackage
            Case "shop", "unionshop", "parentshop"
                Return lbeMenuItemIcon.Shop
            Case "joinedshop", "childshop"
                Return lbeMenuItemIcon.JoinedShop
            Case "userfolder", "usergroup"
                Return lbeMenuItemIcon.UserFolder
            Case "productfld", "productfolder"
                Return lbeMenuItemIcon.ProductFld
            Case "productsetfld"
                Return lbeMenuItemIcon.ProductSetFld
            Case "specialproduct"
                Return lbeMenuItemIcon.SpecialProduct
            Case "product"
                Return lbeMenuItemIcon.Product

            Case "statestart"
                Return lbeMenuItemIcon.StateStart
            Case "statestop"
                Return lbeMenuItemIcon.StateStop

            Case Else
                Return lbeMenuItemIcon.NodeLeaf
        End Select
    End Function

    ''' <summary>
    ''' Builds a fresh, uncached list in the order given. Its indices are recorded under the
    ''' AllIcons category, so a later call that places the same icon elsewhere overwrites the
    ''' earlier index. With no arguments, GetUpperBound(0) is -1 and the list comes back empty. The
    ''' list is not in m_ImgLists, so Dispose does not release it and the caller owns it.
    ''' </summary>
    Public Function CreateImageList(ByVal ParamArray eArray() As lbeMenuItemIcon) As ImageList
        Dim oImgList = MyBase.OnCreateImageList()
        Dim nI As Integer
        For nI = 0 To eArray.GetUpperBound(0)
            pAddIcon(lbeMenuImgList.AllIcons, oImgList, eArray(nI))
        Next
        Return oImgList
    End Function

    ''' <summary>
    ''' Adds one icon to the target list if it has a non-empty key and a registered bitmap.
    ''' Otherwise it does nothing and records no index.
    ''' </summary>
    Private Sub pAddIcon(ByVal eImgList As lbeMenuImgList, ByVal oImageList As ImageList, ByVal e As lbeMenuItemIcon)
        Dim sKey As String = Me.GetImageKey(e)
        If Len(sKey) > 0 AndAlso m_KeyList.ContainsKey(sKey) Then
            ' The count is read before Add, so it equals the zero-based position the new image is
            ' about to take.
            Dim nImgIdx As Integer = oImageList.Images.Count
            Dim sIconKey As String = eImgList & "_" & e
            ' The indexer replaces an earlier entry, so a repeated list/icon pair keeps the latest
            ' index.
            m_KeyIdxDict(sIconKey) = nImgIdx
            ' The image is also added under its string key, so controls can address it by ImageKey
            ' as well as by index.
            oImageList.Images.Add(sKey, m_KeyList(sKey))
        End If

    End Sub

    ''' <summary>
    ''' Disposes only the cached category lists and clears the index map. Neither the base
    ''' SysImageList nor lists returned by CreateImageList are disposed here. Afterwards both fields
    ''' are Nothing, so GetImageList for a non-AllIcons category and pAddIcon must not be called
    ''' again.
    ''' </summary>
    Public Sub Dispose()
        If Not m_ImgLists Is Nothing Then
            For Each oImgList As ImageList In m_ImgLists.Values
                oImgList.Dispose()
                oImgList = Nothing
            Next
            m_ImgLists.Clear()
            m_ImgLists = Nothing
        End If

        If Not m_KeyIdxDict Is Nothing Then
            m_KeyIdxDict.Clear()
            m_KeyIdxDict = Nothing
        End If
    End Sub
End Class
''' <summary>
''' Larger 32 by 32 image set registered only under literal string keys. Callers must pass these
''' exact strings when they look images up through the base class.
''' </summary>
Public Class MiddleImageList
    Inherits TImageList

    Public Sub New(ByVal oIconMgr As IconManager)
        MyBase.New(oIconMgr)

        ' These two keys have no ".ico" suffix, unlike the entries below, so a lookup must match
        ' each key exactly as written.
        m_KeyList.Add("view_list_iconB", My.Resources.view_list_iconB.ToBitmap)
        m_KeyList.Add("view_list_treeB", My.Resources.view_list_treeB.ToBitmap)

        m_KeyList.Add("顾客退货.ico", My.Resources.顾客退货.ToBitmap)
        m_KeyList.Add("积分兑换rpt.ico", My.Resources.积分兑换rpt.ToBitmap)
        m_KeyList.Add("计次消费中.ico", My.Resources.计次消费中.ToBitmap)
        m_KeyList.Add("会员充值中.ico", My.Resources.会员充值中.ToBitmap)
        m_KeyList.Add("储值扣除中.ico", My.Resources.储值扣除中.ToBitmap)
        m_KeyList.Add("积分扣除中.ico", My.Resources.积分扣除中.ToBitmap)
        m_KeyList.Add("快速积分中.ico", My.Resources.快速积分中.ToBitmap)
        m_KeyList.Add("导航中.ico", My.Resources.导航中.ToBitmap)
        m_KeyList.Add("业务中心中.ico", My.Resources.业务中心中.ToBitmap)
        m_KeyList.Add("会员管理中.ico", My.Resources.会员管理中.ToBitmap)
        m_KeyList.Add("商品档案中.ico", My.Resources.商品档案中.ToBitmap)
        m_KeyList.Add("库存管理中.ico", My.Resources.库存管理中.ToBitmap)
        m_KeyList.Add("用户列表中.ico", My.Resources.用户列表中.ToBitmap)
        m_KeyList.Add("消费收银中.ico", My.Resources.消费收银中.ToBitmap)
        m_KeyList.Add("积分换礼品中.ico", My.Resources.积分换礼品中.ToBitmap)
        m_KeyList.Add("参数设置中.ico", My.Resources.参数设置中.ToBitmap)
        m_KeyList.Add("积分折扣中.ico", My.Resources.积分折扣中.ToBitmap)
        m_KeyList.Add("统计报表中.ico", My.Resources.统计报表中.ToBitmap)
        m_KeyList.Add("当日提醒中.ico", My.Resources.当日提醒中.ToBitmap)
        m_KeyList.Add("系统维护中.ico", My.Resources.系统维护中.ToBitmap)
        m_KeyList.Add("储值换现金中.ico", My.Resources.储值换现金中.ToBitmap)
        m_KeyList.Add("会员充次中.ico", My.Resources.会员充次中.ToBitmap)
        m_KeyList.Add("积分换储值中.ico", My.Resources.积分换储值中.ToBitmap)
        m_KeyList.Add("统计分析中.ico", My.Resources.统计分析中.ToBitmap)
        m_KeyList.Add("POS中.ico", My.Resources.POS中.ToBitmap)
        m_KeyList.Add("信息中心中.ico", My.Resources.信息中心中.ToBitmap)
        m_KeyList.Add("快速消费中.ico", My.Resources.快速消费中.ToBitmap)

        ' This second group is registered the same way as the first. Keys are literal strings, so
        ' a duplicate or a renamed key here changes what callers find.
        m_KeyList.Add("抹零中.ico", My.Resources.抹零中.ToBitmap)
        m_KeyList.Add("开钱箱中.ico", My.Resources.开钱箱中.ToBitmap)
        m_KeyList.Add("产品折扣中.ico", My.Resources.产品折扣中.ToBitmap)
        m_KeyList.Add("刷新中.ico", My.Resources.刷新中.ToBitmap)
        m_KeyList.Add("产品中.ico", My.Resources.产品中.ToBitmap)
        m_KeyList.Add("礼品信息中.ico", My.Resources.礼品信息中.ToBitmap)
        m_KeyList.Add("退出中.ico", My.Resources.退出中.ToBitmap)
        m_KeyList.Add("换班中.ico", My.Resources.换班中.ToBitmap)
        m_KeyList.Add("主页中.ico", My.Resources.主页中.ToBitmap)
        m_KeyList.Add("帮助中.ico", My.Resources.帮助中.ToBitmap)

    End Sub

    Public Overrides ReadOnly Property StdImageSize() As System.Drawing.Size
        Get
            ' Reported size for this set, twice the 16 by 16 of MenuItemIconList.
            Return New Size(32, 32)
        End Get
    End Property

    ''' <summary>
    ''' Maps 1 to 7 onto the resources A through G. Any other value, including 0 and negatives,
    ''' falls back to A, the same image as 1. ToBitmap creates a new Bitmap on each call, so the
    ''' caller owns the returned image.
    ''' </summary>
    Public Function GetNumberImg(ByVal nNumber As Integer) As Image
        Select Case nNumber
            Case 1
                Return My.Resources.A.ToBitmap
            Case 2
                Return My.Resources.B.ToBitmap
            Case 3
                Return My.Resources.C.ToBitmap
            Case 4
                Return My.Resources.D.ToBitmap
            Case 5
                Return My.Resources.E.ToBitmap
            Case 6
                Return My.Resources.F.ToBitmap
            Case 7
                Return My.Resources.G.ToBitmap
            Case Else
                Return My.Resources.A.ToBitmap
        End Select
    End Function
End Class
