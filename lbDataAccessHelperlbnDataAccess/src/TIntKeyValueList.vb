' Keeps integer-keyed text entries indexed three ways so that one list can back a drop-down: one
' index sorted by key, one sorted by value, and, if asked for at construction, one in insertion
' order. Add puts each entry into all the indexes and Remove takes it out of all of them. The sort
' mode and the insertion-order flag then decide the order that Values, the combo box fillers and
' GetComboBoxListIndex share, so a combo box position and a list position match. The file also
' holds the generic key/value entry, its integer form and a formula field set up for where-only
' use.
Imports lbDataAccessHelper.lbnUtilities

Public Class TIntKeyValueList
    ''' <summary>
    ''' Looks entries up by integer key, and gives the positional order when SortBy is ByKey and
    ''' there is no insertion-order list.
    ''' </summary>
    Private m_KeyList As New SortedList(Of Integer, TIntKeyValue)
    ''' <summary>
    ''' Reverse lookup by text, so values must be unique across entries; it gives the positional
    ''' order when SortBy is ByValue and there is no insertion-order list.
    ''' </summary>
    Private m_ValueList As New SortedList(Of String, TIntKeyValue)
    Private m_SortBy As SortByMode = SortByMode.ByKey
    ''' <summary>
    ''' Stays Nothing unless the insertion-order list was requested; when present it takes
    ''' precedence over SortBy for every positional read.
    ''' </summary>
    Private m_List As List(Of TIntKeyValue)
    Private m_HasNormalList As Boolean = False

    ''' <summary>
    ''' The mode and the flag are fixed here; only AddFrom with clearing changes them later.
    ''' </summary>
    Sub New(Optional ByVal eSortByMode As SortByMode = SortByMode.ByKey, Optional ByVal bHasNormalList As Boolean = False)
        m_SortBy = eSortByMode
        m_HasNormalList = bHasNormalList
        If m_HasNormalList Then m_List = New List(Of TIntKeyValue)
    End Sub
    Public ReadOnly Property HasNormalList() As Boolean
        Get
            Return m_HasNormalList
        End Get
    End Property
    Public ReadOnly Property SortBy() As SortByMode
        Get
            Return m_SortBy
        End Get
    End Property
    Public Enum SortByMode As Byte
        ByKey = 0
        ByValue = 1
    End Enum
    'Add---------------------------------------------------------------------------------------- 
    Public Sub Add(ByVal oIntKeyValue As TIntKeyValue)
        ' An entry is taken only when both its key and its value are new; a duplicate of either is
        ' dropped silently, so the indexes keep holding the same entries.
        If Not m_KeyList.ContainsKey(oIntKeyValue.Key) Then
            If Not m_ValueList.ContainsKey(oIntKeyValue.Value) Then
                m_KeyList.Add(oIntKeyValue.Key, oIntKeyValue)
                m_ValueList.Add(oIntKeyValue.Value, oIntKeyValue)
                If m_List IsNot Nothing Then m_List.Add(oIntKeyValue)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike the object overload, an existing key is updated in place instead of being ignored,
    ''' and the entry keeps its position in m_List.
    ''' </summary>
    Public Sub Add(ByVal nKey As Integer, ByVal sValue As String, Optional ByVal sValue2 As String = "")
        If m_KeyList.ContainsKey(nKey) Then
            With m_KeyList.Item(nKey)
                ' The old text must leave the value index before it is overwritten, or it would
                ' keep pointing at this entry under stale text.
                m_ValueList.Remove(.Value)
                .Value = sValue
                .Value2 = sValue2
                m_ValueList(sValue) = m_KeyList.Item(nKey)
            End With
        Else
            ' New keys go through the object overload, so a value already used by another key
            ' makes this call do nothing.
            Dim oIntKeyValue As New TIntKeyValue(nKey, sValue)
            oIntKeyValue.Value2 = sValue2
            Add(oIntKeyValue)
        End If
    End Sub
    Public Sub AddFrom(ByVal oIntKeyValues As TIntKeyValueList, Optional ByVal bClearExisted As Boolean = True)
        If oIntKeyValues Is Nothing Then Return
        If Not bClearExisted Then
            Append(oIntKeyValues)
            Return
        End If
        ' Clear runs while m_List still reflects the old settings; the list is rebuilt or dropped
        ' just below.
        Me.Clear()
        '清单当前设置
        m_SortBy = oIntKeyValues.SortBy
        m_HasNormalList = oIntKeyValues.HasNormalList
        If m_HasNormalList Then
            m_List = New List(Of TIntKeyValue)
        Else
            m_List = Nothing
        End If
        '从源 加载，以保证 是同步的
        For nIndex As Integer = 0 To oIntKeyValues.Count() - 1
            If m_HasNormalList Then
                Add(oIntKeyValues.ItemByIndex(nIndex)) '先源排序次序加
            Else
                Add(oIntKeyValues(nIndex))
            End If
        Next
    End Sub
    Public Sub CopyFrom(ByVal oIntKeyValues As TIntKeyValueList)
        Call AddFrom(oIntKeyValues)
    End Sub
    ''' <summary>
    ''' Keeps this list's own mode and flag; source entries whose key or value already exists here
    ''' are skipped by Add.
    ''' </summary>
    Public Sub Append(ByVal oIntKeyValues As TIntKeyValueList)
        If oIntKeyValues Is Nothing Then Return
        For nIndex As Integer = 0 To oIntKeyValues.Count() - 1
            If oIntKeyValues.HasNormalList Then
                Add(oIntKeyValues.ItemByIndex(nIndex)) '先源排序次序加
            Else
                Add(oIntKeyValues(nIndex))
            End If
        Next
    End Sub
    'Options --------------------------------------------------------------------
    Public Sub Clear()
        m_KeyList.Clear()
        m_ValueList.Clear()
        If m_List IsNot Nothing Then m_List.Clear()
    End Sub
    ''' <summary>
    ''' Example: keys 3 'b', 1 'c', 2 'a' added in that order read as 'b','c','a' with the
    ''' insertion-order list, 'c','a','b' ByKey and 'a','b','c' ByValue.
    ''' </summary>
    Default Public ReadOnly Property Values(ByVal nIndex As Integer) As TIntKeyValue
        Get
            If m_HasNormalList Then
                Return m_List(nIndex)
            Else
                If m_SortBy = SortByMode.ByKey Then
                    Return m_KeyList.Values(nIndex)
                Else
                    Return m_ValueList.Values(nIndex)
                End If
            End If
        End Get
    End Property
    ''' <summary>
    ''' Throws when the key is absent; ContainsKey or GetValue give a lookup that does not throw.
    ''' </summary>
    Public ReadOnly Property Item(ByVal nKey As Integer) As TIntKeyValue
        Get
            Return m_KeyList(nKey)
        End Get
    End Property

    Public ReadOnly Property ItemByIndex(ByVal nIndex As Integer) As TIntKeyValue
        Get
            If m_HasNormalList Then
                Return m_List(nIndex)
            Else
                Return Me.Values(nIndex)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Add fills both sorted lists together, so the mode only picks which count is read.
    ''' </summary>
    Public Function Count() As Integer
        If m_SortBy = SortByMode.ByKey Then
            Return m_KeyList.Count
        Else
            Return m_ValueList.Count
        End If
    End Function
    Public Function UBound() As Integer
        Return m_KeyList.Count - 1
    End Function
    '获取当前关键字标识对应的 文本值-----------------------------------------------------
    Public Function GetKey(ByVal sValue As String) As Integer
        If m_ValueList.ContainsKey(sValue) Then
            Return m_ValueList.Item(sValue).Key
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Returns an empty string for an unknown key, as GetValue2 does.
    ''' </summary>
    Public Function GetValue(ByVal nKey As Integer) As String
        If m_KeyList.ContainsKey(nKey) Then
            Return m_KeyList.Item(nKey).Value
        Else
            Return ""
        End If
    End Function
    Public Function GetValue2(ByVal nKey As Integer) As String
        If m_KeyList.ContainsKey(nKey) Then
            Return m_KeyList.Item(nKey).Value2
        Else
            Return ""
        End If
    End Function
    Public Function ContainsKey(ByVal nKey As Integer) As Boolean
        Return m_KeyList.ContainsKey(nKey)
    End Function
    Public Function ContainsValue(ByVal sValue As String) As Boolean
        Return m_ValueList.ContainsKey(sValue)
    End Function
    '填充下拉框----------------------------------------------------------------------------
    Public Sub FillComboBox(ByVal oComboBox As ComboBox)
        oComboBox.Items.Clear()
        If m_HasNormalList Then
            For nIndex As Integer = 0 To m_List.Count - 1
                oComboBox.Items.Add(m_List(nIndex).Value)
            Next
        ElseIf m_SortBy = SortByMode.ByKey Then
            For nIndex As Integer = 0 To m_KeyList.Count - 1
                oComboBox.Items.Add(m_KeyList.Values(nIndex).Value)
            Next
        Else
            For nIndex As Integer = 0 To m_ValueList.Count - 1
                oComboBox.Items.Add(m_ValueList.Values(nIndex).Value)
            Next
        End If
    End Sub

    Public Sub FillToolStripComboBox(ByVal oToolStripComboBox As ToolStripComboBox)
        oToolStripComboBox.Items.Clear()
        If m_HasNormalList Then
            For nIndex As Integer = 0 To Me.Count - 1
                oToolStripComboBox.Items.Add(ItemByIndex(nIndex).Value)
            Next
        ElseIf m_SortBy = SortByMode.ByKey Then
            For nIndex As Integer = 0 To m_KeyList.Count - 1
                oToolStripComboBox.Items.Add(m_KeyList.Values(nIndex).Value)
            Next
        Else
            For nIndex As Integer = 0 To m_ValueList.Count - 1
                oToolStripComboBox.Items.Add(m_ValueList.Values(nIndex).Value)
            Next
        End If
    End Sub
    Public Sub FillComboBox(ByVal oTextEditor As CtlTextEditor, Optional ByVal bAutoSelectFirstItem As Boolean = False)
        ' Does nothing unless the editing control exists and is a ComboBox; the editor is also
        ' given a reference to this list.
        If oTextEditor.EditingControl Is Nothing Then Return
        If TypeOf oTextEditor.EditingControl Is ComboBox Then
            Dim oCBox As ComboBox = CType(oTextEditor.EditingControl, ComboBox)
            oTextEditor.KeyValueList = Me
            FillComboBox(oCBox)
            If bAutoSelectFirstItem AndAlso oCBox.Items.Count > 0 Then
                oCBox.SelectedIndex = 0
            End If
        End If
    End Sub
    '获取 指定的 第N个 列表项，的索引
    '自动处理排序
    Public Function GetComboBoxListIndex(ByVal nKey As Integer) As Integer
        If m_KeyList.ContainsKey(nKey) Then
            If m_HasNormalList Then
                For nIndex As Integer = 0 To m_List.Count - 1
                    If m_List(nIndex).Key = nKey Then
                        Return nIndex
                    End If
                Next
                Return -1
            Else
                If m_SortBy = SortByMode.ByKey Then
                    Return m_KeyList.IndexOfKey(nKey)
                Else
                    ' In ByValue mode the key is mapped to its text first, because positions
                    ' follow the value index.
                    Return m_ValueList.IndexOfKey(m_KeyList.Item(nKey).Value)
                End If
            End If
        Else
            Return -1
        End If
    End Function
    Public Function GetComboBoxListIndex(ByVal sValue As String) As Integer
        If m_ValueList.ContainsKey(sValue) Then
            If m_HasNormalList Then
                ' IndexOf finds the entry because the value index holds the same instance that
                ' m_List stores.
                Return m_List.IndexOf(m_ValueList.Item(sValue))
            ElseIf m_SortBy = SortByMode.ByKey Then
                Return m_KeyList.IndexOfKey(m_ValueList.Item(sValue).Key)
            Else
                Return m_ValueList.IndexOfKey(sValue)
            End If
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Joins keys in Values order with commas, so keys 1, 2, 3 ByKey give "1,2,3"; an empty list
    ''' gives an empty string.
    ''' </summary>
    Public Function GetWhereKeyList() As String 'as sql
        Dim sKeyList As String = ""
        For nIndex As Integer = 0 To Me.Count() - 1
            If nIndex = 0 Then
                sKeyList = CStr(Me.Values(nIndex).Key)
            Else
                sKeyList = sKeyList & "," & CStr(Me.Values(nIndex).Key)
            End If
        Next
        Return sKeyList
    End Function
    Public Sub Remove(ByVal nKey As Integer)
        ' Throws when the key is absent; the value index is cleared by the entry's current text.
        Dim oIntKeyValue As TIntKeyValue = m_KeyList.Item(nKey)
        Dim sName As String = oIntKeyValue.Value
        m_KeyList.Remove(nKey)
        m_ValueList.Remove(sName)
        If m_List IsNot Nothing Then m_List.Remove(oIntKeyValue)
    End Sub
    Public Sub SafeRemove(ByVal sKey As String)
        ' CInt throws on text that is not numeric; only the missing-key case is tolerated here.
        If ContainsKey(CInt(sKey)) Then
            Remove(CInt(sKey))
        End If
    End Sub
