''' <summary>
''' Holds the previously and newly selected file IDs for a selection-change event; both are fixed by
''' the constructor and exposed read-only. The block-list control's handler takes these arguments
''' but reads the selection from the root file's list instead.
''' </summary>
Public Class SelectionOneArgs
    ''' <summary>
    ''' 原来选中的文件ID
    ''' </summary>
    Protected m_OldFileID As Integer

    ''' <summary>
    ''' 现在选中的文件ID
    ''' </summary>
    Protected m_NewFileID As Integer

    Public Sub New(ByVal nOldFileID As Integer, ByVal nNewFileID As Integer)
        m_OldFileID = nOldFileID
        m_NewFileID = nNewFileID
    End Sub

    ''' <summary>
    '''  原来选中的文件ID
    ''' </summary>
    Public ReadOnly Property OldFileID() As Integer
        Get
            Return m_OldFileID
        End Get
    End Property

    ''' <summary>
    ''' 现在选中的文件ID
    ''' </summary>
    Public ReadOnly Property NewFileID() As Integer
        Get
            Return m_NewFileID
        End Get
    End Property
End Class
