' Models one column of the owning grid: its identity (ID, name, caption, footer), width, state
' flags packed into a bit array, editor and data types, and companion objects that are created
' only on first use (triggers, editor, extended property, property collections). Most setters act
' only when the value really changes, then ask the owning grid to repaint; some also recompute
' header height, column counts or must-values on unbound rows. The editor is chosen from
' EditorType: text boxes and unknown types share the columns collection's default editor, while
' other types get an instance of their own, and a masked date editor takes its mask from
' TextFormat. Write stores the scalar fields in a fixed order followed by three collections, and
' Read must consume them in exactly that order. The Inner and F_ accessors return the raw fields,
' which may be Nothing, whereas the public counterparts create the object on demand.
Namespace lbnCommon

    ''' <summary>
    ''' 列信息
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ColumnInfo
        Implements elriRel.IDraw, IReadWrite

        ''' <summary>
        ''' Fields are assigned directly, so no refresh or recount runs while the column is being
        ''' built; InitValues then applies the defaults that every new column starts with.
        ''' </summary>
        Friend Sub New(ByVal oGrid As NetGrid, ByVal nColumnID As Integer, ByVal sColumnName As String, ByVal sColumnText As String)
            m_Grid = oGrid
            m_ID = nColumnID
            m_Name = sColumnName
            m_Text = sColumnText

            ' Defaults must come after the grid reference is stored, because setting EditorType
            ' may consult m_Grid to fetch its default editor.
            InitValues()
        End Sub

        ''' <summary>
        ''' A shared column with no grid, ID 0 and empty name and caption.
        ''' </summary>
        Public Shared ReadOnly [Default] As New ColumnInfo(Nothing, 0, "", "")

        ''' <summary>
        ''' An empty column whose ID and names come from Read.
        ''' </summary>
        Friend Sub New(ByVal oGrid As NetGrid)
            ' Starts blank; Read later overwrites the ID, name, caption and every other serialized
            ' field.
            Me.New(oGrid, 0, "", "")
        End Sub

        Private Sub InitValues()
            ' Bit 0 is the visibility flag, so a new column starts out visible.
            m_StateArray.BitArray(0) = True
            m_TextFormat = ""
            m_FieldName = ""
            ' Assigned through the property rather than the field, so whenever the value differs
            ' from the current field it builds an editor and repaints the grid.
            EditorType = Enums.NetGridEditorType.TextBox
        End Sub

#Region "变量"
        Private m_ID As Integer
        ''' <summary>
        ''' Minus one means the column is not bound to a data source column; IsBinding tests for any
        ''' value above -1.
        ''' </summary>
        Private m_BindingID As Integer = -1
        Private m_Name As String
        Private m_Text As String
        Private m_FooterText As String
        Private m_Width As Integer
        Private m_Grid As NetGrid
        Private m_Tag As Object

        Private m_AutoSizeMode As Enums.AutoSizeMode
        ''' <summary>
        ''' Bit positions used here: 0 visible, 1 read-only, 3 allow null, 4 value is image count, 5
        ''' primary key, 6 identity column, 7 value is image index or key. Read and Write move all
        ''' of them as a single byte.
        ''' </summary>
        Private m_StateArray As MyBitArray
        Private m_EditorType As Enums.NetGridEditorType
        Private m_ColumnType As Enums.NetGridColumnType
        Private m_DataType As Enums.NetGridDataType
        Private m_SysDataType As Type
        ''' <summary>
        ''' Number of decimal places, kept as a single byte so that it serializes as one.
        ''' </summary>
        Private m_NumberScale As Byte

        Private m_TextFormat As String
        Private m_FieldName As String

        Private m_Properties As GridPropertyCollection
        Private m_HeaderProperties As GridPropertyCollection

        Private m_ExtendProperty As ColumnExtendProperty

        Private m_Editor As Editors.EditControlBase
        Private m_ValidatedTrigger As Triggers.ColumnValidatedTrigger
        Private m_ValidatingTrigger As Triggers.ColumnValidatingTrigger

        Private m_FindMoreTrigger As Triggers.FindMoreTrigger
