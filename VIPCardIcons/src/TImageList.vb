Imports System.Windows.Forms

''' <summary>
''' Base for named image sets. Subclasses fill m_KeyList in their constructor and supply the size
''' used by SysImageList.
''' </summary>
Public MustInherit Class TImageList

#Region "Definitions of Member variables and properties"


    ' The images, sorted by key.
    Protected m_KeyList As New SortedList(Of String, System.Drawing.Image)
    ' A reference to the icon manager object.
    Protected m_IconMgr As IconManager

    Private m_ImgList As ImageList ' The [ImagList] control.

    Public Sub New(ByVal oIconMgr As IconManager)

        m_IconMgr = oIconMgr

    End Sub ' New()
    Public ReadOnly Property IconMgr() As IconManager
        Get
            Return m_IconMgr
        End Get
    End Property

#End Region ' Definitions of member variables and properties.

#Region "General functions"


    'Returns the number of images in the list.
    Public Overridable Function Count() As Integer
        Return m_KeyList.Count
    End Function

    ''' <summary>
    ''' Returns the UpperBound of the list.
    ''' </summary>
    Public Overridable Function UBound() As Integer
        ' An empty list gives -1, so loops from LBound to UBound do not run.
        Return Count() - 1
    End Function

    Public Overridable Function LBound() As Integer
        Return 0
    End Function

    'Returns the image by key or index.
    Default Public ReadOnly Property Item(ByVal vIndex As Object) As System.Drawing.Image
        Get
            ' A string is always treated as a key, even "3". Anything else is converted to a
            ' position in sorted key order. A missing key or an out-of-range position throws.
            If TypeOf vIndex Is String Then
                Return m_KeyList(CStr(vIndex))
            Else
                Return m_KeyList.Values(CInt(vIndex))
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the value of the index.
    ''' </summary>
    Public Function Values(ByVal nIndex As Integer) As System.Drawing.Image
        Return m_KeyList.Values(nIndex)
    End Function

    ''' <summary>
    ''' Returns the keys of the specified index.
    ''' </summary>
    Public Function Keys(ByVal nIndex As Integer) As String
        Return m_KeyList.Keys(nIndex)
    End Function

    'Returns if contains the given key or index.
    Public Function Contains(ByVal vIndex As Object) As Boolean
        If TypeOf vIndex Is String Then
            Return m_KeyList.ContainsKey(CStr(vIndex))
        ElseIf IsNumeric(vIndex) Then
            ' This is a late-bound comparison. A string never reaches here, because it takes the
            ' key branch.
            If vIndex >= 0 AndAlso vIndex < Count() Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' If contains or returns the default image.
    ''' </summary>
    Public Function SafeGetImage(ByVal vIndex As Object) As System.Drawing.Image
        ' The base GetDefaultImage returns Nothing, so a miss yields Nothing unless a subclass
        ' overrides it.
        If Contains(vIndex) Then
            Return Item(vIndex)
        Else
            Return GetDefaultImage()
        End If

    End Function

    'Override this method in the subclasses to return the standard images.
    Public Overridable Function GetDefaultImage() As System.Drawing.Image
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns an ImageList filled with the images, for controls which support ImageList.
    ''' </summary>
    Public ReadOnly Property SysImageList() As System.Windows.Forms.ImageList
        Get
            Dim i As Integer
            ' The list is built once, on first read. Later changes to m_KeyList do not reach it.
            If m_ImgList Is Nothing Then
                m_ImgList = OnCreateImageList()
                For i = 0 To UBound()
                    ' Adding in index order keeps ImageList positions equal to Item positions.
                    ' Each key also becomes the image key that controls use.
                    m_ImgList.Images.Add(Keys(i), Item(i))
                Next
            End If

            Return m_ImgList
        End Get
    End Property

    ''' <summary>
    ''' Generate the default imagelist.
    ''' </summary>
    Protected Function OnCreateImageList() As System.Windows.Forms.ImageList
        OnCreateImageList = New ImageList()

        ' Size and colour are set before any image is added, so every image is scaled to
        ' StdImageSize.
        OnCreateImageList.ImageSize = StdImageSize
        ' IconMgr must not be Nothing here, although the constructor accepts Nothing.
        OnCreateImageList.TransparentColor = IconMgr.ImageTanslateColor
    End Function

#End Region ' General Functions

#Region "Size Function"

    ''' <summary>
    ''' Returns the standard image size.
    ''' </summary>
    Public MustOverride ReadOnly Property StdImageSize() As System.Drawing.Size

#End Region 'Size Function

End Class 'TImageList
