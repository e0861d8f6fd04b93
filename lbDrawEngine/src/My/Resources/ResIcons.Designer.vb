Option Strict On
Option Explicit On


Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class ResIcons

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("lbDrawEngine.ResIcons", GetType(ResIcons).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property AddNew() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("AddNew", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property ArrisIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ArrisIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property AttachedFileIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("AttachedFileIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property Cell() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Cell", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend Shared ReadOnly Property CellPopupMenu() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CellPopupMenu", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property CheckBoxChecked() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckBoxChecked", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property CheckBoxCheckedDisable() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckBoxCheckedDisable", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property CheckBoxCheckedSel() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckBoxCheckedSel", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property CheckBoxUnChecked() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckBoxUnChecked", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property CheckBoxUnCheckedDisable() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckBoxUnCheckedDisable", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property CheckBoxUnCheckedSel() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckBoxUnCheckedSel", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property ClassIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ClassIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property clear() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("clear", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property CodeHelperIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CodeHelperIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property ColumnHeader() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ColumnHeader", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend Shared ReadOnly Property ColumnResize() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ColumnResize", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend Shared ReadOnly Property ConnectorArrow() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ConnectorArrow", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property ConnectorEx() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ConnectorEx", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property ConnectorIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ConnectorIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property ContainerIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ContainerIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property copy() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("copy", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property CopyEx() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("CopyEx", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend Shared ReadOnly Property cut() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("cut", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property DataGridView() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DataGridView", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property DeleteCol() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DeleteCol", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property DeleteRow() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DeleteRow", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property EllipseIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("EllipseIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorProvider() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ErrorProvider", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property FieldIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FieldIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property FieldIconSel() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FieldIconSel", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property FriendIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FriendIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property FriendIconV() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FriendIconV", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property Generalization() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Generalization", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property GridIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("GridIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property HiddenColumnResize() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("HiddenColumnResize", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend Shared ReadOnly Property HiddenRowResize() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("HiddenRowResize", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend Shared ReadOnly Property ImageButton() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ImageButton", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property InsertCol() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("InsertCol", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property InsertRow() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("InsertRow", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property InterfaceIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("InterfaceIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property LineIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("LineIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property LinkLabelIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("LinkLabelIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property ListIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ListIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property MessageIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("MessageIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property Move() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Move", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend Shared ReadOnly Property MoveShapeA() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("MoveShapeA", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend Shared ReadOnly Property MoveShapeB() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("MoveShapeB", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend Shared ReadOnly Property NoMove() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("NoMove", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend Shared ReadOnly Property NoteIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("NoteIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property PackageIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PackageIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property paste() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("paste", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property PictureIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PictureIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property PrimaryFieldIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PrimaryFieldIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property PRINT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PRINT", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property PrivateIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PrivateIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property PrivateIconV() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PrivateIconV", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property properties() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("properties", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property ProtectedIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ProtectedIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property ProtectedIconV() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ProtectedIconV", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property PublicIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PublicIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property PublicIconV() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PublicIconV", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property RealizeIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RealizeIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property RectangleIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RectangleIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property Recycle() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Recycle", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property Redo() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Redo", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property RichTextBoxIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RichTextBoxIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property RoleIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RoleIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property RootIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RootIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property RoundedRectIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RoundedRectIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property RowErrorProvider() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RowErrorProvider", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property RowHeader() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("RowHeader", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend Shared ReadOnly Property RowIndicatorIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RowIndicatorIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property RowResize() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("RowResize", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend Shared ReadOnly Property SAVE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SAVE", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property SaveAll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SaveAll", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property SelectIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SelectIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property SelfMessageIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SelfMessageIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property SortDown() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SortDown", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property SortUp() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SortUp", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property StockMinuteLine() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("StockMinuteLine", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property SysPackageIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SysPackageIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property TableIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("TableIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property TblLayoutPanel() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("TblLayoutPanel", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property TextBoxIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("TextBoxIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property ToolBoxIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ToolBoxIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property Undo() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Undo", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property UsecaseIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("UsecaseIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property VirtualAnchor() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("VirtualAnchor", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property VirtualConnector() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("VirtualConnector", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
    End Class
End Namespace