#End Region

        Friend ReadOnly Property ValidatedTrigger() As Triggers.ColumnValidatedTrigger
            Get
                ' The trigger is created only on first request, bound to the owning grid, and
                ' reused after that.
                If m_ValidatedTrigger Is Nothing Then
                    m_ValidatedTrigger = New Triggers.ColumnValidatedTrigger(m_Grid)
                End If
                Return m_ValidatedTrigger
            End Get
        End Property
        Friend ReadOnly Property ValidatingTrigger() As Triggers.ColumnValidatingTrigger
            Get
                If m_ValidatingTrigger Is Nothing Then
                    m_ValidatingTrigger = New Triggers.ColumnValidatingTrigger(m_Grid)
                End If
                Return m_ValidatingTrigger
            End Get
        End Property
        Friend ReadOnly Property FindMoreTrigger() As Triggers.FindMoreTrigger
            Get
                If m_FindMoreTrigger Is Nothing Then
                    ' Requesting the find-more trigger for the first time also turns the column
                    ' into a button-and-text column, so that a button is available to fire it;
                    ' later requests leave ColumnType alone.
                    m_FindMoreTrigger = New Triggers.FindMoreTrigger(m_Grid)
                    ColumnType = Enums.NetGridColumnType.ButtonAndText
                End If
                Return m_FindMoreTrigger
            End Get
        End Property

        ''' <summary>
        ''' Unlike ValidatedTrigger, these F_ accessors never create anything, so callers can check
        ''' whether a trigger has ever been requested without causing the side effects above.
        ''' </summary>
        Friend ReadOnly Property F_ValidatedTrigger() As Triggers.ColumnValidatedTrigger
            Get
                Return m_ValidatedTrigger
            End Get
        End Property
        Friend ReadOnly Property F_ValidatingTrigger() As Triggers.ColumnValidatingTrigger
            Get
                Return m_ValidatingTrigger
            End Get
        End Property
        Friend ReadOnly Property F_FindMoreTrigger() As Triggers.FindMoreTrigger
            Get
                Return m_FindMoreTrigger
            End Get
        End Property

#Region "扩展属性"
        Public ReadOnly Property InnerExtendProperty() As ColumnExtendProperty
            Get
                ' Returns Nothing when no extended setting has been touched yet, which lets
                ' readers fall back to defaults without allocating.
                Return m_ExtendProperty
            End Get
        End Property
        Public ReadOnly Property ExtendProperty() As ColumnExtendProperty
            Get
                If m_ExtendProperty Is Nothing Then
                    m_ExtendProperty = New ColumnExtendProperty
                End If
                Return m_ExtendProperty
            End Get
        End Property
#End Region

#Region "Rules"
#Region "编辑器"
        Public ReadOnly Property Editor() As Editors.EditControlBase
            Get
                If m_Editor Is Nothing Then
                    CreateEditor()
                End If

                Return m_Editor
            End Get
        End Property
        Private Sub CreateEditor()
            ' The editor name is built from the column ID, e.g. ID 3 gives "Editor3".
            Dim NameOfEditor As String = "Editor" + CStr(Me.ID)
            Dim oEditor As Editors.EditControlBase = Me.m_Grid.ColumnsInfo.DefaultEditor
            ' A column-specific editor is released here; the shared default editor stays in place,
            ' since other columns use it too.
            If m_Editor IsNot Nothing AndAlso m_Editor IsNot oEditor Then
                m_Editor = Nothing
            End If

            ' ComboBox, date picker, masked text box and popup list each get a private editor;
            ' TextBox and every other value share the collection's default editor.
            Select Case EditorType
                Case Enums.NetGridEditorType.ComboBox
                    m_Editor = New Editors.CellComboBox(Me.Grid, NameOfEditor)
                Case Enums.NetGridEditorType.DateTimePicker
                    m_Editor = New Editors.CellDateTimePicker(Me.Grid, NameOfEditor)
                Case Enums.NetGridEditorType.MaskTextBox
                    m_Editor = New Editors.CellMaskedMaskedTextBox(Me.Grid, NameOfEditor)
                Case Enums.NetGridEditorType.CellPopupList
                    m_Editor = New Editors.CellPopupList(Me.Grid, NameOfEditor)
                Case Enums.NetGridEditorType.TextBox
                    m_Editor = oEditor
                Case Else
                    m_Editor = oEditor
            End Select

            ' A masked editor on a date column gets a mask derived from the current text format;
            ' the DataType and TextFormat setters repeat this step so the mask follows whichever
            ' one changes.
            If TypeOf m_Editor Is Editors.CellMaskedMaskedTextBox Then
                If (DataType = Enums.NetGridDataType.DTDateTime) Then
                    m_Editor.MaskedTextBox.Mask = MdlFunctions.GetDateMask(m_TextFormat)
                End If
            End If
        End Sub

