' Enumerations of the VIP card library. Where the callers name one member under several names,
' the names stand as aliases of one value; names that mean different things keep their own value.

''' <summary>Database engine the program runs on (TVersionInfo.gDatabaseType); numbered as lbDataAccessHelper.Common's.</summary>
Public Enum lbeDBEngine
    Firebird = 0
    SqlServer = 1
    Mssql = SqlServer
    ADO = 2
End Enum

''' <summary>Role of this build (TVersionInfo.gSoftwareType).</summary>
Public Enum lbeSoftwareType
    Server = 0
    CLient = 1
    Table = 2
    Solf = 3
    It = 4
    SoftWare_VIPCard = 5
End Enum

''' <summary>Single-PC or multi-client installation (TVersionInfo.gSupportMode).</summary>
Public Enum lbeSupportMode
    SingleClient = 0
    SingleUser = SingleClient
    smSingle = SingleClient
    MultiClient = 1
    SQLDMO = 2
End Enum

''' <summary>Where the build runs: at the user's site, as the user's client, or at an agent.</summary>
''' <summary>Numbered as lbDataAccessHelper.Common.lbeRunEnvironment, which the upgrade tool assigns.</summary>
Public Enum lbeRunEnvironment
    UserClient = 0
    Agent = 1
    USERProgram = 2
End Enum

''' <summary>What CMainMenuCreator.AddMenus leaves out.</summary>
Public Enum lbeMainMenuCreateOption
    None = 0
    ExcludeShortCut = 1
End Enum

