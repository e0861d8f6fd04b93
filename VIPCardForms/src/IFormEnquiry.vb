''' <summary>
''' Update batching through BeginUpdate, EndUpdate and IsUpdating, plus object creation, grid
''' filling and user filter text.
''' </summary>
Public Interface IFormEnquiry
    Sub BeginUpdate()
    Sub EndUpdate(Optional ByVal bForceRefresh As Boolean = False)
    Function IsUpdating() As Boolean

    Sub CreateObjects()
    Sub FillGrid()

    Function GetUserFilterWhere() As String

End Interface
