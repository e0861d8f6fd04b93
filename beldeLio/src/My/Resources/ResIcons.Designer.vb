Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Class ResIcons
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("beldeLio.ResIcons", GetType(ResIcons).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property AddNew() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("AddNew", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Cell() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Cell", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend Shared ReadOnly Property CellPopupMenu() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CellPopupMenu", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CheckBoxChecked() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckBoxChecked", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CheckBoxCheckedDisable() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckBoxCheckedDisable", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CheckBoxCheckedSel() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckBoxCheckedSel", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CheckBoxUnChecked() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckBoxUnChecked", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CheckBoxUnCheckedDisable() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckBoxUnCheckedDisable", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CheckBoxUnCheckedSel() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckBoxUnCheckedSel", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property clear() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("clear", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ColumnHeader() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ColumnHeader", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend Shared ReadOnly Property ColumnResize() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ColumnResize", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend Shared ReadOnly Property copy() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("copy", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CopyEx() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("CopyEx", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend Shared ReadOnly Property cut() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("cut", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteCol() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DeleteCol", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DeleteRow() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DeleteRow", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ErrorProvider() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ErrorProvider", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property HiddenColumnResize() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("HiddenColumnResize", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend Shared ReadOnly Property HiddenRowResize() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("HiddenRowResize", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend Shared ReadOnly Property InsertCol() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("InsertCol", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InsertRow() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("InsertRow", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Move() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Move", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend Shared ReadOnly Property No() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("No", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend Shared ReadOnly Property NodeLeaf() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("NodeLeaf", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Package() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Package", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PackageExpanded() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PackageExpanded", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property paste() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("paste", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property properties() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("properties", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RowErrorProvider() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RowErrorProvider", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RowHeader() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("RowHeader", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend Shared ReadOnly Property RowIndicatorIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RowIndicatorIcon", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RowResize() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("RowResize", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend Shared ReadOnly Property SortDown() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SortDown", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SortUp() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SortUp", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
    End Class
End Namespace
