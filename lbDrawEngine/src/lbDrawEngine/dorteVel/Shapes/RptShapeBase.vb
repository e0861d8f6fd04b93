' Serves as the abstract base for every report shape: it holds the shape's identity, name and
' text, dock, client rectangle, three bit-packed state sets and a lazily created Style. Read and
' Write persist these in a fixed field order, and CopyFrom copies the same persisted set from
' another shape. Most property setters change the field first and then report the change to the
' root through its On... callbacks, but only when a root or parent is attached and the root is not
' inside a BeginUpdate/EndUpdate batch. The eight selection handles are worked out from the client
' rectangle, then painted and hit-tested. OnProcessEventCmd passes input events on to the
' MustOverride handlers that derived shapes supply.
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D


Imports lbDrawEngine.elriRel
Imports lbDrawEngine.dorteVel
Imports lbDrawEngine.dorteVel.Shapes
Imports lbDrawEngine.dorteVel.Configs
Imports lbDrawEngine.dorteVel.Maths
Imports lbDrawEngine.lbnUtilities
Imports lbDrawEngine.Enums


Namespace lbDrawEngine.dorteVel.Shapes
    ''' <summary>
    ''' Derived shapes supply all input, painting, screen-coordinate and menu behaviour through the
    ''' MustOverride members. m_Root is only read in this class and never assigned, so it has to be
    ''' set elsewhere before BeginUpdate, IsUpdating, ActivePage or the Style getter are used.
    ''' </summary>
    Public MustInherit Class RptShapeBase
        Implements IReadWrite

        Protected m_Root As IRoot
        ''' <summary>
        ''' m_Type1 is the coarse category: Page, PartOfShape, Shape, and any value ordered above
        ''' PartOfShape counts as a container in IsContainer. None of the three type fields is part
        ''' of the Read/Write stream or CopyFrom, so they must be set by construction code or
        ''' F_SetTypes.
        ''' </summary>
        Protected m_Type1 As NetRptShapeTypeA
        ''' <summary>
        ''' m_Type2 is the detailed shape type, exposed through both ShapeType and Type2, and
        ''' compared with IsConnector in IsConnector.
        ''' </summary>
        Protected m_Type2 As NetRptShapeType
        ''' <summary>
        ''' m_Type3 is a raw byte, set only through F_SetTypes and returned unchanged by Type3.
        ''' </summary>
        Protected m_Type3 As Byte
        ''' <summary>
        ''' m_ID is loaded by Read, copied by CopyFrom and set by F_SetID. NewID and AllocID only
        ''' return new numbers; they never store one here.
        ''' </summary>
        Protected m_ID As Integer
        Protected m_Name As String
        Protected m_Text As String
        Protected m_Dock As NetRptDock
        ''' <summary>
        ''' m_Spare3 is only carried along: it is read, written and copied as one byte in the same
        ''' stream position, and nothing else in the class looks at it.
        ''' </summary>
        Protected m_Spare3 As Byte

        ''' <summary>
        ''' LastID is one counter shared by every shape in the process. Read raises it to the
        ''' largest ID loaded, so numbers handed out later do not collide with loaded ones. Example:
        ''' after shapes with IDs 3, 7 and 5 are read, LastID is 7 and the next AllocID returns 8.
        ''' </summary>
        Public Shared LastID As Integer = 0

        ''' <summary>
        ''' BeginUpdate and EndUpdate only pass through to the root. While the root reports
        ''' IsUpdating, setters skip their "changed" notifications; Location and Size still raise
        ''' their "changing" callbacks.
        ''' </summary>
        Public Sub BeginUpdate()
            m_Root.BeginUpdate()
        End Sub

        Public Sub EndUpdate(Optional ByVal bForceRefresh As Boolean = False)
            m_Root.EndUpdate(bForceRefresh)
        End Sub

        Public Function IsUpdating() As Boolean
            Return m_Root.IsUpdating()
        End Function

        ''' <summary>
        ''' m_ClientRect is held in the parent container's client coordinates. ContainsScreenPt
        ''' converts with ParentContainer.PointToClient before comparing, and the handle code
        ''' converts back with PointToScreen. Width and Height may be negative, which is why
        ''' EnValidRect and the Abs... functions exist.
        ''' </summary>
        Protected m_ClientRect As Rectangle
        ''' <summary>
        ''' Bits of m_StateArray: 0 Visible, 1 Selected, 2 AutoSize, 3 CanSelect, 4 CanMove, 5
        ''' CanResize, 6 ReadOnly, 7 Locked. All eight are saved together as the last byte before
        ''' the style.
        ''' </summary>
        Protected m_StateArray As MyBitArray
        ''' <summary>
        ''' Bit 0 is Enabled and bit 1 is NotSaveImage; the byte is saved right after Dock.
        ''' </summary>
        Protected m_StateArrayEx As MyBitArray '扩展的状态控制字节
        ''' <summary>
        ''' m_Style is created lazily by the Style getter or by InitStyle. Read and CopyFrom go
        ''' through the Style property, so they fill the lazily created instance rather than
        ''' replacing it.
        ''' </summary>
        Private m_Style As Style
        ''' <summary>
        ''' These bits are neither written by Write nor copied by CopyFrom, so a loaded or copied
        ''' shape keeps whatever values its own instance already had.
        ''' </summary>
        Protected m_StateArrayNoSave As MyBitArray
        '0:鼠标碰撞测试
        '1:可删除
        '2:可增加子节点
        '3:用于AbsText的多行编辑
        Protected m_ParentContainer As RptContainerBase
        ''' <summary>
        ''' m_ParentID is the persisted form of the parent link. Read restores only this number; the
        ''' object reference in m_ParentContainer has to be attached again through
        ''' F_SetParentContainer.
        ''' </summary>
        Protected m_ParentID As Integer
        ''' <summary>
        ''' m_PackageID is changed through PackageID, which notifies the root, or set directly by
        ''' Read and CopyFrom, which do not.
        ''' </summary>
        Protected m_PackageID As Integer
        '-----------------------------
        '2007-6-19
        Friend Sub F_SetParentContainer(ByVal oParentContainer As RptContainerBase)
            ' Only direct self-parenting is rejected here; a longer loop through intermediate
            ' containers is not checked.
            If oParentContainer Is Me Then
                Throw New Exception("Dead loop, ParentContainer is own.")
            End If
            m_ParentContainer = oParentContainer
            ' The parent's ID is cached here so that Write can save it. If Nothing is passed, this
            ' line throws after m_ParentContainer has already been cleared.
            m_ParentID = m_ParentContainer.ID
        End Sub


        ''' <summary>
        ''' The field order must match Write exactly: ID, PackageID, ParentID, Name, Text, Dock
        ''' byte, extended-state byte, spare byte, X, Y, Width, Height, state byte, then the style.
        ''' Derived overrides that add fields have to keep the base part in this position.
        ''' </summary>
        Public Overridable Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
            m_ID = rd.ReadInt32
            m_PackageID = rd.ReadInt32
            m_ParentID = rd.ReadInt32
            ' Keeps the shared counter at or above every ID seen in the stream, whatever order the
            ' IDs arrive in.
            If LastID < m_ID Then
                LastID = m_ID
            End If
            m_Name = rd.ReadString()
            m_Text = rd.ReadString()
            ' The single byte is converted implicitly to the dock enum, mirroring the narrowing in
            ' Write.
            m_Dock = rd.ReadByte
            m_StateArrayEx.ByteValue = rd.ReadByte
            m_Spare3 = rd.ReadByte
            m_ClientRect.X = rd.ReadInt32
            m_ClientRect.Y = rd.ReadInt32
            m_ClientRect.Width = rd.ReadInt32
            m_ClientRect.Height = rd.ReadInt32
            m_StateArray.ByteValue = rd.ReadByte
            ' Going through Style may create the style from Root.Style first, so a root must be
            ' attached before reading unless this shape is its own root.
            Me.Style.Read(rd)
        End Sub

        ''' <summary>
        ''' Writes the same sequence Read consumes. The type fields and the no-save bits are not
        ''' part of the stream.
        ''' </summary>
        Public Overridable Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
            wt.Write(m_ID)
            wt.Write(m_PackageID)
            wt.Write(m_ParentID)
            wt.Write(m_Name)
            wt.Write(m_Text)
            ' Dock is narrowed to one byte so that it lines up with ReadByte in Read.
            wt.Write(CType(m_Dock, Byte))
            wt.Write(m_StateArrayEx.ByteValue)
            wt.Write(m_Spare3)
            wt.Write(m_ClientRect.X)
            wt.Write(m_ClientRect.Y)
            wt.Write(m_ClientRect.Width)
            wt.Write(m_ClientRect.Height)
            wt.Write(m_StateArray.ByteValue)
            Me.Style.Write(wt)
        End Sub


        ''' <summary>
        ''' Copies only the persisted fields. Everything is assigned directly, so no root
        ''' notification fires and no Location range check runs. ParentID, the parent reference, the
        ''' type fields and the no-save bits stay as they are, and the copy ends up with the same ID
        ''' as the source.
        ''' </summary>
        Public Overridable Sub CopyFrom(ByVal oSource As RptShapeBase)
            '从目标复制属性
            With oSource
                m_ID = oSource.ID
                m_PackageID = oSource.PackageID

                m_Name = oSource.Name
                m_Text = oSource.Text
                m_Dock = oSource.m_Dock
                m_StateArrayEx.ByteValue = oSource.m_StateArrayEx.ByteValue
                m_Spare3 = oSource.m_Spare3

                m_ClientRect = oSource.m_ClientRect
                m_StateArray.ByteValue = oSource.m_StateArray.ByteValue

                ' Style.CopyFrom copies into this shape's own style instance, which the Style
                ' getter creates first if it does not exist yet.
                Me.Style.CopyFrom(.Style)
            End With
        End Sub

        Public ReadOnly Property ShapeType() As NetRptShapeType
            Get
                Return m_Type2
            End Get
        End Property

        '------------------------------------------------------------------------

        Protected Sub F_SetShapeType(ByVal eType As NetRptShapeType)

            Me.m_Type2 = eType

        End Sub


        ''' <summary>
        ''' Like the other F_Set... members below, this writes the field directly, bypassing the
        ''' Location and Size checks and every root notification. That suits construction and
        ''' loading.
        ''' </summary>
        Friend Sub F_SetClientRect(ByVal tClientRect As Rectangle)
            m_ClientRect = tClientRect
        End Sub

        Friend Sub F_SetID(ByVal nID As Integer)
            m_ID = nID
        End Sub

        ''' <summary>
        ''' Takes plain bytes; nType2 is converted implicitly to the shape-type enum.
        ''' </summary>
        Friend Sub F_SetTypes(ByVal nType2 As Byte, ByVal nType3 As Byte)
            m_Type2 = nType2
            m_Type3 = nType3
        End Sub

        ''' <summary>
        ''' Replaces all eight bits of m_StateArray in one step, without raising
        ''' OnShapeStateChanged.
        ''' </summary>
        Friend Sub F_SetState(ByVal bState As Byte)
            m_StateArray.ByteValue = bState
        End Sub

        Public Property PackageID() As Integer
            Get
                Return m_PackageID
            End Get
            Set(ByVal Value As Integer)
                ' The event arguments are built before the assignment so that they still hold the
                ' old package ID. The callback needs only a root, not a parent.
                If m_PackageID <> Value Then
                    Dim e As New RptPackageChangedArgs(Me, m_PackageID, Value)
                    m_PackageID = Value
                    If HasRoot() AndAlso Not (IsUpdating()) Then
                        Root.OnShapePackageChanged(e)
                    End If
                End If
            End Set
        End Property

        Public ReadOnly Property ParentID() As Integer
            Get
                Return m_ParentID
            End Get
        End Property

        Friend Sub SetStyleChanged(ByVal oOldStyle As Style)
            ' Unlike PackageID, the style notification requires a parent. The caller supplies the
            ' style as it was before the change.
            If HasParent() AndAlso Not (IsUpdating()) Then
                Dim e As New RptStyleChangedArgs(Me, oOldStyle)
                Root.OnShapeStyleChanged(e)
            End If
        End Sub
        Public Function IsAbsContainer() As Boolean
            ' Relies on enum ordering: a container whose no-save bit 2 (CanAddChild) is set. Since
            ' that bit is not saved, a freshly read container reports False until the bit is set
            ' again.
            Return m_Type1 > NetRptShapeTypeA.PartOfShape AndAlso CanAddChild
        End Function

        Public Function IsContainer() As Boolean
            Return m_Type1 > NetRptShapeTypeA.PartOfShape
        End Function

        Public Function IsConnector() As Boolean
            Return (m_Type1 = NetRptShapeTypeA.Shape) AndAlso (m_Type2 = NetRptShapeType.IsConnector)
        End Function

        Public Function Editable() As Boolean
            ' Only non-readonly shapes that are not containers count as editable; containers are
            ' never editable here, whatever their ReadOnly bit.
            If (Not ([ReadOnly])) AndAlso (Not (IsContainer())) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsPart() As Boolean
            Return (m_Type1 = NetRptShapeTypeA.PartOfShape)
        End Function

        Public ReadOnly Property Type1() As NetRptShapeTypeA
            Get
                Return m_Type1
            End Get
        End Property

        Public ReadOnly Property Type2() As NetRptShapeType
            Get
                Return m_Type2
            End Get
        End Property

        Public ReadOnly Property Type3() As Byte
            Get
                Return m_Type3
            End Get
        End Property

        Public Property Left() As Integer
            Get
                Return m_ClientRect.Left
            End Get
            Set(ByVal Value As Integer)
                ' Routed through Location so that the range check and the location notifications
                ' apply; the top edge is kept.
                If m_ClientRect.X <> Value Then
                    Location = New Point(Value, m_ClientRect.Top)
                End If
            End Set
        End Property

        Public Property Top() As Integer
            Get
                Return m_ClientRect.Top
            End Get
            Set(ByVal Value As Integer)
                ' Same route as Left: the X coordinate is kept and Location does the checking and
                ' notifying.
                If m_ClientRect.Top <> Value Then
                    Location = New Point(m_ClientRect.X, Value)
                End If
            End Set
        End Property

        Public Property Width() As Integer
            Get
                Return m_ClientRect.Width
            End Get
            Set(ByVal Value As Integer)
                If m_ClientRect.Width <> Value Then
                    ' Stops the shape collapsing to a tiny box: if both the new width and the
                    ' current height are under 4 in magnitude, the width is forced to 4 with its
                    ' sign kept. Example: width 2 with height 3 becomes 4, width -1 becomes -4,
                    ' and 0 becomes 4; width 2 with height 10 is left alone.
                    If Math.Abs(Value) < 4 AndAlso Math.Abs(Height) < 4 Then
                        If Value < 0 Then
                            Value = -4
                        Else
                            Value = 4
                        End If
                    End If
                    ' Applied through Size so that the resize notifications fire; the height is
                    ' unchanged.
                    Size = New Size(Value, m_ClientRect.Height)
                End If
            End Set
        End Property

        Public ReadOnly Property Right() As Integer
            Get
                Return m_ClientRect.Right
            End Get
        End Property

        Public Property Height() As Integer
            Get
                Return m_ClientRect.Height
            End Get
            Set(ByVal Value As Integer)
                If m_ClientRect.Height <> Value Then
                    ' Mirror of the Width rule: the height is forced to plus or minus 4 only when
                    ' the current width is also under 4 in magnitude.
                    If Math.Abs(Value) < 4 AndAlso Math.Abs(Width) < 4 Then
                        If Value < 0 Then
                            Value = -4
                        Else
                            Value = 4
                        End If
                    End If
                    Size = New Size(m_ClientRect.Width, Value)
                End If
            End Set
        End Property

        Public ReadOnly Property Bottom() As Integer
            Get
                Return m_ClientRect.Bottom
            End Get
        End Property


        Public Property Location() As Point
            Get
                Return m_ClientRect.Location
            End Get
            Set(ByVal Value As Point)
                Dim oOldValue As Point
                Dim e As RptShapeLocationArgs

                ' A target beyond 100000 in either axis is silently ignored. The shape stays where
                ' it was and no event fires.
                If Math.Abs(Value.X) > 100000 OrElse Math.Abs(Value.Y) > 100000 Then
                Else
                    ' Shared Object.Equals compares the boxed points by value, so moving to the
                    ' same place does nothing.
                    If Not (Equals(Value, m_ClientRect.Location)) Then
                        oOldValue = m_ClientRect.Location
                        ' The field is updated before OnShapeLocationChanging runs, so handlers
                        ' see the new location on the shape and the old one in the arguments.
                        m_ClientRect.Location = Value

                        ' Notifications need a parent. "Changing" fires even inside an update
                        ' batch, while "Changed" fires only outside one.
                        If HasParent() Then
                            e = New RptShapeLocationArgs(Me, oOldValue)

                            Root.OnShapeLocationChanging(e)
                            If Not (IsUpdating()) Then
                                Root.OnShapeLocationChanged(e)
                            End If

                        End If
                    End If
                End If
            End Set
        End Property

        Public Property Size() As Size
            Get
                Return m_ClientRect.Size
            End Get
            Set(ByVal Value As Size)
                Dim oOldValue As Size
                Dim e As RptShapeSizeArgs

                ' Unlike Location there is no range check, so negative or very large sizes are
                ' stored as given.
                If Not (Equals(Value, m_ClientRect.Size)) Then
                    oOldValue = m_ClientRect.Size
                    m_ClientRect.Size = Value

                    ' Same two-stage pattern as Location: OnShapeResizing always fires when
                    ' parented, and OnShapeResize only outside an update batch.
                    If HasParent() Then

                        e = New RptShapeSizeArgs(Me, oOldValue)

                        Root.OnShapeResizing(e)
                        If Not (IsUpdating()) Then
                            Root.OnShapeResize(e)
                        End If
                    End If
                End If
            End Set
        End Property

        Public Property Dock() As NetRptDock
            Get
                Return m_Dock
            End Get
            Set(ByVal Value As NetRptDock)
                Dim eOldValue As NetRptDock
                Dim e As RptShapeDockArgs

                If m_Dock <> Value Then
                    eOldValue = m_Dock
                    m_Dock = Value

                    ' The dock notification needs both a parent and no update batch; otherwise the
                    ' new dock is stored silently.
                    If HasParent() AndAlso Not (IsUpdating()) Then
                        e = New RptShapeDockArgs(Me, eOldValue)

                        Root.OnShapeDockChanged(e)
                    End If
                End If
            End Set
        End Property

        Public Function CenterX() As Integer
            ' Width / 2 is a floating-point division, and CInt rounds halves to even. Example: X
            ' 10 with width 5 gives 12.5, which becomes 12; width 7 gives 13.5, which becomes 14.
            Return CInt(m_ClientRect.X + m_ClientRect.Width / 2)
        End Function

        Public Function CenterY() As Integer
            Return CInt(m_ClientRect.Y + m_ClientRect.Height / 2)
        End Function

        Public ReadOnly Property CenterPT() As Point
            Get
                Return New Point(CenterX, CenterY)
            End Get
        End Property

        Public Sub Reset()

            '因属性通常是指向对象的指针，所以我们多数都把一般属性放到Shape基类中。

            MouseHitTesting = False
        End Sub

        Public Property CanSelect() As Boolean
            Get
                Return m_StateArray(3)
            End Get
            Set(ByVal Value As Boolean)
                ' Every persisted state setter follows the same pattern. It takes the whole byte
                ' before flipping one bit, so RptShapeStateArgs carries the complete old and new
                ' bytes. It reports only when a root exists and no update batch is open; no parent
                ' is needed.
                If m_StateArray(3) <> Value Then
                    Dim eOldValue As Byte = m_StateArray.ByteValue
                    m_StateArray(3) = Value

                    If Not (IsUpdating()) AndAlso HasRoot() Then
                        Dim e As New RptShapeStateArgs(Me, eOldValue, m_StateArray.ByteValue)
                        Root.OnShapeStateChanged(e)
                    End If
                End If
            End Set
        End Property

        Public Property CanMove() As Boolean
            Get
                Return m_StateArray(4)
            End Get
            Set(ByVal Value As Boolean)
                If m_StateArray(4) <> Value Then
                    Dim eOldValue As Byte = m_StateArray.ByteValue
                    m_StateArray(4) = Value

                    If Not (IsUpdating()) AndAlso HasRoot() Then
                        Dim e As New RptShapeStateArgs(Me, eOldValue, m_StateArray.ByteValue)
                        Root.OnShapeStateChanged(e)
                    End If
                End If
            End Set
        End Property

        Public Property CanResize() As Boolean
            Get
                Return m_StateArray(5)
            End Get
            Set(ByVal Value As Boolean)
                If m_StateArray(5) <> Value Then
                    Dim eOldValue As Byte = m_StateArray.ByteValue
                    m_StateArray(5) = Value

                    If Not (IsUpdating()) AndAlso HasRoot() Then
                        Dim e As New RptShapeStateArgs(Me, eOldValue, m_StateArray.ByteValue)
                        Root.OnShapeStateChanged(e)
                    End If
                End If
            End Set
        End Property

        Public Property [ReadOnly]() As Boolean
            Get
                Return m_StateArray(6)
            End Get
            Set(ByVal Value As Boolean)
                ' ReadOnly feeds Editable; the notification follows the same pattern as the other
                ' state bits.
                If m_StateArray(6) <> Value Then
                    Dim eOldValue As Byte = m_StateArray.ByteValue
                    m_StateArray(6) = Value

                    If Not (IsUpdating()) AndAlso HasRoot() Then
                        Dim e As New RptShapeStateArgs(Me, eOldValue, m_StateArray.ByteValue)
                        Root.OnShapeStateChanged(e)
                    End If
                End If
            End Set
        End Property

        Public Property Locked() As Boolean
            Get
                Return m_StateArray(7)
            End Get
            Set(ByVal Value As Boolean)
                If m_StateArray(7) <> Value Then
                    Dim eOldValue As Byte = m_StateArray.ByteValue
                    m_StateArray(7) = Value

                    If Not (IsUpdating()) AndAlso HasRoot() Then
                        Dim e As New RptShapeStateArgs(Me, eOldValue, m_StateArray.ByteValue)
                        Root.OnShapeStateChanged(e)
                    End If
                End If
            End Set
        End Property

        Public Property Enabled() As Boolean
            Get
                Return m_StateArrayEx(0)
            End Get
            Set(ByVal Value As Boolean)
                ' Same pattern on the extended byte, so the arguments carry the extended byte's
                ' old and new values rather than m_StateArray's.
                If m_StateArrayEx(0) <> Value Then
                    Dim eOldValue As Byte = m_StateArrayEx.ByteValue
                    m_StateArrayEx(0) = Value

                    If Not (IsUpdating()) AndAlso HasRoot() Then
                        Dim e As New RptShapeStateArgs(Me, eOldValue, m_StateArrayEx.ByteValue)
                        Root.OnShapeStateChanged(e)
                        ' Enabled alone also asks for a repaint. RefreshMe itself does nothing
                        ' unless the shape is parented.
                        RefreshMe()
                    End If
                End If
            End Set
        End Property

        Public Property NotSaveImage() As Boolean
            Get
                Return m_StateArrayEx(1)
            End Get
            Set(ByVal Value As Boolean)
                If m_StateArrayEx(1) <> Value Then
                    Dim eOldValue As Byte = m_StateArrayEx.ByteValue
                    m_StateArrayEx(1) = Value

                    If Not (IsUpdating()) AndAlso HasRoot() Then
                        Dim e As New RptShapeStateArgs(Me, eOldValue, m_StateArrayEx.ByteValue)
                        Root.OnShapeStateChanged(e)
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' This hover flag is never saved. Changing it repaints because HasSelectedMarks shows the
        ''' handles whenever it is set.
        ''' </summary>
        Friend Property MouseHitTesting() As Boolean
            Get
                Return m_StateArrayNoSave(0)
            End Get
            Set(ByVal Value As Boolean)
                If m_StateArrayNoSave(0) <> Value Then
                    m_StateArrayNoSave(0) = Value
                    RefreshMe()
                End If
            End Set
        End Property

        ''' <summary>
        ''' The three no-save flags below only store their bit; they send no notification and cause
        ''' no repaint.
        ''' </summary>
        Friend Property CanDelete() As Boolean
            Get
                Return m_StateArrayNoSave(1)
            End Get
            Set(ByVal Value As Boolean)
                If m_StateArrayNoSave(1) <> Value Then
                    m_StateArrayNoSave(1) = Value
                End If
            End Set
        End Property

        Friend Property CanAddChild() As Boolean
            Get
                Return m_StateArrayNoSave(2)
            End Get
            Set(ByVal Value As Boolean)
                If m_StateArrayNoSave(2) <> Value Then
                    m_StateArrayNoSave(2) = Value
                End If
            End Set
        End Property

        Friend Property EditorMultiLine() As Boolean
            Get
                Return m_StateArrayNoSave(3)
            End Get
            Set(ByVal Value As Boolean)
                If m_StateArrayNoSave(3) <> Value Then
                    m_StateArrayNoSave(3) = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' AutoSize is a persisted bit (bit 2) but is reachable only from inside the assembly.
        ''' </summary>
        Friend Property AutoSize() As Boolean
            Get
                Return m_StateArray(2)
            End Get
            Set(ByVal Value As Boolean)
                If m_StateArray(2) <> Value Then
                    Dim eOldValue As Byte = m_StateArray.ByteValue
                    m_StateArray(2) = Value

                    If Not (IsUpdating()) AndAlso HasRoot() Then
                        Dim e As New RptShapeStateArgs(Me, eOldValue, m_StateArray.ByteValue)
                        Root.OnShapeStateChanged(e)
                    End If
                End If
            End Set
        End Property

        Public Property Selected() As Boolean
            Get
                Return m_StateArray(1)
            End Get
            Set(ByVal Value As Boolean)
                If m_StateArray(1) <> Value Then
                    ' Selecting is two-phase. When parented, outside a batch and with an active
                    ' page, the root is asked first with the page's current selection and this
                    ' shape, and a handler can cancel. Clearing the selection goes through the
                    ' same check.
                    If HasParent() AndAlso Not (IsUpdating()) Then
                        Dim e As RptBeforeShapeSelectedArgs

                        ' Without an active page no cancel check happens, yet the bit still
                        ' changes and OnShapeSelected still fires.
                        If Not (ActivePage Is Nothing) Then

                            e = New RptBeforeShapeSelectedArgs(ActivePage.SelectedItem, Me)

                            Root.OnBeforeShapeSelected(e)
                            If e.Cancel Then
                                Return
                            End If
                        End If
                    End If

                    m_StateArray(1) = Value

                    If HasParent() AndAlso Not (IsUpdating()) Then
                        ' Fires for both selecting and deselecting; the handler reads the new
                        ' state from Selected.
                        Root.OnShapeSelected(Me)
                    End If
                End If
            End Set
        End Property

        Public Overridable Property Visible() As Boolean
            Get
                Return m_StateArray(0)
            End Get
            Set(ByVal Value As Boolean)
                ' Overridable so that subclasses can react. The base version follows the usual
                ' state-bit notification pattern.
                If Value <> m_StateArray(0) Then
                    Dim e As RptShapeStateArgs
                    Dim eOldValue As Byte

                    eOldValue = m_StateArray.ByteValue
                    m_StateArray(0) = Value


                    If Not (IsUpdating()) AndAlso HasRoot() Then
                        e = New RptShapeStateArgs(Me, eOldValue, m_StateArray.ByteValue)

                        Root.OnShapeStateChanged(e)
                    End If
                End If
            End Set
        End Property

        '----------------------------------------------------------------

        Public Function HasParent() As Boolean
            Return (Not (m_ParentContainer Is Nothing))
        End Function

        Public ReadOnly Property ParentContainer() As RptContainerBase
            Get
                Return m_ParentContainer
            End Get
        End Property

        Public Function HasRoot() As Boolean
            Return (Not (m_Root Is Nothing))
        End Function

        Public ReadOnly Property Root() As IRoot
            Get
                Return m_Root
            End Get
        End Property

        Public Function GetMaxHeight() As Integer
            If HasParent() Then
                ' With a parent, the limit is the parent's client height. Otherwise it falls back
                ' to 100000, the same bound Location enforces.
                Return ParentContainer.GetClientRect.Height
            Else
                Return 100000
            End If
        End Function

        Public Function GetMaxWidth() As Integer
            If HasParent() Then
                Return ParentContainer.GetClientRect.Width
            Else
                Return 100000
            End If
        End Function

        Public Function HasSelectedMarks() As Boolean
            ' Handles show while hovered even when unselected, but a selected shape shows them
            ' only when it has a parent.
            If MouseHitTesting Then
                Return True
            ElseIf Selected AndAlso HasParent() Then
                Return True
            Else
                Return False
            End If
        End Function

        Protected Function GetMarkBackColor() As Color
            ' The hover colour is used only for a shape that is hovered but not selected; every
            ' other case uses the selected-mark colour.
            If Selected Then
                Return Root.SelectedMarkBackColor
            ElseIf HasSelectedMarks() Then
                Return Root.MouseHitTestBackColor
            Else
                Return Root.SelectedMarkBackColor
            End If
        End Function

        Protected Sub PaintSelectedMark(ByVal e As ReportDrawArgs, ByVal ePosition As NetRptMarkPostion)
            ' Builds a one-pixel continuous pen and a solid brush from the GdiManager, then hands
            ' over to the overload that draws. PaintSelectedMarks builds them once and reuses them
            ' for all handles.
            Dim myColor As Color = Root.SelectedMarkForeColor
            Dim backColor As Color = GetMarkBackColor()
            Dim oBorder As New Border(myColor, Border.LineStyle.Continuous, Border.LineWeight.One)
            Dim tIntorior As New Interior(backColor, backColor, Interior.PatternStyle.Solid)
            Dim oPen As Pen
            Dim oBrush As Brush


            oPen = e.GdiManager.GetBorderPen(oBorder)
            oBrush = e.GdiManager.GetInteriorBrush(tIntorior)
            PaintSelectedMark(e, ePosition, oPen, oBrush)
            tIntorior = Nothing
            oBorder = Nothing

        End Sub
        Protected Sub PaintSelectedMark(ByVal e As ReportDrawArgs, ByVal ePosition As NetRptMarkPostion, ByVal oPen As Pen, ByVal oBrush As Brush)
            Dim rect As Rectangle
            ' GetSelectedMarkRect already converts through the parent's PointToScreen.
            ' Root.RectToScreen is then applied on top of that before drawing.
            rect = GetSelectedMarkRect(ePosition)

            rect = Root.RectToScreen(rect)


            ' The four corners are drawn as circles and all other handles as squares; each is
            ' filled first so the outline stays visible.
            Select Case ePosition
                Case NetRptMarkPostion.LeftTop, NetRptMarkPostion.LeftBottom, NetRptMarkPostion.RightTop, NetRptMarkPostion.RightBottom

                    e.Graphics.FillEllipse(oBrush, rect)
                    e.Graphics.DrawEllipse(oPen, rect)

                Case Else
                    e.Graphics.FillRectangle(oBrush, rect)
                    e.Graphics.DrawRectangle(oPen, rect)
            End Select

        End Sub

        ''' <summary>
        ''' Hit-tests the handles in client coordinates, going down the left column, then the centre
        ''' column, then the right. The first hit wins when handles overlap on a small shape.
        ''' Example: at zoom below 2, a shape 4 wide at X 0 has a LeftTop box spanning -4 to 4 and a
        ''' CenterTop box spanning -1 to 5, so a point at X 2 on the top edge returns LeftTop.
        ''' </summary>
        Public Overridable Function GetMousePosition(ByVal ClientPt As Point) As NetRptMarkPostion
            Dim rect As Rectangle
            Dim ePosition As NetRptMarkPostion

            ePosition = NetRptMarkPostion.LeftTop
            rect = InnerGetSelectedMarkRect(ePosition, False)
            If rect.Contains(ClientPt) Then
                Return ePosition
            End If

            ePosition = NetRptMarkPostion.LeftMiddle
            rect = InnerGetSelectedMarkRect(ePosition, False)
            If rect.Contains(ClientPt) Then
                Return ePosition
            End If

            ePosition = NetRptMarkPostion.LeftBottom
            rect = InnerGetSelectedMarkRect(ePosition, False)
            If rect.Contains(ClientPt) Then
                Return ePosition
            End If

            ePosition = NetRptMarkPostion.CenterTop
            rect = InnerGetSelectedMarkRect(ePosition, False)
            If rect.Contains(ClientPt) Then
                Return ePosition
            End If

            ' CenterMiddle is tested here, although PaintSelectedMarks never draws it and
            ' SelectedMarksContainsPt ignores it.
            ePosition = NetRptMarkPostion.CenterMiddle
            rect = InnerGetSelectedMarkRect(ePosition, False)
            If rect.Contains(ClientPt) Then
                Return ePosition
            End If

            ePosition = NetRptMarkPostion.CenterBottom
            rect = InnerGetSelectedMarkRect(ePosition, False)
            If rect.Contains(ClientPt) Then
                Return ePosition
            End If


            ePosition = NetRptMarkPostion.RightTop
            rect = InnerGetSelectedMarkRect(ePosition, False)
            If rect.Contains(ClientPt) Then
                Return ePosition
            End If

            ePosition = NetRptMarkPostion.RightMiddle
            rect = InnerGetSelectedMarkRect(ePosition, False)
            If rect.Contains(ClientPt) Then
                Return ePosition
            End If


            ePosition = NetRptMarkPostion.RightBottom
            rect = InnerGetSelectedMarkRect(ePosition, False)
            If rect.Contains(ClientPt) Then
                Return ePosition
            End If

            ' None means the point is on no handle, though it may still lie inside the body.
            Return NetRptMarkPostion.None
        End Function

        Public Overridable Sub PaintSelectedMarks(ByVal e As ReportDrawArgs)
            Dim myColor As Color
            Dim backColor As Color
            Dim oBorder As Border
            Dim tIntorior As Interior
            Dim oPen As Pen
            Dim oBrush As Brush

            ' Draws eight handles (CenterMiddle is left out) with one shared pen and brush, and
            ' only when HasSelectedMarks allows it.
            If HasSelectedMarks() Then

                myColor = Root.SelectedMarkForeColor

                backColor = GetMarkBackColor()

                oBorder = New Border(myColor, Border.LineStyle.Continuous, Border.LineWeight.One)
                tIntorior = New Interior(backColor, backColor, Interior.PatternStyle.Solid)

                oPen = e.GdiManager.GetBorderPen(oBorder)
                oBrush = e.GdiManager.GetInteriorBrush(tIntorior)

                PaintSelectedMark(e, NetRptMarkPostion.LeftTop, oPen, oBrush)
                PaintSelectedMark(e, NetRptMarkPostion.LeftMiddle, oPen, oBrush)
                PaintSelectedMark(e, NetRptMarkPostion.LeftBottom, oPen, oBrush)
                PaintSelectedMark(e, NetRptMarkPostion.CenterTop, oPen, oBrush)
                PaintSelectedMark(e, NetRptMarkPostion.CenterBottom, oPen, oBrush)
                PaintSelectedMark(e, NetRptMarkPostion.RightTop, oPen, oBrush)
                PaintSelectedMark(e, NetRptMarkPostion.RightMiddle, oPen, oBrush)
                PaintSelectedMark(e, NetRptMarkPostion.RightBottom, oPen, oBrush)
                tIntorior = Nothing
                oBorder = Nothing
            End If

        End Sub

        Public Function GetSelectedMarkPoint(ByVal ePosition As NetRptMarkPostion) As Point
            ' Screen form of the handle centre; it requires a parent because the conversion uses
            ' ParentContainer.PointToScreen.
            Return InnerGetSelectedMarkPoint(ePosition, True)
        End Function

        Protected Function InnerGetSelectedMarkPoint(ByVal ePosition As NetRptMarkPostion, ByVal bScreenOrClient As Boolean) As Point
            Dim clientRect As Rectangle
            Dim tPoint As Point

            clientRect = GetMarkClientRect()

            ' Column and row are chosen independently from the position. Example: client rectangle
            ' (10, 20, 30, 40) with RightMiddle gives X = 40 and Y = 20 + 40 / 2 = 40. A position
            ' in neither list (None) leaves that coordinate at 0.
            Select Case ePosition
                Case NetRptMarkPostion.LeftTop, NetRptMarkPostion.LeftMiddle, NetRptMarkPostion.LeftBottom
                    tPoint.X = clientRect.X
                Case NetRptMarkPostion.CenterTop, NetRptMarkPostion.CenterMiddle, NetRptMarkPostion.CenterBottom
                    tPoint.X = CInt(clientRect.X + clientRect.Width / 2)
                Case NetRptMarkPostion.RightTop, NetRptMarkPostion.RightMiddle, NetRptMarkPostion.RightBottom
                    tPoint.X = clientRect.Right
            End Select

            Select Case ePosition
                Case NetRptMarkPostion.LeftTop, NetRptMarkPostion.CenterTop, NetRptMarkPostion.RightTop
                    tPoint.Y = clientRect.Y
                Case NetRptMarkPostion.LeftMiddle, NetRptMarkPostion.CenterMiddle, NetRptMarkPostion.RightMiddle
                    tPoint.Y = CInt(clientRect.Y + clientRect.Height / 2)
                Case NetRptMarkPostion.LeftBottom, NetRptMarkPostion.CenterBottom, NetRptMarkPostion.RightBottom
                    tPoint.Y = clientRect.Bottom
            End Select

            If bScreenOrClient Then
                ' With bScreenOrClient True and no parent, this dereferences Nothing and throws.
                Return ParentContainer.PointToScreen(tPoint)
            Else
                Return tPoint
            End If
        End Function

        Protected Overridable Function GetMarkClientRect() As Rectangle
            ' Hook for subclasses whose handles should frame a rectangle other than the client
            ' rectangle.
            Return GetClientRect()
        End Function

        Public Function GetSelectedMarkRect(ByVal ePosition As NetRptMarkPostion) As Rectangle
            Return InnerGetSelectedMarkRect(ePosition, True)
        End Function

        Protected Function InnerGetSelectedMarkRect(ByVal ePosition As NetRptMarkPostion, ByVal bScreenOrClient As Boolean) As Rectangle
            Dim nXY As Integer
            Dim tPoint As Point
            Dim nWidthHeight As Integer

            tPoint = InnerGetSelectedMarkPoint(ePosition, bScreenOrClient)
            nWidthHeight = GetSelectedMarkWH()
            Select Case ePosition
                ' Corner handles are 2 larger than edge handles so that the circles read as the
                ' same size as the squares.
                Case NetRptMarkPostion.LeftTop, NetRptMarkPostion.RightTop, NetRptMarkPostion.LeftBottom, NetRptMarkPostion.RightBottom
                    nWidthHeight += 2
            End Select

            ' Centres the box on the handle point. Example at zoom 2 or more: edge size 9 gives
            ' 4.5, which CInt rounds to 4, so the box runs from point minus 4 to point plus 5. The
            ' corner size 11 gives 5.5, which rounds to 6.
            nXY = CInt(nWidthHeight / 2)
            Return New Rectangle(tPoint.X - nXY, tPoint.Y - nXY, nWidthHeight, nWidthHeight)

        End Function

        Protected Function GetSelectedMarkWH() As Integer
            If HasParent() Then
                ' Handles grow from 6 to 9 pixels at a root zoom of 2 or more. An unparented shape
                ' always uses 6 and never consults the root.
                If Root.Zoom >= 2 Then
                    Return 9
                Else
                    Return 6
                End If
            Else
                Return 6
            End If
        End Function

        Public Overridable Sub RefreshMe()
            If HasParent() AndAlso Not (IsUpdating()) Then
                ' Asks the root to refresh as a whole rather than only this shape's area, and
                ' skips it while unparented or inside a batch.
                Root.RefreshMe()
            End If
        End Sub

        Protected Sub InitStyle()
            ' Used only by a shape that is its own root, so it has no parent style to inherit. It
            ' sets left/top alignment and the ColorManager defaults on a fresh style.
            If m_Style Is Nothing Then
                m_Style = New Style(True)
                m_Style.Alignment.Horizontal = HorizontalAlignment.Left
                m_Style.Alignment.Vertical = VerticalAlignment.Top
                m_Style.Interior.Color = ColorManager.DefaultBackColor
                m_Style.ForeColor = ColorManager.DefaultForeColor
                m_Style.LeftBorder.Color = ColorManager.DefaultBorderColor
                m_Style.TopBorder.Color = ColorManager.DefaultBorderColor
                m_Style.RightBorder.Color = ColorManager.DefaultBorderColor
                m_Style.BottomBorder.Color = ColorManager.DefaultBorderColor

            End If
        End Sub

        Public Overridable ReadOnly Property Style() As Style
            Get
                If (m_Style Is Nothing) Then
                    ' A non-root shape builds its style from Root.Style and then overrides
                    ' alignment and colours with the same defaults InitStyle uses. The root must
                    ' therefore be attached before Style is first read.
                    If Root Is Me Then
                        InitStyle()
                    Else
                        m_Style = New Style(Root.Style)
                        m_Style.Alignment.Horizontal = HorizontalAlignment.Left
                        m_Style.Alignment.Vertical = VerticalAlignment.Top
                        m_Style.Interior.Color = ColorManager.DefaultBackColor
                        m_Style.ForeColor = ColorManager.DefaultForeColor
                        m_Style.LeftBorder.Color = ColorManager.DefaultBorderColor
                        m_Style.TopBorder.Color = ColorManager.DefaultBorderColor
                        m_Style.RightBorder.Color = ColorManager.DefaultBorderColor
                        m_Style.BottomBorder.Color = ColorManager.DefaultBorderColor
                    End If
                End If

                Return m_Style
            End Get
        End Property

        ''' <summary>
        ''' The instance NewID and the shared AllocID bump the same counter; neither one assigns the
        ''' result to m_ID.
        ''' </summary>
        Public Function NewID() As Integer
            LastID += 1
            Return LastID
        End Function

        Public Shared Function AllocID() As Integer
            LastID += 1
            Return LastID
        End Function

        Public ReadOnly Property ID() As Integer
            Get
                Return m_ID
            End Get
        End Property

        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal Value As String)
                Dim e As RptShapeNameTextArgs
                Dim eOldValue As String

                ' VB string comparison treats Nothing and an empty string as equal, so switching
                ' between them neither notifies nor renames.
                If Not (m_Name = Value) Then
                    ' The arguments capture the name and text before the change, so handlers can
                    ' see what was replaced.
                    e = New RptShapeNameTextArgs(Me, m_Name, m_Text)

                    eOldValue = m_Name
                    m_Name = Value

                    If HasRoot() AndAlso Not (IsUpdating()) Then
                        Root.OnShapeNameTextChanged(e)
                    End If

                    ' The parent's ShapeList is told about the rename with both names, even inside
                    ' an update batch, because this step is not guarded by IsUpdating.
                    If HasParent() Then
                        ParentContainer.ShapeList.F_Rename(Me, eOldValue, Value)
                    End If
                End If
            End Set
        End Property

        Public Overridable Property Text() As String
            Get
                Return m_Text
            End Get
            Set(ByVal Value As String)
                Dim e As RptShapeNameTextArgs

                If Not (m_Text = Value) Then
                    ' Same old-value capture as Name. Text has no list to update, so only the root
                    ' is told.
                    e = New RptShapeNameTextArgs(Me, m_Name, m_Text)
                    m_Text = Value

                    If HasRoot() AndAlso Not (IsUpdating()) Then
                        Root.OnShapeNameTextChanged(e)
                    End If
                End If
            End Set
        End Property



        '-----------------------------------------------------------------------------------------------

        Public Overridable Function SelectedMarksContainsPt(ByVal ClientPt As Point) As Boolean
            ' Tests the eight drawn handles in client coordinates, without CenterMiddle, and
            ' returns on the first hit.
            Dim bContainer As Boolean = False

            bContainer = InnerGetSelectedMarkRect(NetRptMarkPostion.LeftTop, False).Contains(ClientPt)
            If bContainer Then Return True

            bContainer = InnerGetSelectedMarkRect(NetRptMarkPostion.LeftMiddle, False).Contains(ClientPt)
            If bContainer Then Return True

            bContainer = InnerGetSelectedMarkRect(NetRptMarkPostion.LeftBottom, False).Contains(ClientPt)
            If bContainer Then Return True

            bContainer = InnerGetSelectedMarkRect(NetRptMarkPostion.CenterTop, False).Contains(ClientPt)
            If bContainer Then Return True

            bContainer = InnerGetSelectedMarkRect(NetRptMarkPostion.CenterBottom, False).Contains(ClientPt)
            If bContainer Then Return True

            bContainer = InnerGetSelectedMarkRect(NetRptMarkPostion.RightTop, False).Contains(ClientPt)
            If bContainer Then Return True

            bContainer = InnerGetSelectedMarkRect(NetRptMarkPostion.RightMiddle, False).Contains(ClientPt)
            If bContainer Then Return True

            bContainer = InnerGetSelectedMarkRect(NetRptMarkPostion.RightBottom, False).Contains(ClientPt)
            If bContainer Then Return True



            Return False
        End Function

        Public Function GetClientRect() As Rectangle
            Return m_ClientRect
        End Function

        Public Overridable Function ContainsPoint(ByVal ClientPt As Point) As Boolean
            ' An unselected shape is hit only on its body. A selected one is also hit on its
            ' handles, which reach up to half a handle beyond the edges. Rectangle.Contains
            ' excludes the right and bottom edges and matches nothing when the width or height is
            ' negative.
            If Not (Selected) Then
                Return m_ClientRect.Contains(ClientPt)
            Else
                Dim bContainer As Boolean

                bContainer = m_ClientRect.Contains(ClientPt)
                If bContainer Then
                    Return True
                End If

                Return SelectedMarksContainsPt(ClientPt)
            End If
        End Function

        Public Overridable Function ContainsScreenPt(ByVal ScreenPt As Point) As Boolean
            ' An unparented shape treats the screen point as already being in its client
            ' coordinates.
            If HasParent() Then
                Dim ClientPt As Point
                ClientPt = ParentContainer.PointToClient(ScreenPt)


                Return ContainsPoint(ClientPt)
            Else
                Return ContainsPoint(ScreenPt)
            End If
        End Function

        Protected Function EnValidRect(ByVal rect As Rectangle) As Rectangle
            Dim nWidth As Integer
            Dim nHeight As Integer

            ' Flips a negative width so that the same span is described from its left edge.
            ' Example: X 50 with width -20 has Right 30, so the result is X 30, width 20. Height
            ' is handled the same way below.
            If rect.Width < 0 Then
                nWidth = rect.Width
                rect.X = rect.Right
                rect.Width = Math.Abs(nWidth)
            End If


            If rect.Height < 0 Then
                nHeight = rect.Height
                rect.Y = rect.Bottom
                rect.Height = Math.Abs(nHeight)
            End If
            Return rect
        End Function

        Public Sub SetBoundsLRTB(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
            ' Each coordinate pair goes through SortAB before Rectangle.FromLTRB builds the
            ' rectangle from its edges.
            SortAB(X1, X2)
            SortAB(Y1, Y2)

            SetBounds(Rectangle.FromLTRB(X1, Y1, X2, Y2))
        End Sub

        Public Sub SetBounds(ByVal rc As Rectangle)

            If Not (Equals(m_ClientRect, rc)) Then

                ' Location is applied before Size, and each raises its own notifications. A
                ' location outside plus or minus 100000 is ignored while the new size is still
                ' applied.
                Location = rc.Location
                Size = rc.Size


            End If
        End Sub

        Public Sub SetBounds(ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer)
            SetBounds(New Rectangle(X, Y, nWidth, nHeight))
        End Sub

        Public Sub SetBounds(ByVal tLocation As Point, ByVal tSize As Size)
            SetBounds(New Rectangle(tLocation, tSize))
        End Sub

        Public Overridable Function GetMinWidth() As Integer
            ' Overridable default minimum of 6 for both axes; it is not consulted by the setters
            ' in this class.
            Return 6
        End Function

        Public Overridable Function GetMinHeight() As Integer
            Return 6
        End Function

        Public Function ValidatedRect(ByVal rc As Rectangle) As Rectangle
            Dim nLeft As Integer
            Dim nTop As Integer
            Dim nRight As Integer
            Dim nBottom As Integer

            nLeft = rc.X
            nTop = rc.Y
            nRight = rc.Right
            nBottom = rc.Bottom

            ' Same edge pairing as SetBoundsLRTB, except that the result is returned instead of
            ' applied.
            SortAB(nLeft, nRight)
            SortAB(nTop, nBottom)

            rc = Rectangle.FromLTRB(nLeft, nTop, nRight, nBottom)
            Return rc
        End Function

        Protected Function RectContains(ByVal rc As Rectangle, ByVal tPoint As Point) As Boolean
            ' Inclusive on all four edges, unlike Rectangle.Contains. This matters in
            ' CalcTouchPoint, whose bottom-edge test line lies exactly on Bottom.
            If Not (tPoint.X < rc.Left OrElse tPoint.X > rc.Right) Then
                If Not (tPoint.Y < rc.Top OrElse tPoint.Y > rc.Bottom) Then
                    Return True
                End If
            End If

            Return False
        End Function

        Public Function ParentPage() As RptPage
            Dim oContainer As RptContainerBase

            ' A parented shape starts the search at its parent and never tests itself, so a
            ' parented page returns an ancestor page or Nothing.
            If HasParent() Then
                oContainer = ParentContainer
            Else
                ' Only an unparented shape whose Type1 is Page returns itself.
                If m_Type1 = NetRptShapeTypeA.Page Then
                    Return CType(Me, RptPage)
                Else
                    Return Nothing
                End If
            End If

            ' Walks up the parents until the first container of Page type is found. Nothing is
            ' returned if the chain ends first.
            While Not (oContainer Is Nothing)
                If oContainer.Type1 = NetRptShapeTypeA.Page Then
                    Return CType(oContainer, RptPage)
                End If
                oContainer = oContainer.ParentContainer
            End While

            Return Nothing
        End Function

        Public Overridable Function GetTouchPoint(ByVal eConnArgs As RptTouchPointArgs) As Point
            Dim tConnRect As Rectangle

            tConnRect = Me.GetClientRect()

            ' Overridable so that shapes whose outline differs from the client rectangle can
            ' supply their own touch point.
            Return CalcTouchPoint(tConnRect, eConnArgs)
        End Function

        Public Function CalcTouchPoint(ByVal tClientRect As Rectangle, ByVal eConnArgs As RptTouchPointArgs) As Point
            Dim MousePressMouseMoveLine As MathLine
            Dim tBRect As Rectangle
            Dim tCrossPoint As Point
            Dim tLine As MathLine
            Dim tCRect As Rectangle

            MousePressMouseMoveLine = eConnArgs.ConnLine
            tBRect = MousePressMouseMoveLine.GetValidRect()
            tCRect = tClientRect
            ' The edges are tried in a fixed order: top, right (taken one pixel inside at Right -
            ' 1), bottom, then left. The first crossing with the connector line is taken if it
            ' lies both on the shape (inclusive) and within the connector's own bounding
            ' rectangle.
            tLine = New MathLine(tCRect.Left, tCRect.Top, tCRect.Right, tCRect.Top)

            tCrossPoint = MathLine.globalCrossPoint(MousePressMouseMoveLine, tLine)
            If RectContains(tCRect, tCrossPoint) AndAlso RectContains(tBRect, tCrossPoint) Then
                Return tCrossPoint
            End If
            'Here tCrossPoint is not connecting line's pt and ctrlrect's pt
            tLine.SetValues(tCRect.Right - 1, tCRect.Top, tCRect.Right - 1, tCRect.Bottom)
            tCrossPoint = MathLine.globalCrossPoint(MousePressMouseMoveLine, tLine)
            If RectContains(tCRect, tCrossPoint) AndAlso RectContains(tBRect, tCrossPoint) Then
                Return tCrossPoint
            End If

            'Here tCrossPoint is not connecting line's pt and ctrlrect's pt
            tLine.SetValues(tCRect.Right, tCRect.Bottom, tCRect.Left, tCRect.Bottom)
            tCrossPoint = MathLine.globalCrossPoint(MousePressMouseMoveLine, tLine)
            If RectContains(tCRect, tCrossPoint) AndAlso RectContains(tBRect, tCrossPoint) Then
                Return tCrossPoint
            End If
            'Here tCrossPoint is not connecting line's pt and ctrlrect's pt
            tLine.SetValues(tCRect.Left, tCRect.Bottom, tCRect.Left, tCRect.Top)
            tCrossPoint = MathLine.globalCrossPoint(MousePressMouseMoveLine, tLine)
            If RectContains(tCRect, tCrossPoint) AndAlso RectContains(tBRect, tCrossPoint) Then
                Return tCrossPoint
            End If
            ' No edge qualified. Point.Empty is (0, 0), so callers cannot tell this result apart
            ' from a genuine touch at the origin.
            Return Point.Empty
        End Function

        '2007-2-6
        Public Overridable Function GetIconKey() As String
            Return ""
        End Function

        '2007-12-20
        Public Overridable Function CreateImageForOwner() As Image
            ' The image is sized to the shape's own Width and Height. A zero or negative size
            ' makes the Bitmap constructor throw ArgumentException.
            Dim clientWidth As Integer = Width
            Dim clientHeight As Integer = Height
            Dim bmp As Bitmap
            Dim gp As Graphics
            Dim clientRect As Rectangle
            Dim gd As GdiManager
            Dim g As ExtendedGraphics
            Dim rptDrawArgs As ReportDrawArgs

            bmp = New Bitmap(clientWidth, clientHeight, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
            gp = Graphics.FromImage(bmp)
            Try
                clientRect = New Rectangle(0, 0, clientWidth, clientHeight)
                gd = Root.GdiManager()
                g = New ExtendedGraphics(gd, gp)
                rptDrawArgs = New ReportDrawArgs(gd, g, clientRect)
                ' The bitmap is cleared to white, and then the shape paints itself with a drawing
                ' rectangle placed at the origin rather than at its client location.
                gp.Clear(Color.White)
                Me.Paint(Me, rptDrawArgs)
            Finally
                ' Only the Graphics is disposed. The returned bitmap belongs to the caller.
                gp.Dispose()
            End Try
            Return bmp
        End Function

        '2007-11-21
        Public Overridable Function GetEditorRect() As Rectangle
            Dim rect As Rectangle

            If HasParent() Then

                ' The rectangle is converted twice, first through the parent's RectToScreen and
                ' then the root's, following the same chain as handle painting.
                rect = ParentContainer.RectToScreen(m_ClientRect)
                rect = Root.RectToScreen(rect)
            Else
                rect = m_ClientRect
            End If

            ' Shrinks the rectangle by 3 on every side so that the editor sits inside the border.
            ' Example: 100 by 20 becomes 94 by 14.
            rect.Inflate(-3, -3)
            Return rect
        End Function

        '2007-12-07
        Protected Overridable Sub OnProcessEventCmd(ByVal eEventType As NetRptEventType, ByVal mySender As RptSender, ByVal e As Object)
            ' The shape records itself as the handler before dispatching. Each handled event sets
            ' Cancel to stop further routing; ProcessCmdKey and unlisted event types leave Cancel
            ' as it was. MouseClick is not dispatched here, and a payload of the wrong type throws
            ' InvalidCastException at the cast.
            mySender.ReturnShape = Me
            Select Case eEventType
                Case NetRptEventType.MouseMove
                    OnMouseMove(mySender.sender, CType(e, System.Windows.Forms.MouseEventArgs))
                    mySender.Cancel = True
                    Exit Select
                Case NetRptEventType.MouseDown
                    OnMouseDown(mySender.sender, CType(e, System.Windows.Forms.MouseEventArgs))
                    mySender.Cancel = True

                    Exit Select
                Case NetRptEventType.MouseUp
                    OnMouseUp(mySender.sender, CType(e, System.Windows.Forms.MouseEventArgs))
                    mySender.Cancel = True
                    Exit Select
                Case NetRptEventType.MouseDblClick
                    OnMouseDoubleClick(mySender.sender, CType(e, System.Windows.Forms.MouseEventArgs))
                    mySender.Cancel = True
                    Exit Select
                Case NetRptEventType.DragDrop
                    Me.OnDragDrop(mySender.sender, CType(e, System.Windows.Forms.DragEventArgs))
                    mySender.Cancel = True
                    Exit Select
                Case NetRptEventType.DragEnter
                    Me.OnDragEnter(mySender.sender, CType(e, System.Windows.Forms.DragEventArgs))
                    mySender.Cancel = True
                    Exit Select
                Case NetRptEventType.DragLeave
                    Me.OnDragLeave(mySender.sender, CType(e, System.EventArgs))
                    mySender.Cancel = True
                    Exit Select
                Case NetRptEventType.DragOver
                    Me.OnDragOver(mySender.sender, CType(e, System.Windows.Forms.DragEventArgs))
                    mySender.Cancel = True
                    Exit Select
                Case NetRptEventType.GiveFeedback
                    Me.OnGiveFeedback(mySender.sender, CType(e, System.Windows.Forms.GiveFeedbackEventArgs))
                    mySender.Cancel = True
                    Exit Select
                Case NetRptEventType.KeyDown
                    Me.OnKeyDown(mySender.sender, CType(e, System.Windows.Forms.KeyEventArgs))
                    mySender.Cancel = True
                    Exit Select
                Case NetRptEventType.KeyPress
                    Me.OnKeyPress(mySender.sender, CType(e, System.Windows.Forms.KeyPressEventArgs))
                    mySender.Cancel = True
                    Exit Select
                Case NetRptEventType.KeyUp
                    Me.OnKeyUp(mySender.sender, CType(e, System.Windows.Forms.KeyEventArgs))
                    mySender.Cancel = True
                    Exit Select
                Case NetRptEventType.PreviewKeyDown
                    OnPreviewKeyDown(mySender.sender, CType(e, System.Windows.Forms.PreviewKeyDownEventArgs))
                    mySender.Cancel = True
                    Exit Select
                Case NetRptEventType.ProcessCmdKey
                    Exit Select
            End Select
        End Sub

#Region "虚函数，继承开发时需重载"

        Public MustOverride Sub OnDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Public MustOverride Sub OnDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Public MustOverride Sub OnDragLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Public MustOverride Sub OnDragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Public MustOverride Sub OnGiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs)
        Public MustOverride Sub OnKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Public MustOverride Sub OnKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Public MustOverride Sub OnKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Public MustOverride Sub OnMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Public MustOverride Sub OnMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Public MustOverride Sub OnMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Public MustOverride Sub OnMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Public MustOverride Sub OnMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Public MustOverride Sub OnPreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Public MustOverride Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ''' <summary>
        ''' Paint is also what CreateImageForOwner calls to render the shape into an off-screen
        ''' bitmap.
        ''' </summary>
        Public MustOverride Sub Paint(ByVal sender As Object, ByVal e As ReportDrawArgs)
        Public MustOverride Sub OnPaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
        Public MustOverride Sub OnPaintBackgroud(ByVal sender As Object, ByVal e As ReportDrawArgs)
        Public MustOverride Sub DrawBorders(ByVal e As ReportDrawArgs)
        Public MustOverride Sub FillBackgroup(ByVal e As ReportDrawArgs)
        Public MustOverride Function GetScreenRect(ByVal e As ReportDrawArgs) As Rectangle
        Public MustOverride Function GetScreenClipRect(ByVal e As ReportDrawArgs) As Rectangle
        Public MustOverride Function GetScreenRect(ByVal e As ReportDrawArgs, ByVal clientRect As Rectangle) As Rectangle
        Public MustOverride Function GetScreenPoint(ByVal e As ReportDrawArgs, ByVal clientPoint As Point) As Point
        Public MustOverride Sub ManagePopupMenus(ByVal tMouseLocation As Point)
        Public MustOverride Sub UpdateConnectedShapes()
        Public MustOverride Sub OnClickContextMenuItem(ByVal sender As Object, ByVal e As ReportMenus.MenuArgs)

#End Region

        '2007-12-11
        Public ReadOnly Property ActivePage() As RptPage
            Get
                ' Requires an attached root; Selected checks this value for Nothing before using
                ' the page's selection.
                Return Root.ActivePage
            End Get
        End Property

        Public Function AbsTop() As Integer
            ' IIf evaluates both sides and returns Object, which is converted back to Integer.
            ' With a negative height, Bottom is above Top. Example: Top 50 with height -20 gives
            ' Bottom 30, so AbsTop is 30 and AbsBottom is 50.
            Return IIf(Top <= Bottom, Top, Bottom)
        End Function

        Public Function AbsBottom() As Integer
            Return IIf(Top > Bottom, Top, Bottom)
        End Function


        Public Function AbsLeft() As Integer
            ' Same normalisation horizontally: Left 40 with width -15 gives Right 25, so AbsLeft
            ' is 25 and AbsRight is 40.
            Return IIf(Left <= Right, Left, Right)
        End Function

        Public Function AbsRight() As Integer
            Return IIf(Left > Right, Left, Right)
        End Function

        '2008-5-13
        Public Overridable Function GetConvertingText() As String
            ' By default the converted text is just Text; subclasses can override it to supply
            ' other content.
            Return Text
        End Function

    End Class
End Namespace
