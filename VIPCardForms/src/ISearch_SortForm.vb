' Applies a search or sort by name together with its filter or order-by text. It keeps the search
' and sort combo boxes in step when entries are added or deleted, and loads the user's search and
' sort header tables.
Imports VIPCardLibrary.Sys

Public Interface ISearch_SortForm
    Sub SearchBy(ByVal sSearchName As String, ByVal sUserFilterWhere As String)
    Sub SortBy(ByVal sSortName As String, ByVal sUserOrderBySegment As String)

    Sub SyncWithSearchComboBox(ByVal sCurSearchName As String)
    Sub SyncWithSearchComboBoxDel(ByVal sCurSearchName As String)

    Sub SyncWithSortComboBox(ByVal sCurSortName As String)
    Sub SyncWithSortComboBoxDel(ByVal sCurSortName As String)


    Sub LoadUserSearchs(ByVal oSearchHeaderTbl As CSearchHeaderTbl)
    Sub LoadUserSorts(ByVal oSortHeaderTbl As CSortHeaderTbl)


End Interface