End Class

''' <summary>
''' Holds one entry: a key fixed at construction, a display value that can be changed, and a second
''' value that defaults to an empty string.
''' </summary>
Public Class TKeyValue(Of TKey)
    Protected m_Key As TKey
    Protected m_Value As String
    Public Sub New(ByVal vKey As TKey, ByVal vvalue As String)
        m_Key = vKey
        m_Value = vvalue
    End Sub
    Public ReadOnly Property Key() As TKey
        Get
            Return m_Key
        End Get
    End Property
    ''' <summary>
    ''' Setting Value directly does not re-index a TIntKeyValueList that holds this entry; that list
    ''' re-indexes only through its Add(nKey, sValue) overload.
    ''' </summary>
    Public Property Value() As String
        Get
            Return m_Value
        End Get
        Set(ByVal sValue As String)
            m_Value = sValue
        End Set
    End Property
    Public Function GetButtonText() As String
        Return RightString(Me.Value, ")")
    End Function
    '请严格参考 TIntTextValue
    Protected m_Value2 As String = ""
    Public Property Value2() As String
        Get
            Return m_Value2
        End Get
        Set(ByVal sValue2 As String)
            m_Value2 = sValue2
        End Set
    End Property
End Class

'下拉框集合 
Public Class TIntKeyValue
    Inherits TKeyValue(Of Integer)
    ''' <summary>
    ''' Integer form of the entry used by TIntKeyValueList; it only forwards to the base
    ''' constructor.
    ''' </summary>
    Public Sub New(ByVal vKey As Integer, ByVal vvalue As String)
        MyBase.New(vKey, vvalue)
    End Sub
End Class
Public Class TOnlyWhereFiled
    Inherits TFormulaField
    ''' <summary>
    ''' Sets these after the base constructor runs, so the field ends with no table field type, the
    ''' OnlyWhereFiled category and no grid column, whatever the base set.
    ''' </summary>
    Public Sub New(ByVal oTable As TTableBase, ByVal sName As String, ByVal sText As String, ByVal eDataType As MyDataCategory)
        MyBase.New(oTable, sName, sText, eDataType)
        TableFieldType = lbeTableFieldType.None
        FieldCategory = lbeFieldCategory.OnlyWhereFiled
        ShowInGrid = False
    End Sub
End Class
