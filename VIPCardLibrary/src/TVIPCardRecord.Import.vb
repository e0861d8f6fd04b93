Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>Records read from an import sheet.</summary>
Partial Public Class TVIPCardRecord
    ''' <summary>
    ''' A sheet row may be saved when it carries a value and every unique field (the row's
    ''' business key, e.g. a product code) is filled; an empty row fails. A field with a list,
    ''' given by an item's name (会员级别 金卡), takes that item's key. A name the list lacks, or a
    ''' unique value stored already, throws: the import lists the row among the failed ones.
    ''' </summary>
    Public Overridable Function CheckImportValidated() As Boolean
        Dim bAny As Boolean = False
        Dim sUnique As String = ""
        For i As Integer = 0 To Fields.UBound
            Dim f As TField = Fields(i)
            If f.IsKey AndAlso f.MyDataCategory = MyDataCategory.Identity Then Continue For
            Dim bEmpty As Boolean = f.Value Is Nothing OrElse IsDBNull(f.Value) OrElse Trim(CStr(f.Value)) = ""
            If Table.Fields(f.Name).IsUnique AndAlso bEmpty Then Return False
            If Table.Fields(f.Name).IsUnique Then sUnique &= f.Text & " " & Trim(CStr(f.Value)) & " "
            If Not bEmpty AndAlso TypeOf f.Value Is String Then
                bAny = True
                If f.HasComboBoxFillItems() AndAlso Not IsNumeric(f.Value) Then
                    If Not f.ComboBoxFillItems.ContainsValue(Trim(CStr(f.Value))) Then Throw New Exception(f.Text & " " & Trim(CStr(f.Value)) & " 不存在！")
                    f.Value = f.ComboBoxFillItems.GetKey(Trim(CStr(f.Value)))
                End If
            End If
        Next
        If bAny AndAlso CheckExist(False) Then Throw New Exception(sUnique & "已存在！")
        Return bAny
    End Function

    ''' <summary>After an imported row was saved: the table's cache copy is renewed with the next read.</summary>
    Public Overridable Sub OnAfterImportRecord()
        If VIPApp.HasCacheApp() Then VIPApp.CacheApp.TableCacheManager.ResetTableUpdateTime(Table.TableName)
    End Sub
End Class
