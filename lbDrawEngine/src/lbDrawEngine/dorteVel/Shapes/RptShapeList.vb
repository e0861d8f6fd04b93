' Holds the ordered shapes owned by one container, which is a page or a container shape, along
' with a name index. It is where shapes are added, removed, reordered, painted, hit-tested and
' saved. List order is the z-order: index 0 is the back and is painted first, while the last index
' is the front and is tested first for mouse input. Add and Remove keep the list and the name
' index in step under a lock. They notify the root of each change unless BeginUpdate is in effect
' or the page is reading or writing. Read clears the list and rebuilds it, through the root's
' RptShapeCreator, from the layout that Write produces.
Imports lbDrawEngine.lbnUtilities
Imports System.Drawing
Imports lbDrawEngine.elriRel
Namespace lbDrawEngine.dorteVel.Shapes
''' <summary>
''' 处理一个形状列表的操作，它可以是一个页面，或是一个容器形状.
''' </summary>
''' <remarks></remarks>
Public Class RptShapeList
    Implements IReadWrite
    ''' <summary>
    ''' This code goes into the collection header, and Read accepts the data only when the header
    ''' carries this code and version 1.
    ''' </summary>
    Private Const C_ObjCode As Integer = 10003

    Protected m_ParentContainer As RptContainerBase
    Protected m_ObjectList As New List(Of RptShapeBase)
    ''' <summary>
    ''' Maps a name to the first shape added under it. F_Rename never indexes an empty name, but
    ''' AddObject adds a shape's name whatever it is.
    ''' </summary>
    Protected m_NameList As New MyKeyListBase(Of String, RptShapeBase)
    ''' <summary>
    ''' The lock covers only the changes to the list and the index; lookups and root notifications
    ''' happen outside it.
    ''' </summary>
    Private ReadOnly _Padlock As New Object
    Private m_Updating As Boolean = False


    
    Private m_ParentPage As RptPage = Nothing
    ''' <summary>
    ''' Asks the container for its page on first use and keeps the answer. While that answer is
    ''' Nothing, the lookup is repeated on every call.
    ''' </summary>
    Private Function GetParentPage() As RptPage
        If (Me.m_ParentPage Is Nothing) Then
            m_ParentPage = Me.ParentContainer.ParentPage()
        End If
        Return m_ParentPage
    End Function

    ''' <summary>
    ''' 开始更新，更新期间不引发添加、移除事件
    ''' </summary>
    Public Sub BeginUpdate()
        ' This flag only silences the root notifications in AddObject and Remove. It is a plain
        ' flag, not a counter, so with nested pairs the first EndUpdate ends the update.
        m_Updating = True
    End Sub

    ''' <summary>
    ''' 结束更新
    ''' </summary>
    Public Sub EndUpdate()
        m_Updating = False
    End Sub
    ''' <summary>
    ''' 测试是否处于UpDate中
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsUpdating() As Boolean
        Return Me.m_Updating
    End Function
    
    Public Sub New(ByVal oParentContainer As RptContainerBase)
        If oParentContainer Is Nothing Then
            Throw New Exception("oParentContainer is nothing!!!")
        End If
  
        m_ParentContainer = oParentContainer
    End Sub
    Public ReadOnly Property Root() As IRoot
        Get
            Return Me.m_ParentContainer.Root
        End Get
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return Me.m_ObjectList.Count
        End Get
    End Property

    ''' <summary>
    ''' This is -1 when the list is empty, so every LBound-to-UBound loop runs zero times.
    ''' </summary>
    Public ReadOnly Property UBound() As Integer
        Get
            Return Me.m_ObjectList.Count - 1
        End Get
    End Property

    Public ReadOnly Property LBound() As Integer
        Get
            Return 0
        End Get
    End Property
    
    ''' <summary>
    ''' 由Shape内部使用
    ''' </summary>
    ''' <param name="oShape"></param>
    ''' <param name="sOldName"></param>
    ''' <param name="sNewName"></param>
    ''' <remarks></remarks>
    Friend Sub F_Rename(ByVal oShape As RptShapeBase, ByVal sOldName As String, ByVal sNewName As String)
        ' A rename to a name the index already holds is ignored, and both the index and the
        ' shape's name stay as they were. For example, renaming A to "B" while "B" exists does
        ' nothing.
        If sOldName = sNewName Then
            Return
        ElseIf m_NameList.ContainsKey(sNewName) Then
            Return
        End If
        ' Empty names are never put in the index by this method.
        If Len(sOldName) > 0 AndAlso m_NameList.ContainsKey(sOldName) Then
            m_NameList.Remove(sOldName)
        End If
        If Len(sNewName) > 0 AndAlso Not m_NameList.ContainsKey(sNewName) Then
            m_NameList.Add(sNewName, oShape)
            If oShape.Name <> sNewName Then
                oShape.Name = sNewName
            End If
        End If
    End Sub

    Public Function IndexIsValid(ByVal nIndex As Integer) As Boolean
        Return (nIndex >= 0 AndAlso nIndex < Count)

    End Function
    
    
    ''' <summary>
    ''' 添加一个对象到ObjectList中,由内部调用，加入到父容器中
    ''' </summary>
    ''' <param name="vObject"></param>
    ''' <param name="nInsertAt"></param>
    ''' <remarks></remarks>
    Protected Sub AddObject(ByVal vObject As RptShapeBase, Optional ByVal nInsertAt As Integer = -1)
        If (vObject Is Nothing) Then
            Throw New Exception("vObject is nothing.")
        End If

        ' The parent link is set even when the shape is already in the list.
        vObject.F_SetParentContainer(Me.ParentContainer)

        If Not (Me.Contains(vObject)) Then
            SyncLock (Me._Padlock)
                ' An index outside 0..Count-1, including the default -1, appends the shape to the
                ' end, which is the front of the z-order. For example, with Count = 3, nInsertAt =
                ' 3 appends rather than inserts.
                If (nInsertAt >= 0 AndAlso nInsertAt < Me.Count) Then
                    Me.m_ObjectList.Insert(nInsertAt, vObject)
                Else
                    Me.m_ObjectList.Add(vObject)
                End If
                ' If another shape already holds this name, the index keeps pointing at that
                ' shape, and this one can only be reached by position or ID.
                If Not (Me.m_NameList.ContainsKey(vObject.Name)) Then
                    Me.m_NameList.Add(vObject.Name, vObject)
                End If
            End SyncLock
            Dim oCurrentPage As RptPage = Me.GetParentPage()
            ' No notification is raised for parts (IsPart) or when the container has no page.
            If Not oCurrentPage Is Nothing AndAlso vObject.IsPart = False Then

                '如果是处于更新状态，则不引发事件
                If (Me.ParentContainer Is Nothing OrElse Me.IsUpdating OrElse oCurrentPage.IsWriteReading) Then
                Else
                    Me.Root.OnShapeAdded(vObject)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' 添加一个实例
    ''' </summary>
    ''' <param name="oShape"></param>
    ''' <remarks></remarks>
    Public Function Add(ByVal oShape As RptShapeBase) As RptShapeBase
        '不能添加自身
        If oShape Is ParentContainer Then
            Throw New Exception("oShape is same as ParentContainer, cannot add own to own.")
        End If


        AddObject(oShape)
        ' After the add, a message shape gets an ID from the parent container only when its ID is
        ' below 1; an ID of 1 or more is kept.
        If TypeOf oShape Is RptMessage Then
            With CType(oShape, RptMessage)
                If .MessageID < 1 Then
                    .MessageID = Me.ParentContainer.AllocMessageID
                End If
            End With
        ElseIf TypeOf oShape Is RptSelfMessage Then
            With CType(oShape, RptSelfMessage)
                If .MessageID < 1 Then
                    .MessageID = Me.ParentContainer.AllocMessageID
                End If
            End With
        End If
        Return oShape
    End Function

    Public Overridable Sub Delete(ByVal vObject As RptShapeBase)
        Me.Remove(vObject)
    End Sub

    Public Overridable Sub Clear()
        ' Unlike Remove, Clear ignores BeginUpdate and the page's read/write state, calls no
        ' RemoveAttachedFile, and sends one list-cleared notification instead of one per shape.
        SyncLock (Me._Padlock)
            Me.m_ObjectList.Clear()
            Me.m_NameList.Clear()
        End SyncLock
        '因为是清除所有，所以不传入个具体的对象
        If Me.HasParent Then
            Me.Root.OnShapeListClear(Me.ParentContainer)
        End If
    End Sub
    Public Function HasParent() As Boolean
        Return Not Me.m_ParentContainer Is Nothing
    End Function
    ''' <summary>
    ''' 从容器中移去对象,不是删除该对象而是将它移出父容器的list.
    ''' </summary>
    ''' <param name="vObject"></param>
    ''' <remarks></remarks>
    Public Overridable Sub Remove(ByVal vObject As RptShapeBase)
        ' A shape that is not in this list is ignored.
        If Me.Contains(vObject) Then
            ' The shape's own page is looked up here, before the shape leaves the list, to decide
            ' whether to release its attached file. The file is left alone while the page is
            ' reading or writing.
            Dim oCurrentPage As RptPage = vObject.ParentPage
            If Not oCurrentPage Is Nothing Then
                If Not oCurrentPage.IsWriteReading Then

                    If TypeOf vObject Is RptAttachedFile Then
                        Dim file As RptAttachedFile = vObject
                        file.RemoveAttachedFile()
                    End If
                End If
            End If

            SyncLock (Me._Padlock)
                Me.m_ObjectList.Remove(vObject)
                ' The name entry is dropped only when it points at this very shape, so removing a
                ' shape that shares a name does not delete the other shape's entry.
                If Me.m_NameList.ContainsKey(vObject.Name) Then
                    If Me.m_NameList.Item(vObject.Name) Is vObject Then
                        Me.m_NameList.Remove(vObject.Name)
                    End If
                End If
            End SyncLock
            oCurrentPage = Me.GetParentPage()
            If Not oCurrentPage Is Nothing AndAlso vObject.IsPart = False Then
                '如果是处于更新状态，则不引发事件
                If (Me.ParentContainer Is Nothing OrElse Me.IsUpdating OrElse oCurrentPage.IsWriteReading) Then
                Else
                    Me.Root.OnShapeRemoved(vObject)
                End If

            End If
        End If
    End Sub


    Public Overridable Sub RemoveAt(ByVal nIndex As Integer)
        ' An index out of range makes the list indexer throw before anything is removed.
        Dim vObject As RptShapeBase = Me(nIndex)
        Me.Remove(vObject)
    End Sub
    Public Function IndexOf(ByVal vObject As RptShapeBase) As Integer
        Return Me.m_ObjectList.IndexOf(vObject)
    End Function

    Public Function Find(ByVal oShape As RptShapeBase) As Integer
        Dim i As Integer
        For i = Me.LBound To Me.UBound
            If Me(i) Is oShape Then
                Return i
            End If
        Next
        Return -1
    End Function
    Public Function Find(ByVal key As String) As RptShapeBase

        If Me.ConainsKey(key) Then
            Return m_NameList.Item(key)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' A linear scan that returns the first direct child with the given ID; shapes nested inside
    ''' child containers are not searched.
    ''' </summary>
    Public Function Find(ByVal nShapeID As Integer) As RptShapeBase
        Dim i As Integer
        For i = Me.LBound To Me.UBound
            If Me(i).ID = nShapeID Then
                Return Me(i)
            End If
        Next
        Return Nothing
    End Function

    Public Function TryGetValue(ByVal key As String, ByRef rtValue As RptShapeBase) As Boolean
        '==============================================
        ' 获取值
        '==============================================
        rtValue = Me.Find(key)
        Return Not rtValue Is Nothing
    End Function

    ''' <summary>
    ''' A String key looks up the name index and gives Nothing when the name is missing. Any other
    ''' value is converted with CInt and used as a position, which throws when it is out of range.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal vIndex As Object) As RptShapeBase
        Get
            If (TypeOf vIndex Is String) Then
                If (Me.m_NameList.ContainsKey(CStr(vIndex))) Then
                    Return Me.m_NameList.Item(CStr(vIndex))
                Else
                    Return Nothing
                End If
            Else
                Return Me.m_ObjectList.Item(CInt(vIndex))
            End If
        End Get
    End Property

    ''' <summary>
    ''' Query the existience of a shape.
    ''' </summary>
    ''' <param name="vObject">A shape instance.</param>
    ''' <returns>True if the object is in the list, false otherwise.</returns>
    ''' <remarks>Queries the collection, to determine if a shape is in it.
    ''' </remarks>
    Public Function Contains(ByVal vObject As RptShapeBase)
        Return Me.m_ObjectList.Contains(vObject)
    End Function

    Public Function ConainsKey(ByVal key As String) As Boolean
        Return Me.m_NameList.ContainsKey(key)
    End Function

    Public Sub AddRange(ByVal oShapes() As RptShapeBase)
        '==============================================
        ' 为了满足报表设计工具的需求，因为它要求的格式
        ' 将用到此函数.....
        '==============================================
        Dim i As Integer
        For i = 0 To oShapes.GetUpperBound(0)
            Add(oShapes(i))
        Next
    End Sub

    Public Function GetChildIndex(ByVal oShape As RptShapeBase) As Integer
        '================================================
        ' 为满足报表设计器的接口的要求
        '================================================
        Return IndexOf(oShape)
    End Function
    Public Function IndexOfKey(ByVal key As String) As Integer
        If Me.ConainsKey(key) Then
            Return m_ObjectList.IndexOf(m_NameList.Item(key))
        Else
            Return -1
        End If
    End Function
    Public ReadOnly Property ParentContainer() As RptContainerBase
        Get
            Return Me.m_ParentContainer
        End Get
    End Property

    ''' <summary>
    '''  Moves the specified shape backward in the z-order. Shapes with a higher z-order imply they are nearer the foreground as opposed to the background of the collection of shapes.
    ''' </summary>
    ''' <param name="vObject">The shape.</param>
    ''' <remarks> Moves a shape with respect to other objects in the report. This method moves the object to the beginning of the collection.
    ''' </remarks>
    Public Sub SendToBack(ByVal vObject As RptShapeBase)
        ' With fewer than two shapes, or when the shape is already at index 0, the order cannot
        ' change, so nothing is refreshed.
        If Count < 2 Then
            Return
        End If
        If Me(LBound) Is vObject Then
            Return
        End If
        SyncLock (Me._Padlock)
            ' For example, sending C to the back turns [A, B, C] into [C, A, B], so Paint draws C
            ' first and A and B cover it.
            Me.m_ObjectList.Remove(vObject)
            Me.m_ObjectList.Insert(0, vObject)
        End SyncLock
        Me.ParentContainer.RefreshMe()
    End Sub

    ''' <summary>
    ''' Moves the specified shape forward in the z-order. 
    ''' </summary>
    ''' <param name="vObject">The shape.</param>
    ''' <remarks>Moves a shape with respect to other objects in the report. This method moves the object to the end of the collection.
    ''' </remarks>    
    Public Sub BringToFront(ByVal vObject As RptShapeBase)
        If Count < 2 Then
            Return
        End If
        If Me(UBound) Is vObject Then
            Return
        End If
        SyncLock (Me._Padlock)
            ' For example, bringing A to the front turns [A, B, C] into [B, C, A], so A is painted
            ' last and wins hit tests.
            Me.m_ObjectList.Remove(vObject)
            Me.m_ObjectList.Add(vObject)
        End SyncLock
        Me.ParentContainer.RefreshMe()
    End Sub

    Friend Function FindByPoint(ByVal ScreenPt As Point) As RptShapeBase
        ' Converts the screen point into the container's client coordinates, which is the space in
        ' which ContainsPoint is tested.
        Dim ClientPt As Point = ParentContainer.PointToClient(ScreenPt)
        Return FindByClientPoint(ClientPt)
    End Function

    Friend Function FindByPoint(ByVal ScreenPt As Point, ByVal oExceptShape As RptShapeBase) As RptShapeBase
        Dim ClientPt As Point = ParentContainer.PointToClient(ScreenPt)
        Return FindByClientPointExclude(ClientPt, oExceptShape)
    End Function

    Friend Function FindByClientPoint(ByVal ClientPt As Point) As RptShapeBase
        ' Scans from the last index down so that the topmost shape under the point is the one
        ' returned.
        For idx As Integer = UBound To 0 Step -1
            If Me(idx).ContainsPoint(ClientPt) Then
                Return Me(idx)
            End If
        Next
        Return Nothing
    End Function
    Friend Function FindByClientPointExclude(ByVal ClientPt As Point, ByVal oExcludeShape As RptShapeBase) As RptShapeBase
        Dim oShape As RptShapeBase
        For idx As Integer = UBound To 0 Step -1
            oShape = Me(idx)
            ' The excluded shape is skipped, so a shape lying beneath it can be found instead.
            If oShape Is oExcludeShape Then
            ElseIf oShape.ContainsPoint(ClientPt) Then
                Return oShape
            End If
        Next
        Return Nothing
    End Function
    Public Sub Paint(ByVal sender As System.Object, ByVal e As ReportDrawArgs)
        '不可见则不画自己
        If Not Me.ParentContainer.Visible Then
            ' When the container is hidden, none of its children are painted either.
            Return
        End If
        Dim i As Integer
        ' Paints from back to front, so each later shape is drawn over the earlier ones.
        For i = LBound To UBound
            Me(i).Paint(sender, e)
        Next
    End Sub
    Friend Function OnMouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean

        If Me.ParentContainer.Visible = False Then
            Return False
        End If
        Dim ClientPt As Point = Me.ParentContainer.PointToClient(e.Location)
        ' 因为要处理容器中的对象，所以对象是一个个寻找的。  

        
            Dim i As Integer
            Dim oShape As RptShapeBase
            For i = Me.UBound To 0 Step -1
                oShape = Me(i)
                ' Containers are hit-tested by their client rectangle and other shapes by
                ' ContainsPoint. The front-most shape that is hit gets the event, and returning
                ' True tells the caller the event was handled.
                If oShape.IsContainer Then
                    Dim ClientRect As Rectangle = oShape.GetClientRect()
                    If ClientRect.Contains(ClientPt) Then
                        Me(i).OnMouseUp(sender, e)
                        Return True
                    End If
                Else
                    If oShape.ContainsPoint(ClientPt) Then
                        Me(i).OnMouseUp(sender, e)
                        Return True
                    End If
                End If
            Next
        
        Return False
    End Function

    Friend Function OnMouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean
        If Me.ParentContainer.Visible = False Then
            Return False
        End If
        Dim ClientPt As Point = Me.ParentContainer.PointToClient(e.Location)
        ' 因为要处理容器中的对象，所以对象是一个个寻找的。    

        
            Dim oShape As RptShapeBase
            For idx As Integer = Me.UBound To 0 Step -1
                oShape = Me(idx)
                If oShape.IsContainer Then
                    Dim ClientRect As Rectangle = oShape.GetClientRect()
                    If ClientRect.Contains(ClientPt) Then
                        Me(idx).OnMouseMove(sender, e)
                        Return True
                    End If
                Else
                    If oShape.ContainsPoint(ClientPt) Then
                        Me(idx).OnMouseMove(sender, e)
                        Return True
                    End If
                End If
            Next
        
        Return False
    End Function

    Friend Function OnMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean
        If Me.ParentContainer.Visible = False Then
            Return False
        End If
        Dim ClientPt As Point = Me.ParentContainer.PointToClient(e.Location)
        ' 因为要处理容器中的对象，所以对象是一个个寻找的。

       
            Dim oShape As RptShapeBase
            Dim idx As Integer
            For idx = Me.UBound To 0 Step -1
                oShape = Me(idx)
                If oShape.IsContainer Then
                    Dim ClientRect As Rectangle = oShape.GetClientRect()
                    If ClientRect.Contains(ClientPt) Then
                        Me(idx).OnMouseDown(sender, e)
                        Return True
                    End If
                Else
                    If oShape.ContainsPoint(ClientPt) Then
                        Me(idx).OnMouseDown(sender, e)
                        Return True
                    End If
                End If
            Next
       
        Return False
    End Function

    Friend Function OnMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean
        If Me.ParentContainer.Visible = False Then
            Return False
        End If
        Dim ClientPt As Point = Me.ParentContainer.PointToClient(e.Location)
        ' 因为要处理容器中的对象，所以对象是一个个寻找的。
             
            Dim oShape As RptShapeBase
            Dim idx As Integer
            For idx = Me.UBound To 0 Step -1
                oShape = Me(idx)
            ' Unlike the up, move and down handlers, this tests every shape by its client
            ' rectangle, whether or not it is a container.
            Dim ClientRect As Rectangle = oShape.GetClientRect()
            If ClientRect.Contains(ClientPt) Then
                Me(idx).OnMouseDoubleClick(sender, e)
                Return True
            End If
            Next
        Return False
    End Function


    Friend Function OnMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean
        If Me.ParentContainer.Visible = False Then
            Return False
        End If
        Dim ClientPt As Point = Me.ParentContainer.PointToClient(e.Location)
        ' 因为要处理容器中的对象，所以对象是一个个寻找的。

        
            Dim oShape As RptShapeBase
            Dim idx As Integer
            For idx = Me.UBound To 0 Step -1
                oShape = Me(idx)
            ' Every shape is tested by its client rectangle here too, the same as in
            ' OnMouseDoubleClick.
            Dim ClientRect As Rectangle = oShape.GetClientRect()
            If ClientRect.Contains(ClientPt) Then
                Me(idx).OnMouseClick(sender, e)
                Return True
            End If
            Next
        
        Return False
    End Function

    Friend Sub UpdateConnectedShapes()
        '更新被连接的对象
        Me.Root.NotFireBoundsChange = True
        ' The root's bounds-change notifications are switched off while each child updates its
        ' connected shapes. Finally switches them back on even after an error.
        Try
            Dim i As Integer
            Dim oShape As RptShapeBase
            For i = 0 To UBound
                oShape = Me(i)
                oShape.UpdateConnectedShapes()
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error in UpdateConnectedShapes")
        Finally
            Me.Root.NotFireBoundsChange = False
        End Try

    End Sub

    Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
        Dim objCheck As New CollectionObjectCheck
        Dim oShapeCreator As RptShapeCreator = Me.Root.ShapeCreator
        ' The list is emptied first, so data whose header fails the check leaves the list empty.
        Me.Clear()

        Dim oCurrentPage As RptPage = Me.GetParentPage

        objCheck.Read(rd)
        ' The layout is a CollectionObjectCheck header holding the code, the version and the
        ' count. After it comes, for each shape, a ShapeCheck naming the shape's type, followed by
        ' the shape's own data, exactly as Write emits them.
        If objCheck.ObjCode = C_ObjCode AndAlso objCheck.Version = 1 Then
            Dim SChk As New ShapeCheck
            Dim i As Integer
            For i = 0 To objCheck.ObjectCount - 1
                SChk.Read(rd)
                If SChk.IsValid Then
                    ' False tells the new shape not to allocate an ID. Because CreateShape never
                    ' returns Nothing, a type name that cannot be built comes back as a
                    ' RptWinFormControl.
                    Dim oShape As RptShapeBase = oShapeCreator.CreateShape(SChk.ShapeFullName, False)
                    ' The shape is added before its data is read, so AddObject indexes it under
                    ' the name it has right after construction.
                    Me.Add(oShape)
                    oShape.Read(rd)
                    ' A shape that was saved as selected becomes the page's selected item; when
                    ' several were selected, the last one read wins.
                    If oShape.Selected AndAlso Not oCurrentPage Is Nothing Then
                        oCurrentPage.SelectedItem = oShape
                    End If
                End If
            Next
            ' Entries whose ShapeCheck is not valid create no shape, which leaves Count short of
            ' the header count and triggers this message; loading still continues.
            If Me.Count <> objCheck.ObjectCount Then
                MsgBox("读文件错误，检验错误: 实际读对象数 <> objCheck.ObjectCount ")
            End If

            ' This runs only once the whole list is loaded, so every child is present when
            ' connections are updated.
            Call Me.UpdateConnectedShapes()
        End If

    End Sub

    Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
        ' The header records the code and the current count, and Read later compares this count
        ' with the number of shapes it actually rebuilt.
        Dim objCheck As New CollectionObjectCheck(C_ObjCode, Me.Count)
        objCheck.Write(wt)
        Dim i As Integer
        For i = 0 To Me.Count - 1
            Dim oShape As RptShapeBase = Me(i)
            Dim sChk As New ShapeCheck(oShape)
            sChk.Write(wt)
            oShape.Write(wt)
        Next
    End Sub

End Class
End Namespace
