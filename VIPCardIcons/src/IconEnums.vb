#Region "Definitions of enumerations"

Public Interface IChooseIcon
    'Sets the icon to current Value.
    Sub SetIcon(ByVal oImageData As CImageData, ByVal BigOrSmall As Boolean)
End Interface ' IChooseIcon

''' <summary>
''' Stored as Byte; Small, Middle and Big are 0, 1 and 2.
''' </summary>
Public Enum lbeIconSize As Byte
    Small
    Middle
    Big
End Enum

' Specifies the ImageLists
Public Enum lbeMenuImgList As Byte

    ''' <summary>
    ''' Values run from 0 to 7 in declaration order. Inserting a member shifts every later value.
    ''' </summary>
    AllIcons
    ProductCateg
    NormalTreeView
    UserShopTree
    ProductTree
    UserState
    UserIntroducer
    ShopTree

End Enum

' Specifies the icons used for the items of a VBMenu object.
Public Enum lbeMenuItemIcon
    ''' <summary>
    ''' Values are implicit from None = 0, so inserting or reordering members changes the number of
    ''' every later member.
    ''' </summary>
    None
    AddNew
    Clear
    Config
    Copy
    Cut
    Delete
    FriendIcon
    Group
    InterfaceIcon
    Modify
    NodeLeaf
    Package
    Paste
    Print
    PrivateIcon
    Properties
    ProtectedIcon
    Redo
    RootPackage
    Save
    SaveAll
    GoBack
    GoPrevious
    StateStart
    StateStop
    Locked
    TotalIcon
    view_list_treeA
    view_listA
    Undo
    User
    Shop
    Product
    Enquiry
    Message
    SpecialProduct
    SortAsc
    ProductFld
    ProductSetFld
    SpecialProductFld
    UserFolder
    JoinedShop

End Enum

#End Region ' Definitions of enumerations.
