' Collects the output items that fall on one grid row and turns them into a single padded text
' line. Items are kept in a sorted list keyed by their left X, so Item(index) walks them from left
' to right, and a second item at the same X replaces the first. GetTextLine fills each horizontal
' gap with spaces through the owning lbcOutputBase, then appends each item's aligned text.
Namespace lbnOutput
''' <summary>
''' Lưu trữ các ô cần in trên một dòng
''' </summary>
Public Class lbcOutputRow

#Region "Member"

    ''' <summary>
    ''' Keyed on CurrentX, so the order of insertion does not matter; Values always comes back
    ''' sorted by X.
    ''' </summary>
    Private m_KeyList As New SortedList(Of Single, lbcOutputItem)

#End Region

#Region "Property"

    Private m_Row As Integer

    Public ReadOnly Property Row() As Integer
        Get
            Return m_Row
        End Get
    End Property
#End Region

#Region "List data. Lưu trữ dữ liệu một dòng"

    Public Function Count() As Integer
        Return m_KeyList.Count
    End Function

    Public Sub Clear()
        m_KeyList.Clear()
    End Sub

    Public Function Add(ByVal oOutputItem As lbcOutputItem) As Boolean
        ' The existing entry is removed before adding, because SortedList.Add throws on a
        ' duplicate key; the newest item at a given X wins.
        If Contains(oOutputItem) Then
            ' TH toạ độ đã tồn tại thì thay thế bằng phần tử mới
            m_KeyList.Remove(oOutputItem.CurrentX)
        End If
        m_KeyList.Add(oOutputItem.CurrentX, oOutputItem)
        Return True
    End Function

    Public Function Contains(ByVal oOutputItem As lbcOutputItem) As Boolean
        Return m_KeyList.ContainsKey(oOutputItem.CurrentX)
    End Function
#End Region

#Region " Constructors"

    Public Sub New(ByVal nRow As Integer)
        m_Row = nRow
    End Sub

#End Region

#Region "Function"

#Region "Key"

    Public Function Item(ByVal nIndex As Integer) As lbcOutputItem
        Return m_KeyList.Values(nIndex)
    End Function

    Public Function ItemByKey(ByVal nCurrentX As Single) As lbcOutputItem
        Return m_KeyList.Item(nCurrentX)
    End Function

    Public Function GetTextLine(ByVal oOutputRows As lbcOutputBase) As String
        Dim sLeft, sTextLine As String
        Dim i As Integer
        Dim fPrevRight, fSpaceWidth As Single

        sTextLine = ""
        For i = 0 To Count() - 1
            With Item(i)
                If i = 0 Then
                    ' The first cell is padded from the start of the line, using its X1 as
                    ' converted by the drawer's ToUserX.
                    fSpaceWidth = oOutputRows.Drawer.ToUserX(.RptCell.X1)
                Else
                    fPrevRight = Item(i - 1).RptCell.X2
                    ' This is the gap between the previous cell's right edge and this cell's left
                    ' edge. For example, a previous X2 of 30, an X1 of 36 and a character width of
                    ' 2 give 3 spaces, and any positive gap narrower than one character still
                    ' gives one space.
                    fSpaceWidth = .RptCell.X1 - fPrevRight
                End If
                sLeft = oOutputRows.GetSpaces(fSpaceWidth)
                sTextLine = sTextLine & sLeft _
                            & Item(i).GetFormatedText(oOutputRows)
            End With
        Next
        GetTextLine = sTextLine
    End Function


#End Region

#End Region

End Class
End Namespace
