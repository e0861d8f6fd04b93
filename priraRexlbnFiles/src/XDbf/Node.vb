Namespace XDbf


''' <summary>
''' Describes one page by its disk page number, parent and right neighbour links, type flags, and
''' its lists of key pointers and duplicate numbers; the page links default to -1.
''' </summary>
Friend Class Node
    Friend DiskPageNumber As Integer = -1
    Friend ChildPointers As New List(Of KeyPointer)
    Friend isLeafPage As Boolean = False
    Friend isDirty As Boolean = False
    Friend isDuplicatePage As Boolean = False
    Friend isRootPage As Boolean = False
    Friend Duplicates As List(Of Integer) = New List(Of Integer)()
    Friend ParentPageNumber As Integer = -1
    Friend RightPageNumber As Integer = -1

    Public Sub New(type As Byte, parentpage As Integer, children As List(Of KeyPointer), duplicates__1 As List(Of Integer), diskpage As Integer, rightpage As Integer)
        'set the ivars 
        DiskPageNumber = diskpage
        ParentPageNumber = parentpage
        RightPageNumber = rightpage
        'set the type 
        Dim Flag = (type And 1) = 1
        If Flag Then
            isLeafPage = True
        End If
        Flag = (type And 2) = 2
        If Flag Then
            isRootPage = True
        End If
        Flag = (type And 4) = 4
        If Flag Then
            isDuplicatePage = True
        End If

        ' The lists are kept by reference, so later changes by the caller show up here.
        ChildPointers = children
        Duplicates = duplicates__1
    End Sub
    ''' <summary>
    ''' Makes an empty non-root leaf whose parent and right links stay -1.
    ''' </summary>
    Public Sub New(diskpage As Integer)
        'set the type 
        isLeafPage = True
        DiskPageNumber = diskpage
        isRootPage = False
    End Sub
    Public ReadOnly Property Count() As Short
        Get
            ' Throws OverflowException above 32767 children.
            Return CShort(ChildPointers.Count)
        End Get
    End Property

End Class
End Namespace