#End Region
        Friend Property InnerName() As String
            Get
                Return m_Name
            End Get
            Set(ByVal Value As String)
                ' Renaming only repaints the grid; the columns collection's name lookup is left as
                ' it is, unlike ChangeName.
                If m_Name <> Value Then
                    m_Name = Value
                    RefreshMe()
                End If
            End Set
        End Property

        Friend ReadOnly Property InnerID() As Integer
            Get
                Return m_ID
            End Get
        End Property

        Friend Property InnerText() As String
            Get
                Return m_Text
            End Get
            Set(ByVal Value As String)
                If m_Text <> Value Then
                    m_Text = Value
                    ' A new caption can change how tall the header row must be, so its height is
                    ' recomputed before the repaint.
                    Me.Grid.ColumnHeadersInfo.F_CalcRowHeight()
                    RefreshMe()
                End If
            End Set
        End Property

        Friend Property InnerFooterText() As String
            Get
                Return (m_FooterText)
            End Get
            Set(ByVal Value As String)
                If m_FooterText <> Value Then
                    m_FooterText = Value
                    RefreshMe()
                End If
            End Set

        End Property

        Public Property DataType() As Enums.NetGridDataType
            Get
                Return m_DataType
            End Get
            Set(ByVal Value As Enums.NetGridDataType)
                If m_DataType <> Value Then
                    m_DataType = Value
                    ' Uses the field, not the Editor property, so changing the data type never
                    ' creates an editor; the mask is refreshed only when a masked editor already
                    ' exists.
                    If TypeOf m_Editor Is Editors.CellMaskedMaskedTextBox Then
                        If (DataType = Enums.NetGridDataType.DTDateTime) Then
                            m_Editor.MaskedTextBox.Mask = MdlFunctions.GetDateMask(m_TextFormat)
                        End If
                    End If
                    RefreshMe()
                End If
            End Set
        End Property
        Public Sub RefreshMe()
            ' Columns without a grid, such as Default, skip the repaint.
            If Me.m_Grid IsNot Nothing Then
                Me.Grid.RefreshMe()
            End If
        End Sub
        Public Property TextFormat() As String
            Get
                Return m_TextFormat
            End Get
            Set(ByVal Value As String)
                ' An unchanged format returns early, which skips mask rebuilding and repainting.
                If Value = m_TextFormat Then Exit Property

                m_TextFormat = Value

                ' Goes through the Editor property, so setting a format creates the editor if none
                ' exists yet.
                If TypeOf Me.Editor Is Editors.CellMaskedMaskedTextBox Then
                    If (DataType = Enums.NetGridDataType.DTDateTime) Then
                        Me.Editor.MaskedTextBox.Mask = MdlFunctions.GetDateMask(m_TextFormat)
                    End If
                End If
                RefreshMe()
            End Set
        End Property

        Public Property FieldName() As String
            Get
                Return m_FieldName
            End Get
            Set(ByVal Value As String)
                If Value <> m_FieldName Then
                    m_FieldName = Value
                End If
            End Set
        End Property

        Public Property LimitedText() As String
            Get
                ' Reading a value before any extended setting exists returns the default without
                ' allocating; the setter then allocates only when the new value differs from that
                ' default.
                If m_ExtendProperty Is Nothing Then Return ""
                Return m_ExtendProperty.LimitedText
            End Get
            Set(ByVal Value As String)
                If Value <> LimitedText Then
                    ExtendProperty.LimitedText = Value
                End If
            End Set
        End Property

        Public Property CharState() As Enums.NetGridCharState
            Get
                If m_ExtendProperty Is Nothing Then Return Enums.NetGridCharState.Normal
                Return m_ExtendProperty.CharState
            End Get
            Set(ByVal Value As Enums.NetGridCharState)
                If Value <> CharState Then
                    ExtendProperty.CharState = Value
                End If
            End Set
        End Property

        Public Property MaxLength() As Integer
            Get
                If m_ExtendProperty Is Nothing Then Return 0
                ' Negative stored lengths read as 0, e.g. -5 becomes 0; the setter compares
                ' against this clamped value, so assigning 0 over a stored -5 changes nothing.
                Return CInt(IIf(m_ExtendProperty.MaxLength < 0, 0, m_ExtendProperty.MaxLength))
            End Get
            Set(ByVal Value As Integer)
                If Value <> MaxLength Then
                    ExtendProperty.MaxLength = Value
                End If
            End Set
        End Property

        Public Property HeaderImage() As Object
            Get
                If m_ExtendProperty Is Nothing Then Return Nothing
                Return m_ExtendProperty.HeaderImage
            End Get
            Set(ByVal Value As Object)
                ' The comparison is by reference, so an equal but separately boxed value counts as
                ' a change and is stored.
                If Value IsNot HeaderImage Then
                    ExtendProperty.HeaderImage = Value
                    RefreshMe()
                End If
            End Set
        End Property

        Public Property MinValue() As Object
            Get
                If m_ExtendProperty Is Nothing Then Return Nothing
                Return m_ExtendProperty.MinValue
            End Get
            Set(ByVal Value As Object)
                If Value IsNot MinValue Then
                    ExtendProperty.MinValue = Value
                End If
            End Set
        End Property

        Public Property MaxValue() As Object
            Get
                If m_ExtendProperty Is Nothing Then Return Nothing
                Return m_ExtendProperty.MaxValue
            End Get
            Set(ByVal Value As Object)
                If Value IsNot MaxValue Then
                    ExtendProperty.MaxValue = Value
                End If
            End Set
        End Property

        Public Property MustValue() As Object
            Get
                If m_ExtendProperty Is Nothing Then Return Nothing
                Return m_ExtendProperty.MustValue
            End Get
            Set(ByVal Value As Object)
                ' Compared with the late-bound inequality operator instead of by reference, and
                ' through ExtendProperty, which allocates the extended property on first use.
                If Value <> ExtendProperty.MustValue Then
                    ExtendProperty.MustValue = Value
                    ' The columns collection recalculates its counts because the set of columns
                    ' carrying a must-value may have changed.
                    m_Grid.ColumnsInfo.F_RefreshColumnsCalcCount()
                    If Value IsNot Nothing AndAlso m_Grid.AllowUserToAddRows Then
                        ' Walks up from the last used row and fills must-values into trailing
                        ' unbound rows, stopping at the first bound row. For example, with rows
                        ' 0-4 bound and 5-7 unbound, rows 7, 6 and 5 are updated and the loop
                        ' exits at row 4.
                        For I As Integer = m_Grid.Rows.LastUsedRowIndex To 0 Step -1
                            If Not m_Grid.Rows(I).IsBinding Then
                                m_Grid.RowsInfo.UpdateMustValues(I, I)
                            Else
                                Exit For
                            End If
                        Next
                    End If
                End If
            End Set
        End Property

