' Holds the per-row state of a NetGrid: height, name, text, a byte of boolean flags, an optional
' property collection, a bound data-source object, and validation triggers and tree-node info that
' are created on demand. Setters that affect display compare the old and new values and only then
' ask the owning grid to refresh; a height change also raises the grid's row-height event first.
' Height and drawing properties fall back on grid-level values: a non-positive height means the
' grid's default, and drawing properties combine the grid's collection with the row's own. Write
' and Read stream the same fields in the same order, so the two must always change together.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports beldeLio.lbnCommon.Triggers
Imports System.IO


Namespace lbnCommon


    Public Class RowInfo
        Implements IReadWrite


        ''' <summary>
        ''' Owning grid; when it is Nothing, the setters still store their value but skip the
        ''' refresh and the event.
        ''' </summary>
        Private m_Grid As NetGrid

        ''' <summary>
        ''' Set only by the constructor or by Read; there is no public setter.
        ''' </summary>
        Private m_ID As Integer

        ''' <summary>
        ''' Data-source object for this row; IsBinding simply tests it against Nothing.
        ''' </summary>
        Private m_BindingRow As Object

        ''' <summary>
        ''' Raw stored height; zero or negative means the row uses the grid's default height (see
        ''' GetHeight).
        ''' </summary>
        Private m_Height As Integer
        Private m_Name As String
        Private m_Text As String



        Private m_Tag As Object

        ''' <summary>
        ''' Stays Nothing until the Properties getter, Read or CopyFrom creates it; Write stores a
        ''' flag byte saying whether it exists.
        ''' </summary>
        Private m_Properties As GridPropertyCollection

        ''' <summary>
        ''' Flags by position: 0 visible, 1 read-only, 2 origin, 3 changed, 4 expanded, 5 has child,
        ''' 6 node loaded; they are saved and loaded as one byte.
        ''' </summary>
        Private m_StateArray As MyBitArray

        ''' <summary>
        ''' Both triggers are created on first access through the public properties below.
        ''' </summary>
        Private m_ValidatedTrigger As RowValidatedTrigger
        Private m_ValidatingTrigger As RowValidatingTrigger

        ''' <summary>
        ''' A row of the grid under its row ID (0 when Read supplies it); rows start visible.
        ''' </summary>
        Friend Sub New(ByVal oGrid As NetGrid, Optional ByVal nRowID As Integer = 0)
            m_Grid = oGrid
            m_ID = nRowID
            m_Name = ""
            m_Text = ""
            ' A new row starts visible; the other flags keep whatever initial value the bit array
            ' has.
            m_StateArray.SetValue(0, True)
        End Sub

        ''' <summary>
        ''' Unlike ValidatedTrigger, this returns Nothing if no one has asked for the trigger yet,
        ''' so internal code can check for it without creating one.
        ''' </summary>
        Friend ReadOnly Property F_ValidatedTrigger() As RowValidatedTrigger
            Get
                Return m_ValidatedTrigger
            End Get
        End Property

        Friend ReadOnly Property F_ValidatingTrigger() As RowValidatingTrigger
            Get
                Return m_ValidatingTrigger
            End Get

        End Property

        Public ReadOnly Property ValidatedTrigger() As RowValidatedTrigger
            Get
                ' Created lazily with the owning grid, so a row built without a grid gets a
                ' trigger holding Nothing.
                If (m_ValidatedTrigger Is Nothing) Then
                    m_ValidatedTrigger = New RowValidatedTrigger(m_Grid)
                End If
                Return m_ValidatedTrigger
            End Get
        End Property


        Public ReadOnly Property ValidatingTrigger() As RowValidatingTrigger
            Get
                If (m_ValidatingTrigger Is Nothing) Then
                    m_ValidatingTrigger = New RowValidatingTrigger(m_Grid)
                End If
                Return m_ValidatingTrigger
            End Get
        End Property


        Friend Property InnerName() As String
            Get
                Return m_Name
            End Get
            Set(ByVal Value As String)
                If (m_Name <> Value) Then
                    m_Name = Value
                End If
            End Set
        End Property

        Friend Property InnerText() As String
            Get
                Return m_Text
            End Get
            Set(ByVal Value As String)
                If (m_Text <> Value) Then
                    m_Text = Value
                End If
            End Set
        End Property


        Friend ReadOnly Property InnerID() As Integer
            Get
                Return m_ID
            End Get
        End Property

        Friend Property InnerVisible() As Boolean
            Get
                Return m_StateArray.GetValue(0)
            End Get
            Set(ByVal Value As Boolean)
                ' The refresh runs only on a real change, so setting the same value again does not
                ' repaint the grid.
                Dim bVisibleChanged As Boolean = (m_StateArray.GetValue(0) <> Value)
                If (bVisibleChanged) Then
                    m_StateArray.SetValue(0, Value)
                    If (m_Grid Is Nothing = False) Then
                        m_Grid.RefreshMe()
                    End If
                End If
            End Set
        End Property

        Public Property [ReadOnly]() As Boolean
            Get
                Return m_StateArray.GetValue(1)
            End Get
            Set(ByVal Value As Boolean)
                ' Same pattern as InnerVisible, applied to flag 1.
                Dim bVisibleChanged As Boolean = (m_StateArray.GetValue(1) <> Value)
                If (bVisibleChanged) Then
                    m_StateArray.SetValue(1, Value)
                    If (m_Grid Is Nothing = False) Then
                        m_Grid.RefreshMe()
                    End If
                End If
            End Set
        End Property

        Friend Property InnerHeight() As Integer
            Get
                Return m_Height
            End Get
            Set(ByVal Value As Integer)
                ' On a change the grid's row-height event is raised before the repaint, so
                ' handlers run before the grid is redrawn.
                Dim bHeightChanged As Boolean = (m_Height <> Value)
                If (bHeightChanged) Then
                    m_Height = Value
                    If (m_Grid Is Nothing = False) Then
                        m_Grid.OnRowHeightChanged(New RowInfoEventArgs(Me))
                        m_Grid.RefreshMe()
                    End If
                End If
            End Set
        End Property

        Public Function GetHeight() As Integer
            ' A stored height of 25 returns 25; a stored 0 or -1 returns
            ' RowsInfo.GetDefaultHeight() of the owning grid, so that path needs a grid.
            If (m_Height > 0) Then
                Return m_Height
            Else
                Return m_Grid.RowsInfo.GetDefaultHeight()
            End If
        End Function

        Public ReadOnly Property Index() As Integer
            Get
                Return -1
            End Get
        End Property

        Public Property [Select]() As Boolean
            Get
                Dim res As Boolean
                Return res
            End Get
            Set(ByVal Value As Boolean)
            End Set
        End Property

        Public ReadOnly Property Grid() As NetGrid
            Get
                Return m_Grid
            End Get
        End Property

        <Description("Height"), NotifyParentProperty(True), RefreshProperties(RefreshProperties.All), Category("Appearance")> _
        Public Property Height() As Integer
            Get
                Return GetHeight()
            End Get
            Set(ByVal Value As Integer)
                ' The raw value is stored, so setting 0 puts the row back on the grid default,
                ' while the getter reports the resolved height.
                InnerHeight = Value
            End Set
        End Property

        <Description("Name of row"), NotifyParentProperty(True), RefreshProperties(RefreshProperties.All), Category("Misc")> _
        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal Value As String)
                InnerName = Value
            End Set
        End Property

        <Description("Row text."), NotifyParentProperty(True), RefreshProperties(RefreshProperties.All), Category("Misc")> _
        Public Property Text() As String
            Get
                Return m_Text
            End Get
            Set(ByVal Value As String)
                InnerText = Value

            End Set
        End Property


        <NotifyParentProperty(True), RefreshProperties(RefreshProperties.All), Category("Misc"), Browsable(False)> _
        Public Property Tag() As Object
            Get
                Return m_Tag
            End Get
            Set(ByVal Value As Object)
                m_Tag = Value
            End Set
        End Property

        Public ReadOnly Property ID() As Integer
            Get
                Return InnerID()
            End Get

        End Property


        ''' <summary>
        ''' The index argument is not used; the result is always the object set by BindRow or
        ''' SetBindingRow.
        ''' </summary>
        <Browsable(False)> Default ReadOnly Property GetBindingRow(ByVal nRowIndex As Integer) As Object
            Get
                Return m_BindingRow
            End Get
        End Property

        ''' <summary>
        ''' Writes the same field as the public BindRow.
        ''' </summary>
        Friend Sub SetBindingRow(ByVal oNewRow As Object)
            m_BindingRow = oNewRow
        End Sub

        Friend ReadOnly Property InnerProperties() As GridPropertyCollection
            Get
                Return m_Properties
            End Get

        End Property

        <Description("Find by ColumName"), NotifyParentProperty(True), RefreshProperties(RefreshProperties.All), Category("Appearance")> _
        Public ReadOnly Property Properties() As GridPropertyCollection
            Get
                If (m_Properties Is Nothing) Then
                    m_Properties = New GridPropertyCollection()
                End If
                Return m_Properties
            End Get
        End Property

        Friend Function GetOut_DrawingProperties() As GridPropertyCollection
            ' Builds a new collection from the grid's properties and unions the row's own into it;
            ' InnerProperties is used so that drawing does not create an empty row collection.
            Dim oRes As New GridPropertyCollection(m_Grid.Properties)
            oRes.Union(Me.InnerProperties)
            Return oRes
        End Function


        <Browsable(False)> Public Property Visible() As Boolean
            Get
                Return Me.InnerVisible
            End Get
            Set(ByVal Value As Boolean)
                Me.InnerVisible = Value
            End Set
        End Property

        ''' <summary>
        ''' The flags from here on only store their bit; unlike Visible and ReadOnly, they do not
        ''' refresh the grid.
        ''' </summary>
        <Browsable(False)> Public Property IsOrigin() As Boolean
            Get
                Return Me.m_StateArray.GetValue(2)
            End Get
            Set(ByVal Value As Boolean)
                Me.m_StateArray.SetValue(2, Value)
            End Set
        End Property

        <Browsable(False)> Public Property Changed() As Boolean
            Get
                Return Me.m_StateArray.GetValue(3)
            End Get
            Set(ByVal Value As Boolean)
                Me.m_StateArray.SetValue(3, Value)
            End Set
        End Property

        <Browsable(False)> Public Property IsExpanded() As Boolean
            Get
                Return Me.m_StateArray.GetValue(4)
            End Get
            Set(ByVal Value As Boolean)
                Me.m_StateArray.SetValue(4, Value)
            End Set
        End Property

        <Browsable(False)> Public Property HasChild() As Boolean
            Get
                Return Me.m_StateArray.GetValue(5)
            End Get
            Set(ByVal Value As Boolean)
                Me.m_StateArray.SetValue(5, Value)
            End Set
        End Property

        Friend Property NodeIsLoaded() As Boolean
            Get
                Return Me.m_StateArray.GetValue(6)
            End Get
            Set(ByVal Value As Boolean)
                Me.m_StateArray.SetValue(6, Value)
            End Set
        End Property

        Public ReadOnly Property IsBinding() As Boolean
            Get
                Return (m_BindingRow Is Nothing = False)
            End Get
        End Property


        Public Sub BindRow(ByVal oDataSourceRow As Object)
            m_BindingRow = oDataSourceRow
        End Sub

        Public Sub UndoBind()
            m_BindingRow = Nothing
        End Sub


        Public Sub CopyFrom(ByVal oSourRowInfo As RowInfo)
            ' A Nothing source clears only the properties; height and flags stay as they were.
            If (oSourRowInfo Is Nothing) Then
                m_Properties = Nothing
                Return
            End If

            With oSourRowInfo
                ' The source's raw height is copied, so a source on the grid default leaves this
                ' row on the grid default as well.
                Me.m_Height = .m_Height
                ' All seven flags are taken together from the source byte, including visible and
                ' read-only, and no grid refresh is triggered.
                Me.m_StateArray.CopyFrom(.m_StateArray)
                ' A source with no properties leaves this row with none as well.
                If (.m_Properties Is Nothing) Then
                    m_Properties = Nothing
                    Return
                End If
                ' An existing collection is refilled in place rather than replaced by a new
                ' instance.
                If (m_Properties Is Nothing) Then
                    Me.m_Properties = New GridPropertyCollection(.m_Properties)
                Else
                    m_Properties.CopyFrom(.m_Properties)
                End If


            End With
        End Sub

        Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
            ' The field order here must match Write exactly: ID, height, name, flag byte,
            ' properties flag, then the properties.
            m_ID = rd.ReadInt32()
            m_Height = rd.ReadInt32()
            m_Name = rd.ReadString()
            m_StateArray.ByteValue = rd.ReadByte()
            ' Only the value 1 means a property collection follows; with any other value, the
            ' existing m_Properties is left untouched.
            Dim HaveProperties As Byte = rd.ReadByte
            If (HaveProperties = 1) Then
                ' The Properties getter creates the collection first if the row has none yet.
                Me.Properties.Read(rd)
            End If

        End Sub

        Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
            wt.Write(Me.m_ID)
            wt.Write(m_Height)
            wt.Write(m_Name)
            wt.Write(m_StateArray.ByteValue)
            ' 0 when there is no collection, 1 when one follows; Read checks for exactly 1.
            Dim nHaveProperties As Byte = CByte(IIf(m_Properties Is Nothing, 0, 1))
            wt.Write(nHaveProperties)
            If (m_Properties Is Nothing = False) Then
                m_Properties.Write(wt)
            End If

        End Sub

        ''' <summary>
        ''' Returns Nothing until RowTreeNodeInfo has been read at least once; it never creates the
        ''' object.
        ''' </summary>
        Friend ReadOnly Property InnerRowTreeNodeInfo() As RowTreeNodeInfo
            Get
                Return m_RowTreeNodeInfo
            End Get
        End Property


        Private m_RowTreeNodeInfo As RowTreeNodeInfo
        Friend ReadOnly Property RowTreeNodeInfo(ByVal oRefRow As ExportedRow) As RowTreeNodeInfo
            Get
                ' One instance is shared per row. Each read re-points its reference row to the
                ' argument, so every caller that holds the instance sees the row passed by the
                ' most recent read.
                If (m_RowTreeNodeInfo Is Nothing) Then
                    m_RowTreeNodeInfo = New RowTreeNodeInfo(Me)
                End If
                m_RowTreeNodeInfo.F_SetRefRow(oRefRow)
                Return m_RowTreeNodeInfo
            End Get
        End Property

    End Class

End Namespace
