' A typed list of report list items that keeps a cached list of its visible items and reads and
' writes itself as a checked binary block. Each mutating override sets VisibleItemsChanged, so
' GetVisibleItems rebuilds its cache on the next call. For each item, Write stores a type string
' before the item's own data. Read needs an IRoot whose ShapeCreator rebuilds each item from that
' string. Text helpers map item names to and from newline-separated lines.
Imports lbDrawEngine.Enums
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.lbnUtilities
Namespace lbDrawEngine.dorteVel.Shapes
Public Class RptListItems : Inherits lbnUtilities.MyListBase(Of RptListItemBase) : Implements IReadWrite
    Protected m_ReportDesigner As IRoot

    Private m_VisibleItemsChanged As Boolean = False
    Public Property VisibleItemsChanged As Boolean
        Get
            Return m_VisibleItemsChanged
        End Get
        Set(value As Boolean)
            m_VisibleItemsChanged = value
        End Set
    End Property

    Private m_VisibleItems As List(Of RptListItemBase)
    ''' <summary>
    ''' Returns the same cached list instance every time and clears and refills it in place when
    ''' dirty, so callers holding a reference see it change. Code that toggles an item's Visible
    ''' directly must set VisibleItemsChanged itself, or the cache stays stale.
    ''' </summary>
    Public Function GetVisibleItems() As List(Of RptListItemBase)
        If Not m_VisibleItems Is Nothing Then
            If Not VisibleItemsChanged Then
                Return m_VisibleItems
            End If
        End If

        If m_VisibleItems Is Nothing Then
            m_VisibleItems = New List(Of RptListItemBase)
        Else
            m_VisibleItems.Clear()
        End If

        Dim itm As RptListItemBase, i As Integer
        For i = 0 To UBound
            itm = Me(i)
            If itm.Visible Then
                m_VisibleItems.Add(itm)
            End If
        Next

        VisibleItemsChanged = False
        Return m_VisibleItems
    End Function
    Public Overloads Sub Add(oItem As RptListItemBase)
        Me.AddObject(oItem)
    End Sub

    Public Overloads Sub Insert(oItem As RptListItemBase, nInsertAt As Integer)
        Me.AddObject(oItem, nInsertAt)
    End Sub

    Public Overrides Sub Clear()
        MyBase.Clear()
        VisibleItemsChanged = True
    End Sub

    Public Overrides Overloads Sub AddObject(vObject As RptListItemBase, Optional nInsertAt As Integer = -1)
        MyBase.AddObject(vObject, nInsertAt)
        VisibleItemsChanged = True
    End Sub

    Public Overrides Sub Remove(vObject As RptListItemBase)
        MyBase.Remove(vObject)
        VisibleItemsChanged = True
    End Sub

    Public Overrides Sub RemoveAt(nIndex As Integer)
        MyBase.RemoveAt(nIndex)
        VisibleItemsChanged = True
    End Sub

    ''' <summary>
    ''' The list is cleared first. Items are created only when the header carries the 1111 code that
    ''' Write stamps and version 1; otherwise the list stays empty. With the parameterless
    ''' constructor ReportDesigner is Nothing, so the ShapeCreator lookup fails.
    ''' </summary>
    Public Sub Read(rd As IO.BinaryReader) Implements IReadWrite.Read
        Dim objCheck As New lbDrawEngine.CollectionObjectCheck
        Dim ShapeCreator = Me.ReportDesigner.ShapeCreator
        Me.Clear() : Call objCheck.Read(rd)
        If objCheck.ObjCode = 1111 _
        AndAlso objCheck.Version = 1 Then
            Dim itmCheck As New lbDrawEngine.ShapeCheck(),
                cnt As Integer = objCheck.ObjectCount - 1, i As Integer,
                itm As RptListItemBase
            For i = 0 To cnt
                itmCheck.Read(rd)
                If itmCheck.IsValid Then
                    itm = ShapeCreator.CreateListItem(itmCheck.ShapeFullName)
                    itm.Read(rd) : Me.Add(itm)
                End If
            Next
            ' A count mismatch is only reported in a message box; the items read so far are kept.
            If Me.Count <> objCheck.ObjectCount Then
                MsgBox("读文件错误，检验错误: 实际读对象数 <> objCheck.ObjectCount ")
            End If
        End If
    End Sub

    Public Sub Write(wt As IO.BinaryWriter) Implements IReadWrite.Write
        Dim objCheck As New lbDrawEngine.CollectionObjectCheck(1111, Me.Count)
        objCheck.Write(wt)
        Dim itm As RptListItemBase, itmCheck As lbDrawEngine.ShapeCheck
        For i = 0 To UBound
            itm = Me(i)
            ' The item's ToString text goes into the ShapeCheck that Read later uses to choose
            ' which item type to create.
            itmCheck = New ShapeCheck(itm.ToString)
            itmCheck.Write(wt) : itm.Write(wt)
        Next
    End Sub

    Public Sub New(oRoot As IRoot)
        Me.m_ReportDesigner = oRoot
    End Sub
    Public Sub New()
        Me.m_ReportDesigner = Nothing
    End Sub

    Public ReadOnly Property ReportDesigner() As lbDrawEngine.dorteVel.Shapes.IRoot
        Get
            Return Me.m_ReportDesigner
        End Get
    End Property

    Public Function GetText() As String
        Dim s As String = ""
        For i = LBound To UBound
            If i = 0 Then
                s = Me(i).Name
            Else
                s &= vbNewLine & Me(i).Name
            End If
        Next
        Return s
    End Function

    ''' <summary>
    ''' Existing items are renamed line by line, and extra lines are appended as new RptClassItem
    ''' objects. Items past the last line are kept. With three items and five lines, three are
    ''' renamed and two are added.
    ''' </summary>
    Public Sub SetText(sTextList As String)
        Dim s1() As String = Split(sTextList, vbNewLine), cnt As Integer = s1.GetUpperBound(0)
        If cnt > UBound Then cnt = UBound
        For i = 0 To cnt
            Me(i).Name = s1(i)
        Next
        Dim oCls As RptClassItem, idx As Integer
        idx = Me.UBound + 1 : If idx < 0 Then idx = 0
        For i = idx To s1.GetUpperBound(0)
            oCls = New RptClassItem()
            oCls.Name = s1(i)
            Me.Add(oCls)
        Next
    End Sub

    Public Function VisibleCount() As Integer
        Dim c As Integer = 0
        For i = 0 To Me.UBound
            If Me(i).Visible > 0 Then
                c += 1
            End If
        Next
        Return c
    End Function

    ''' <summary>
    ''' A Nothing source leaves the list untouched, even when bAppend is False. Each copy is a new
    ''' RptClassItem or RptTableItem chosen by bClassOrTable, not by the source item's own type.
    ''' </summary>
    Public Sub CopyFrom(oSource As RptListItems, bClassOrTable As Boolean, bAppend As Boolean)
        If oSource Is Nothing Then Return
        If Not bAppend Then Me.Clear()
        Dim oItm As RptListItemBase
        For i = 0 To oSource.UBound
            If bClassOrTable Then
                oItm = New RptClassItem()
            Else
                oItm = New RptTableItem()
            End If
            oItm.CopyFrom(oSource.Item(i))
            Me.Add(oItm)
        Next
    End Sub
End Class
End Namespace