#Region "状态"
        Friend Property InnerVisible() As Boolean
            Get
                ' Bit 0 of the state array; the public Visible property reads the same bit.
                Return m_StateArray.GetValue(0)
            End Get
            Set(ByVal Value As Boolean)
                If m_StateArray.GetValue(0) <> Value Then
                    m_StateArray.SetValue(0, Value)
                    If m_Grid IsNot Nothing Then m_Grid.RefreshMe()
                End If
            End Set
        End Property
        Public Property [ReadOnly]() As Boolean
            Get
                Return m_StateArray.GetValue(1)
            End Get
            Set(ByVal Value As Boolean)
                If m_StateArray.GetValue(1) <> Value Then
                    m_StateArray.SetValue(1, Value)
                    If m_Grid IsNot Nothing Then m_Grid.RefreshMe()
                End If
            End Set
        End Property
        Public Property [AllowNull]() As Boolean
            Get
                Return m_StateArray.GetValue(3)
            End Get
            Set(ByVal Value As Boolean)
                ' Changing this flag repaints nothing and triggers no recount.
                If m_StateArray.GetValue(3) <> Value Then m_StateArray.SetValue(3, Value)
            End Set
        End Property
        Public Property [ValueIsImageCount]() As Boolean
            Get
                Return m_StateArray.GetValue(4)
            End Get
            Set(ByVal Value As Boolean)
                If m_StateArray.GetValue(4) <> Value Then m_StateArray.SetValue(4, Value)
            End Set
        End Property
        Public Property [IsPrimaryKey]() As Boolean
            Get
                Return m_StateArray.GetValue(5)
            End Get
            Set(ByVal Value As Boolean)
                If m_StateArray.GetValue(5) <> Value Then
                    m_StateArray.SetValue(5, Value)
                    ' Key columns take part in the collection's column counts, so they are
                    ' recalculated whenever this flag flips.
                    Me.m_Grid.ColumnsInfo.F_RefreshColumnsCalcCount()
                End If
            End Set
        End Property
        Public Property [IsIdentifyColumn]() As Boolean
            Get
                Return m_StateArray.GetValue(6)
            End Get
            Set(ByVal Value As Boolean)
                If m_StateArray.GetValue(6) <> Value Then
                    m_StateArray.SetValue(6, Value)
                    m_Grid.ColumnsInfo.F_RefreshColumnsCalcCount()
                End If
            End Set
        End Property
        Public Property ValueIsImageIdx_Key() As Boolean
            Get
                Return m_StateArray.GetValue(7)
            End Get
            Set(ByVal Value As Boolean)
                If m_StateArray.GetValue(7) <> Value Then
                    m_StateArray.SetValue(7, Value)
                    If m_Grid IsNot Nothing Then
                        m_Grid.RefreshMe()
                    End If
                End If
            End Set
        End Property