Namespace Enums

    Public Enum lbeYesNo
        No = 0
        lbeNo = No
        Yes = 1
        lbeYes = Yes
        ynYes = Yes
        eYes = Yes
        lbYes = Yes
        lbgYes = Yes
        是 = Yes
        SetValue = Yes
    End Enum

    Public Enum lbeState
        Enabled = 0
        Active = Enabled
        eAccept = Enabled
        Disabled = 2
        InActive = Disabled
        eStop = Disabled
        Locked = 1
    End Enum

    Public Enum lbeUserGroupType
        lbgrInsideSuperAdministrator = 0
        SystemAdministrator = 1
        ugtAdmin = SystemAdministrator
        lbgrBranchAdministrator = 2
        ShopOwner = 3
        ugtAssetManager = 4
        ugtSuperStock = 5
    End Enum

    Public Enum lbeButtonImageSizeType
        Small = 0
        Image16 = Small
        Small16 = Small
        Size16X16 = Small
        SmallIcon = Small
        prSmall = Small
        bistSmall = Small
        lbButtonImageSize16 = Small
        SmallSize = Small
        Normal = 1
        NormalSize = Normal
        btMiddleIcon = Normal
        Large24X24Image = Normal
        [Default] = Normal
        Large = 2
        ibSizeLarge = Large
        m28X28 = Large
    End Enum

    Public Enum lbeCreateButtonMode
        AddAll = 0
        SplitButtonSimpleStyle = 2
    End Enum

    Public Enum lbeLogOpType
        Other = 0
        SalesOp = 1
        Consume = 2
        ConsumeAndIn = 3
        MemberStoreMoney = 4
        MemberJiCi = 5
        会员退货 = 6
        lotMemberSign = 7
        QuickAddMemberScore = 8
        QuickUseMemberScore = 9
        QuickMemberUseValue = 10
        change_product_inventory = 11
        Modify = 12
        ConfigLists = 13
        ExecTask = 14
    End Enum

    Public Enum lbeRegState
        Unconfirm = 0
        Testing = 1
        NormalDay = 2
        HasRegistered = 3
        Stopped = 4
        Obsoleted = 5
    End Enum

    ''' <summary>Copy of VIPCardIcons.lbeMenuImgList by value (TAppService converts by number).</summary>
    Public Enum lbeMenuImgList As Byte
        AllIcons
        ProductCateg
        NormalTreeView
        UserShopTree
        ProductTree
        UserState
        UserIntroducer
        ShopTree
        ImagesList_24 = AllIcons
        CatgTreeImgList = ProductCateg
        MenuImgList_16 = AllIcons
        Card_imagelist = UserState
        imlAniBigIcon = AllIcons
    End Enum

    ''' <summary>Copy of VIPCardIcons.lbeMenuItemIcon by value (TAppService converts by number).</summary>
    Public Enum lbeMenuItemIcon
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

    Public Enum lbeAutoStoreValRuleFilter
        CompletedRuleStoreVal = 0
    End Enum

    ''' <summary>Paper of a print category (Sys_PrinterSetup.PaperType); Custom takes the page width and height.</summary>
    Public Enum lbePaperType
        A4 = 0
        A5 = 1
        B5 = 2
        Letter = 3
        Custom = 4
    End Enum

    ''' <summary>Type of a product category (Prod_ProductCategory.CategoryType): normal (the data's 0) or timed (计时项目, billed by its rules, no stock).</summary>
    Public Enum lbeCategoryType
        Normal = 0
        OverTime = 1
    End Enum

    Public Enum lbeCheckOpenMode
        CheckOpen = 0
    End Enum

    Public Enum lbeCheckOutFormOpion
        cofoTreeView = 0
        cofoKeyList = 1
        PureNumberMemberBarCodeAndProductBarCode = 2
        两路服务员账目明细 = 3
        两路服务员账目明细结单 = 4
    End Enum

    Public Enum lbeElectronicScaleMode
        NoScaleUsed = 0
    End Enum

    Public Enum lbeFormSizeType
        SearchForm = 0
        lbnWeb1024Size = 1
        FS6 = 2
        Medium = 3
    End Enum

    Public Enum lbeHardwareType
        LPT = 0
        串口 = 1
        ComputerHardware = LPT
        ht_LPT = LPT
    End Enum

    Public Enum lbeLoadProductOption
        None = 0
        CategIDOnly = 1
        Categories = 2
        SpecialProductsSet = 3
        All = 4
        AllProducedInStore = 5
        AllWithGoodsMarkCountNominal = 6
        CategoriesOnly = 7
        ddicProductAndTherapy = 8
    End Enum

    Public Enum lbeLookupFormLookupForType
        LookupIntroducer = 0
    End Enum

    Public Enum lbeMemberState
        LostMember = 2
        DisableMember = 1
        lbnMSLocked = 1
        lbnMSLost = 2
    End Enum

    Public Enum lbeMemberStoreMode
        快捷筐值 = 0
        批量充值 = 1
    End Enum

    Public Enum lbeMemberType
        All = 0
        Member = 1
        Guest = 2
        mtNormal = 3
        PotentialMember = Guest
        mtAll = All
        mtMember = Member
        AllMember = All
        ClientMember = Member
    End Enum

    Public Enum lbeMgFeeDeductType
        year = 0
        weekAndDay = 1
        day = 2
        monthAndDay = 3
        month = 4
    End Enum

    Public Enum lbeMsgTemplateType
        Sys = 5
        NormalMsgTemplate = 1
        General = 2
        CardMsgTemplate = 3
        Member = 4
    End Enum

    Public Enum lbeNetGridColumnType
        cmBoolColumn = 0
    End Enum

    Public Enum lbePrinterCateg
        DefaultReceiptPrinter = 0
        Sales = 1
        DefaultPrinter = 2
        PurchasePrinter = 3
        ChartDocument = 4
        言标汇总表 = 5
        Categ_Common = 6
        表格打印 = 7
        单据打印 = 8
        SalePrinter = Sales
        图表打印 = ChartDocument
        Categ_Chart = ChartDocument
        消费小票 = Sales
    End Enum

    Public Enum lbeProductState
        Available = 0
        [Using] = 0
        psNormal = 0
    End Enum

    Public Enum lbeProductViewMode
        All = 0
        Unknown = 1
        通用消费项目 = 2
        pvmSalesView = 3
        Normal = 4
        multList = 5
        vmGrid = 6
        eOutDesignSelectionOnly = 7
        GridViewMode = 8
        [Type] = 9
        AllView = All
        lbViewAllProduct = All
        prNormal = Normal
        tProductAll = All
    End Enum

    Public Enum lbePurchOrderType
        None = 0
        Order = 1
        AddNew = Order
        Adjust = 3
        Returnment = 4
        AdjustOut = 5
        AdjustIn = 6
        eOutStockBoom = 7
        eInStockBoom = Order
        ddicRefundPurchOrder = Returnment
        采购单 = Order
        PurchaseAdjustmentOrder = Adjust
        PurchAdjustment = Adjust
        RebatesReturnOrder = Returnment
        ddicReceiptPurchOrder = Order
        调整单 = Adjust
    End Enum

    Public Enum lbePurchPayType
        eCash = 0
        ddicPurchCashPayout = 1
        VendorPay = 2
    End Enum

    Public Enum lbePwdMode
        普通密码验证 = 0
        分级验证 = 1
        SecurityVerifyPwdFrm = 2
        VerifyPwdExFrm = 3
    End Enum

    Public Enum lbeSEImageType
        Table = 0
    End Enum

    Public Enum lbeSalesOrderType
        eCardRenew = 0
        simInitStock = 1
        smStockUpdate = 2
        smMemberStorePoint = 3
        smInvestment = 4
        smClosingInvestment = 5
        退货单 = 6
        退款单 = 7
        SingleSuspend = 8
        Consume = 9
        SaleCard = 10
        ChargePoint = 11
        eMemberExchange = 12
        计次消费单 = 13
        smCountConsume = 计次消费单
        smMemberStoredValue = ChargePoint
        smSoldCard = SaleCard
        消费单 = Consume
        smSalesOrder = Consume
        充值 = ChargePoint
        消费小票 = Consume
        会员充次小票 = smMemberStorePoint
        会员充值小票 = ChargePoint
        会员充值开卡小票 = SaleCard
    End Enum

    Public Enum lbeSearchLineType
        eCondition = 0
        eNoCondition = 1
        lb1 = eCondition
        lb0 = eNoCondition
    End Enum

    Public Enum lbeSex
        Male = 0
        Female = 1
    End Enum

    Public Enum lbeShopDataOpType
        Increase = 0
        DeleteData = 1
        Decrease = 2
        AddData = Increase
    End Enum

    Public Enum lbeShopDataType
        Score = 0
        AllShop = 1
        Money = 2
        stInRangeData = 3
        stExceptionData = 4
        stUnModifyData = 5
        DirectShop = 6
        sdUnknown = 7
        lbsdStoredMsgCount = 8
        lbsdStoredValueAmount = Money
        Integral = Score
        lbsdStoredScoreQty = Score
    End Enum

    Public Enum lbeStorePoint
        SCSPT_VIPMsgCount = lbeShopDataType.lbsdStoredMsgCount
    End Enum

    ''' <summary>Reasons of a balance change that no order type names: ReasonID also holds order types (lbeSalesOrderType), so these come after them.</summary>
    Public Enum lbeStoredValReasonID
        MemberOp_AddScore = 100
        MemberOp_AddZeroScore = 101
        MemberOp_AddStoredVal = 102
        MemberOp_AddZeroStoredVal = 103
        MemberOp_AutoUpgrade = 104
        MemberOp_SendCount = 105
        礼品兑换 = 106
        sr_Point = MemberOp_AddScore
        sr_StoredVal = MemberOp_AddStoredVal
        会员升级 = MemberOp_AutoUpgrade
    End Enum

    Public Enum lbeTableType
        Member = 0
        Consumption = 1
        Product = 2
    End Enum

    Public Enum lbeUserSearchType
        VIPMemberUser = 0
        lb_usrSearch = 1
        MemberSearch = 2
    End Enum

    Public Enum lbeVendorType
        Supplier = 0
        eBarGoodsVendor = 1
        lbgReceiptVendor = 2
        Purchase = 3
        LogisticsVendor = 4
        Normal = 5
    End Enum

    Public Enum lbeWorkerEnquiryType
        wetSales = 0
        搜索全部 = 1
        Combined = 2
        点钟会员 = 3
        SalesWorker = wetSales
    End Enum
End Namespace
