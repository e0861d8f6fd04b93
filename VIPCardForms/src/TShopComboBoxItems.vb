' Builds the shop lists shown in combo boxes by taking each list from a g_App fill method. Each of
' the four functions either returns that list directly or, when bAddPleaseSelect is true, builds a
' new TIntKeyValueList that starts with a key-0 placeholder entry and then appends the fetched
' shops.
Option Explicit On
Option Strict On

Imports lbDataAccessHelper.lbnDataAccess
Imports lbBasicFunctions.lbBasicFunctions

Public Class TShopComboBoxItems
    Public Shared Function gUnionShopItems(Optional ByVal bAddPleaseSelect As Boolean = False) As TIntKeyValueList
        If bAddPleaseSelect = True Then
            Dim vItems As New TIntKeyValueList(TIntKeyValueList.SortByMode.ByKey, True)
            ' The placeholder gets key 0 and an empty third value, so a selected key of 0 marks
            ' that no shop was chosen.
            vItems.Add(0, "请选择...", "")
            vItems.Append(g_App.UnionShopFillItems())
            Return vItems
        Else
            ' Without the placeholder, the list from g_App is returned as it is, with no new list
            ' built.
            Return g_App.UnionShopFillItems()
        End If
    End Function

    Public Shared Function gUserShopItems(Optional ByVal bAddPleaseSelect As Boolean = False) As TIntKeyValueList
        If bAddPleaseSelect = True Then
            ' Only this list is built with SortByMode.ByValue; the other three use SortByMode.ByKey.
            Dim vItems As New TIntKeyValueList(TIntKeyValueList.SortByMode.ByValue, True)
            vItems.Add(0, "请选择...", "")
            ' The same False argument is passed in both branches, so both results come from the
            ' same source list.
            vItems.Append(g_App.UserShopComboBoxFillItems(False))
            Return vItems
        Else
            Return g_App.UserShopComboBoxFillItems(False)
        End If
    End Function

    Public Shared Function gAllShopItems(Optional ByVal bAddPleaseSelect As Boolean = False) As TIntKeyValueList
        If bAddPleaseSelect = True Then
            ' This constructor and the one for the owner's shops pass False as the second
            ' argument, while the union and user lists pass True.
            Dim vItems As New TIntKeyValueList(TIntKeyValueList.SortByMode.ByKey, False)
            vItems.Add(0, "请选择...", "")
            vItems.Append(g_App.AllShopComboBoxFillItems())
            Return vItems
        Else
            Return g_App.AllShopComboBoxFillItems()
        End If
    End Function

    Public Shared Function gCurShopOwnerShopItems(Optional ByVal bAddPleaseSelect As Boolean = False) As TIntKeyValueList
        If bAddPleaseSelect = True Then
            Dim vItems As New TIntKeyValueList(TIntKeyValueList.SortByMode.ByKey, False)
            vItems.Add(0, "请选择...", "")
            vItems.Append(g_App.CurShopOwnerShopItems())
            Return vItems
        Else
            Return g_App.CurShopOwnerShopItems()
        End If
    End Function

End Class