#End Region 'end 状态

        Public Property IdentifyIncrement() As Integer
            Get
                ' Both identity accessors go through ExtendProperty, so even reading them creates
                ' the extended property.
                Return ExtendProperty.IdentifyIncrement
            End Get
            Set(ByVal Value As Integer)
                ExtendProperty.IdentifyIncrement = Value
            End Set
        End Property
        Public Property IdentifySeek() As Integer
            Get
                Return ExtendProperty.IdentifySeek
            End Get
            Set(ByVal Value As Integer)
                ExtendProperty.IdentifySeek = Value
            End Set
        End Property
        Public Sub SetIdentifyColumn(ByVal nIdentifyIncrement As Integer, ByVal nIdentifySeek As Integer)
            IdentifyIncrement = nIdentifyIncrement
            IdentifySeek = nIdentifySeek
            ' The flag is set last, so the recount run by its setter happens after increment and
            ' seed are stored; if the column was already an identity column, that recount does not
            ' happen.
            IsIdentifyColumn = True
        End Sub

        Friend Property InnerWidth() As Integer
            Get
                Return m_Width
            End Get
            Set(ByVal value As Integer)
                If m_Width <> value Then
                    m_Width = value
                    If m_Grid IsNot Nothing Then
                        ' Listeners are told about the new width before the grid repaints; a
                        ' column without a grid only records the value.
                        m_Grid.OnColumnWidthChanged(New ColumnInfoEventArgs(Me))
                        m_Grid.RefreshMe()
                    End If
                End If
            End Set
        End Property
        Public Function GetWidth() As Integer
            ' Zero or negative widths mean the column uses the collection's default width, e.g. a
            ' stored 0 returns GetDefaultWidth while a stored 80 returns 80.
            Return If(m_Width > 0, m_Width, m_Grid.ColumnsInfo.GetDefaultWidth)
        End Function

