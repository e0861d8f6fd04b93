' Decides whether a field on the product search form holds a condition the user set, by comparing
' its value with the same-named field in a table, with a separate rule per data category.
Option Explicit On
Imports lbBasicFunctions_V1
Imports System.Runtime.InteropServices
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUtilities
Imports beldeLio
Imports Microsoft.Office.Interop
Imports VIPCardForms.frmProductSearchList
Imports VIPCardForms.VIPCardApplication
Imports VIPCardLibrary.VIPCardLibrariesLib
Imports VIPCardLibrary.VIPCardLibrariesLib.VIPCardDataLib
Imports VIPCardLibrary.VIPCardLibrariesLib.VIPCardStoreDataLib
Imports VIPCardLibrary.VIPCardLibrariesLib.VIPCards_Business_Logic
Imports VIPCardLibrary.VIPCards_Class_Definitions.VIPCards_Store_Definitions
Partial Public Class frmProductSearchList
    Inherits Form

    Private Function pFieldValueIsSet(ByVal oField As TField, ByVal oTable As TTableBase, _
                                      Optional ByVal bExpandTable As Boolean = False) As Boolean
        ' A field name missing from the table is never treated as set.
        If oTable.Fields.ContainsKey(oField.Name) Then
            If oField.MyDataCategory = MyDataCategory.[Date] Then
                If IsDate(oField.Value) AndAlso IsDate(oTable.Fields(oField.Name).Value) Then
                    Return oField.Value <> oTable.Fields(oField.Name).Value
                ElseIf IsDate(oField.Value) Then
                    ' With only the field holding a date, a date on or before 1 January 1910
                    ' counts as unset, so 1 January 1900 gives False.
                    Return oField.Value > CDate("01/01/1910")
                End If

                ' Reached when the field's value is not a date.
                Return False
            ElseIf bExpandTable AndAlso oField.MyDataCategory = MyDataCategory.[Integer] Then
                ' Only when bExpandTable is True does a zero integer count as unset before any
                ' comparison.
                If oField.Value = 0 Then
                    Return False
                Else
                    Return CStr(oField.Value) <> oTable.Fields(oField.Name).Value
                End If
            ElseIf oField.HasBindedControl AndAlso TypeOf oField.BindedControl.FormControl Is CtlTextEditor Then
                Dim oEditor As CtlTextEditor = DirectCast(oField.BindedControl.FormControl, CtlTextEditor)
                ' Empty editor text counts as unset even if the field's Value differs.
                If Len(oEditor.EditorValue) < 1 Then
                    Return False
                Else
                    Return CStr(oField.Value) <> oTable.Fields(oField.Name).Value
                End If
            Else
                ' The fallback compares the field's value as a string with the table's value.
                Return CStr(oField.Value) <> oTable.Fields(oField.Name).Value
            End If
        Else
            Return False
        End If
    End Function

End Class
