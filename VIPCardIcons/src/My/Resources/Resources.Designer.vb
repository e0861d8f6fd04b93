Namespace My.Resources
    
    '''<summary>
    '''  用於查詢當地語系化字串等的強型別資源類別
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Public Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  傳回這個類別使用的、已快取的 ResourceManager 執行個體。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("VIPCardIcons.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  覆寫目前執行緒的 CurrentUICulture 屬性，對象是所有
        '''  使用這個強型別資源類別的資源查閱。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property A() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("A", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property addnew() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("addnew", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property B() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("B", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property C() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("C", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property chart_pie() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("chart_pie", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property clear() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("clear", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property ComboxDown() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ComboxDown", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property Config() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Config", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property copy() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("copy", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property cut() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("cut", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property D() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("D", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property Delete() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Delete", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property E() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("E", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property emblem_favorite_2() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("emblem_favorite_2", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property emblem_important_red() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("emblem_important_red", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property emblem_notice() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("emblem_notice", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property emblem_question_red() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("emblem_question_red", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property Enquiry() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Enquiry", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property F() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("F", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property friendicon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("friendicon", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property G() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("G", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property Gift() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Gift", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property go_down() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("go_down", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property group() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("group", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property interfaceicon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("interfaceicon", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property locked() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("locked", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property LtdBig() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("LtdBig", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property LtdMid() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("LtdMid", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property LtdSmall() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("LtdSmall", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property LtdTitle() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("LtdTitle", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property message() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("message", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property Modify() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Modify", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property NodeLeaf() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("NodeLeaf", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property Package() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Package", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property paste() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("paste", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property POS() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("POS", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property POS中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("POS中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property Print() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Print", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property privateicon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("privateicon", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property Product() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Product", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property properties() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("properties", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property protectedicon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("protectedicon", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property Recycle() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Recycle", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property redo() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("redo", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property RootPackage() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RootPackage", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property Save() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Save", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property SaveAll() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SaveAll", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property Search() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Search", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property services() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("services", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property Shop() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Shop", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property SortAsc() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SortAsc", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property spProduct() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("spProduct", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property spreadsheet() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("spreadsheet", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property StateStartIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("StateStartIcon", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property StateStopIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("StateStopIcon", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property TotalIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("TotalIcon", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property undo() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("undo", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property User() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("User", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property user_new() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("user_new", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property UserPassword() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("UserPassword", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property view_list_iconB() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("view_list_iconB", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property view_list_treeA() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("view_list_treeA", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property view_list_treeB() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("view_list_treeB", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property view_listA() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("view_listA", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property x_office_spreadsheet() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x_office_spreadsheet", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 业务中心() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("业务中心", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 业务中心中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("业务中心中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 主页中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("主页中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 主页大() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("主页大", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 产品中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("产品中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 产品大() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("产品大", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 产品套餐设置() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("产品套餐设置", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 产品小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("产品小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 产品折扣中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("产品折扣中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 产品折扣小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("产品折扣小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 产品类别设置() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("产品类别设置", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 产品类别设置小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("产品类别设置小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 仓库调拨() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("仓库调拨", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 会员信息() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("会员信息", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 会员充值() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("会员充值", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 会员充值rpt() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("会员充值rpt", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 会员充值中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("会员充值中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 会员充次() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("会员充次", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 会员充次中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("会员充次中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 会员充次小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("会员充次小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 会员列表2() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("会员列表2", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 会员文档() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("会员文档", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 会员登记() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("会员登记", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 会员等级() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("会员等级", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 会员管理() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("会员管理", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 会员管理中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("会员管理中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 会员管理小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("会员管理小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 供应商档案() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("供应商档案", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 信息中心() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("信息中心", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 信息中心中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("信息中心中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 停止() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("停止", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 储值扣除() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("储值扣除", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 储值扣除中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("储值扣除中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 储值换现金() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("储值换现金", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 储值换现金中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("储值换现金中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 储值换现金小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("储值换现金小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 列表图标() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("列表图标", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 删除数据() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("删除数据", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 刷新中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("刷新中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 刷新大() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("刷新大", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 刷新小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("刷新小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 加盟店小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("加盟店小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 升级设置() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("升级设置", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 单位维护() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("单位维护", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 单位维护小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("单位维护小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 单据撤消rpt() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("单据撤消rpt", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 单据管理() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("单据管理", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 参数设置() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("参数设置", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 参数设置中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("参数设置中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 参数设置小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("参数设置小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 员工提成设置() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("员工提成设置", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 员工档案() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("员工档案", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 商品分类() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("商品分类", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 商品小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("商品小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 商品档案() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("商品档案", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 商品档案中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("商品档案中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 套餐小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("套餐小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 定时提醒() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("定时提醒", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 客户档案() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("客户档案", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 导航() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("导航", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 导航中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("导航中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 帮助中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("帮助中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 帮助大() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("帮助大", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 库存查询() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("库存查询", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 库存盘点() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("库存盘点", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 库存管理() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("库存管理", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 库存管理中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("库存管理中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 库存管理小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("库存管理小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 店面设置() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("店面设置", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 店面设置小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("店面设置小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 开钱箱中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("开钱箱中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 开钱箱小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("开钱箱小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 当日提醒() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("当日提醒", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 当日提醒中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("当日提醒中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 当日提醒小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("当日提醒小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 快速消费() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("快速消费", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 快速消费中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("快速消费中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 快速积分() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("快速积分", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 快速积分中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("快速积分中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 快速积分小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("快速积分小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 打印设置() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("打印设置", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 打印设置小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("打印设置小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 执行() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("执行", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 扩展字段() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("扩展字段", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 抹零中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("抹零中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 抹零小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("抹零小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 换班() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("换班", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 换班中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("换班中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 换班小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("换班小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 数据备份() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("数据备份", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 日期数据() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("日期数据", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 服务与支持() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("服务与支持", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 权限设置() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("权限设置", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 消费收银() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("消费收银", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 消费收银中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("消费收银中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 消费明细rpt() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("消费明细rpt", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 消费积分() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("消费积分", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 消费项目() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("消费项目", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 清空数据() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("清空数据", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 特价商品小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("特价商品小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 特价小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("特价小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 生日提醒() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("生日提醒", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 用户Folder小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("用户Folder小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 用户列表() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("用户列表", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 用户列表中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("用户列表中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 登录日志() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("登录日志", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 短信发送rpt() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("短信发送rpt", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 短信平台() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("短信平台", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 短信模板() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("短信模板", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 礼品信息() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("礼品信息", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 礼品信息中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("礼品信息中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 礼品信息小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("礼品信息小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 积分兑换() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("积分兑换", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 积分兑换rpt() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("积分兑换rpt", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 积分扣除() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("积分扣除", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 积分扣除中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("积分扣除中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 积分扣除小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("积分扣除小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 积分折扣() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("积分折扣", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 积分折扣中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("积分折扣中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 积分折扣小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("积分折扣小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 积分换储值() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("积分换储值", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 积分换储值中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("积分换储值中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 积分换储值小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("积分换储值小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 积分换礼品() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("积分换礼品", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 积分换礼品中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("积分换礼品中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 积分记录rpt() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("积分记录rpt", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 系统维护() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("系统维护", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 系统维护中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("系统维护中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 系统维护小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("系统维护小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 系统设置() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("系统设置", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 结帐收入rpt() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("结帐收入rpt", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 统计分析() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("统计分析", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 统计分析中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("统计分析中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 统计分析小() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("统计分析小", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 统计报表() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("统计报表", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 统计报表中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("统计报表中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 计次消费() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("计次消费", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 计次消费中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("计次消费中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 退出中() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("退出中", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 退出大() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("退出大", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 采购付款() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("采购付款", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 采购进货() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("采购进货", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 采购退货() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("采购退货", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  查詢 System.Drawing.Icon 類型之當地語系化的資源。
        '''</summary>
        Public ReadOnly Property 顾客退货() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("顾客退货", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