#End Region

#Region "Attributes"
        Public ReadOnly Property Index() As Integer
            Get
                Return -1
            End Get
        End Property
        Public Property [Select]() As Boolean
            Get
                Return Nothing
            End Get
            Set(ByVal Value As Boolean)

            End Set
        End Property
        Public ReadOnly Property Grid() As NetGrid
            Get
                Return m_Grid
            End Get
        End Property
        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal Value As String)
                InnerName = Value
            End Set
        End Property

        Public Sub ChangeName(ByVal nColumnIndex As Integer, ByVal NewColumnName As String)
            If m_Name = NewColumnName Then Exit Sub
            ' The columns collection decides whether the rename is allowed; the local name changes
            ' only when it reports success, and no repaint is requested.
            If m_Grid.ColumnsInfo.ChangeName(nColumnIndex, m_Name, NewColumnName) Then
                m_Name = NewColumnName
            End If
        End Sub
        Public Property Tag() As Object
            Get
                Return m_Tag
            End Get
            Set(ByVal Value As Object)
                m_Tag = Value
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                ' Reads bit 0 directly; the setter goes through InnerVisible, which repaints only
                ' on a real change.
                Return m_StateArray.GetValue(0)
            End Get
            Set(ByVal Value As Boolean)
                InnerVisible = Value
            End Set
        End Property


        Public Property Width() As Integer
            Get
                ' The getter returns the effective width, but the setter stores the raw value, so
                ' assigning 0 puts the column back on the grid default.
                Return GetWidth()
            End Get
            Set(ByVal value As Integer)
                InnerWidth = value

            End Set
        End Property


        Public Property AutoSizeMode() As Enums.AutoSizeMode
            Get
                Return m_AutoSizeMode
            End Get


            Set(ByVal value As Enums.AutoSizeMode)
                m_AutoSizeMode = value
            End Set
        End Property

        Public Property Text() As String
            Get

                ' Len treats a Nothing caption as length 0, so an empty or missing caption falls
                ' back to the name, e.g. Name "Qty" with Text "" shows "Qty".
                If Len(m_Text) < 1 Then
                    Return m_Name
                Else
                    Return m_Text
                End If
            End Get
            Set(ByVal Value As String)
                InnerText = Value
            End Set
        End Property

        Public Property FooterText() As String
            Get
                Return InnerFooterText
            End Get
            Set(ByVal Value As String)
                InnerFooterText = Value
            End Set

        End Property

        Public Property ButtonText() As String
            Get
                ' Reading the button text creates the extended property if it does not yet exist.
                Return ExtendProperty.ButtonText
            End Get
            Set(ByVal Value As String)
                If ExtendProperty.ButtonText <> Value Then
                    ExtendProperty.ButtonText = Value
                    If m_Grid IsNot Nothing Then m_Grid.RefreshMe()
                End If
            End Set
        End Property

        Public Property ButtonImage() As Object
            Get
                Return ExtendProperty.ButtonImage
            End Get
            Set(ByVal Value As Object)
                ' Image setters store and repaint unconditionally, with no check for an unchanged
                ' value.
                ExtendProperty.ButtonImage = Value
                RefreshMe()
            End Set
        End Property
        Public Property DefaultCellImage() As Object
            Get
                Return ExtendProperty.DefaultCellImage
            End Get
            Set(ByVal Value As Object)
                ExtendProperty.DefaultCellImage = Value
                RefreshMe()
            End Set
        End Property

        Public ReadOnly Property ID() As Integer
            Get
                Return m_ID
            End Get
        End Property


        Public ReadOnly Property BindingID() As Integer
            Get
                Return m_BindingID
            End Get
        End Property

        Public ReadOnly Property Properties() As GridPropertyCollection
            Get
                If m_Properties Is Nothing Then
                    m_Properties = New GridPropertyCollection()
                End If
                Return m_Properties
            End Get
        End Property

        Friend ReadOnly Property InnerProperties() As GridPropertyCollection
            Get
                Return m_Properties
            End Get
        End Property



        Friend Function GetOut_DrawingProperties() As GridPropertyCollection
            ' Builds a new collection seeded from the grid-level properties and merges the
            ' column's own properties into it; InnerProperties is used so that no empty collection
            ' is created just for drawing.
            Dim oProperty As New GridPropertyCollection( _
                            Me.m_Grid.Properties)
            oProperty.Union(Me.InnerProperties)
            Return oProperty
        End Function

        ''' <summary>
        ''' 列标题属性
        ''' </summary>
        <System.ComponentModel.Browsable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
        Public ReadOnly Property HeaderProperties() As GridPropertyCollection
            Get
                If m_HeaderProperties Is Nothing Then
                    m_HeaderProperties = New GridPropertyCollection
                End If
                Return m_HeaderProperties
            End Get
        End Property

        ''' <summary>
        ''' 列标题属性
        ''' </summary>
        <System.ComponentModel.Browsable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
        Friend ReadOnly Property InnerHeaderProperties() As GridPropertyCollection
            Get
                Return m_HeaderProperties
            End Get
        End Property

        Public ReadOnly Property IsBinding() As Boolean
            Get
                ' Any index from 0 upward counts as bound; UndoBind returns the column to -1.
                Return m_BindingID > -1
            End Get
        End Property

        Public Sub BindColumn(ByVal DataSourceColumnIndex As Integer)
            ' The source column index is stored without checking it, e.g. 0 binds to the first
            ' column of the data source.
            m_BindingID = DataSourceColumnIndex
        End Sub

        Public Sub UndoBind()
            m_BindingID = -1
        End Sub

        ''' <summary>
        ''' 编辑器类型
        ''' </summary>
        Public Property EditorType() As Enums.NetGridEditorType
            Get
                Return m_EditorType
            End Get
            Set(ByVal Value As Enums.NetGridEditorType)
                If m_EditorType <> Value Then
                    m_EditorType = Value
                    ' The editor is rebuilt straight away for the new type and the grid repainted,
                    ' so the next edit uses the matching control.
                    Me.CreateEditor()
                    m_Grid.RefreshMe()
                End If
            End Set
        End Property

        ''' <summary>
        ''' 列类型
        ''' </summary>
        Public Property ColumnType() As Enums.NetGridColumnType
            Get
                Return m_ColumnType
            End Get
            Set(ByVal Value As Enums.NetGridColumnType)
                If m_ColumnType <> Value Then
                    m_ColumnType = Value
                    ' Image columns force their values to be read as image index or key; switching
                    ' to another type later leaves that flag set.
                    If m_ColumnType = Enums.NetGridColumnType.Image Then
                        ValueIsImageIdx_Key = True
                    End If
                    m_Grid.RefreshMe()
                End If
            End Set
        End Property
        ''' <summary>
        ''' 系统数据类型
        ''' </summary>
        Public Property SysDataType() As Type
            Get
                Return m_SysDataType
            End Get
            Set(ByVal Value As Type)
                m_SysDataType = Value
            End Set
        End Property

        Public Property NumberScale() As Byte
            Get
                Return m_NumberScale
            End Get
            Set(ByVal Value As Byte)
                m_NumberScale = Value
            End Set
        End Property
#End Region

#Region "IDraw 成员"

        Friend Sub DrawFocus(ByVal e As elriRel.DrawArgs)
        End Sub
        ''' <summary>
        ''' The explicit interface implementations forward to the Friend methods, so grid code can
        ''' also call them directly.
        ''' </summary>
        Private Sub DrawFocus1(ByVal e As elriRel.DrawArgs) Implements elriRel.IDraw.DrawFocus
            DrawFocus(e)
        End Sub

        Friend Sub Draw(ByVal e As elriRel.DrawArgs)
            ''得到默认行样式
            Dim oRowStyle As elriRel.Style = e.Grid.ColumnsInfo.DefaultStyle

            Dim oExGraphics As elriRel.ExtendedGraphics = e.ExGraphics
            ''处理背景颜色和图片
            oExGraphics.DrawCellInterior(oRowStyle.Interior, e.ClipRect)
            ' The interior is painted before the border so that the fill does not cover the border
            ' lines.
            oExGraphics.DrawBorder(oRowStyle, e.ClipRect)

            ''处理文本
            oExGraphics.DrawCellText(CStr(e.ColumnIndex), oRowStyle, e.ClipRect, "")
            oExGraphics = Nothing
        End Sub
        Private Sub Draw1(ByVal e As elriRel.DrawArgs) Implements elriRel.IDraw.Draw
            Draw(e)
        End Sub

#End Region

        Public Sub CopyFrom(ByVal oSourColumnInfo As ColumnInfo)
            ' A Nothing source clears only the property collection; all other settings stay as
            ' they are.
            If oSourColumnInfo Is Nothing Then
                m_Properties = Nothing
            Else
                With oSourColumnInfo
                    ' The source's raw width is copied, so a source on the grid default leaves this
                    ' column on the grid default as well.
                    m_Width = .m_Width
                    m_AutoSizeMode = .AutoSizeMode
                    ' All state bits are copied at once, including visibility, read-only, key and
                    ' identity flags.
                    m_StateArray.ByteValue = .m_StateArray.ByteValue
                    If .m_Properties Is Nothing Then
                        m_Properties = Nothing
                    Else
                        ' An existing collection is overwritten in place, and a new one is built
                        ' from the source only when this column has none.
                        If m_Properties Is Nothing Then
                            m_Properties = New GridPropertyCollection(.m_Properties)
                        Else
                            m_Properties.CopyFrom(.m_Properties)
                        End If
                    End If
                End With
            End If
        End Sub

        ''' <summary>
        ''' 读取
        ''' </summary>
        ''' <param name="rd"></param>
        ''' <remarks></remarks>
        Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
            ' Fields are set directly, which bypasses every setter: no repaint, no recount, and no
            ' editor rebuild for the editor type that was read. The order has to match Write
            ' exactly.
            With rd
                m_ID = .ReadInt32
                m_Name = .ReadString
                m_Text = .ReadString
                m_Width = .ReadInt32
                ' Each enum was written as one byte, so it is read back as one byte and cast.
                m_AutoSizeMode = CType(.ReadByte, Enums.AutoSizeMode)
                m_StateArray.ByteValue = .ReadByte
                m_EditorType = CType(.ReadByte, Enums.NetGridEditorType)
                m_ColumnType = CType(.ReadByte, Enums.NetGridColumnType)
                m_DataType = CType(.ReadByte, Enums.NetGridDataType)
                m_NumberScale = .ReadByte
                m_TextFormat = .ReadString
                m_FieldName = .ReadString
            End With
            ' The public accessors are used, so each collection is created if missing before it
            ' reads its share of the stream.
            Properties.Read(rd)
            HeaderProperties.Read(rd)
            ExtendProperty.Read(rd)
        End Sub

        ''' <summary>
        ''' 写入
        ''' </summary>
        ''' <param name="wt"></param>
        ''' <remarks></remarks>
        Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
            With wt
                .Write(m_ID)
                .Write(m_Name)
                .Write(m_Text)
                .Write(m_Width)
                ' CByte throws an overflow error for enum values above 255, so every value written
                ' here has to fit in one byte.
                .Write(CByte(m_AutoSizeMode))
                .Write(m_StateArray.ByteValue)
                .Write(CByte(m_EditorType))
                .Write(CByte(m_ColumnType))
                .Write(CByte(m_DataType))
                .Write(m_NumberScale)
                ' BinaryWriter rejects Nothing strings, so a missing format or field name is
                ' written as an empty string.
                .Write(If(m_TextFormat, ""))
                .Write(If(m_FieldName, ""))
            End With
            ' All three collections are written every time, creating empty ones where needed, so
            ' Read always finds them in the stream.
            Properties.Write(wt)
            HeaderProperties.Write(wt)
            ExtendProperty.Write(wt)
        End Sub

    End Class 'End ColumnInfo

End Namespace
