' Provides the forms layer's application services on top of the global application object g_App.
' Grid control tables are cached per grid ID in a shared dictionary and loaded on first request.
' Global values live in one shared dictionary, and both the default GlobalValue property and the
' shared gGlobalValue read and write it. Record lookups create a record in modified state, set its
' key and call GetDetail. The icon members return an empty key or Nothing while g_App is unset.
Imports VIPCardLibrary.Sys
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Consts
Imports VIPCardLibrary.Enums
Imports VIPCardLibrary
Imports System.Windows.Forms

''' <summary>
''' Application Service Instance for Controling Son Components
''' </summary>
''' <remarks></remarks>
Public Class TAppService
    Inherits TAppServiceBase

#Region " Member Methods and Property "
    ''' <summary>
    ''' Shared by all instances; entries are only added, so a grid's table stays as first loaded
    ''' under the access rule in force at that time.
    ''' </summary>
    Private Shared mGridControlTables As New Dictionary(Of String, CGrid_ControlTable)
    ''' <summary>
    ''' Missing keys read as Nothing rather than throwing.
    ''' </summary>
    Private Shared mGlobalVars As New Dictionary(Of String, Object)
    Public Shared Function gApp() As TVIPCardApplication
        Return g_App
    End Function
    ''' <summary>
    ''' Loads company 1 afresh on every call; a new table and record are built each time, with no
    ''' caching.
    ''' </summary>
    Public Shared Function gCompanyInfoRecord() As CCompanyInfoTable.CCompanyInfoRecord
        Dim oTable As CCompanyInfoTable
        Dim oRecord As CCompanyInfoTable.CCompanyInfoRecord

        oTable = New CCompanyInfoTable(gApp)
        oRecord = oTable.NewRecord(lbeRecordState.rsModified)
        oRecord.CompanyID = 1
        oRecord.GetDetail()
        Return oRecord
    End Function

    ''' <summary>
    ''' The first call for an ID such as "X" builds, loads and caches the table, and later calls for
    ''' "X" return that same instance.
    ''' </summary>
    Public Shared Function gGetGridControl(ByVal sGridID As String) As CGrid_ControlTable
        If (mGridControlTables.ContainsKey(sGridID)) Then
            Return mGridControlTables.Item(sGridID)
        End If
        Dim oRet As CGrid_ControlTable
        ' Needs g_App.CurrentUser to be set; CShort throws OverflowException if the rule ID lies
        ' outside -32768 to 32767.
        oRet = New CGrid_ControlTable(gApp, sGridID, CShort(g_App.CurrentUser.GridAccessRuleID))
        oRet.LoadFromTable()
        mGridControlTables.Add(sGridID, oRet)
        Return oRet

    End Function
    Public Shared Sub gLoadFormHelpNotes(ByVal oForm As Form)
        Dim oTable As CIniTable
        ' Help notes are looked up by the form's Name, so renaming a form changes which entries
        ' apply.
        oTable = New CIniTable(gApp, oForm.Name)
        oTable.ApplyToForm(oForm)


    End Sub
    Public Shared Function gEnquiryProductRecord(ByVal sProductID As String) As Products.CProductTbl.CProductRecord
        Dim oRecord As Products.CProductTbl.CProductRecord
        oRecord = Products.CProductTbl.DefaultTbl(gApp).NewRecord(lbeRecordState.rsModified)
        oRecord.ProductID = sProductID
        oRecord.GetDetail()
        ' Reassigned after GetDetail so the returned record carries the requested ID whatever
        ' GetDetail left in it.
        oRecord.ProductID = sProductID
        Return oRecord
    End Function
    Public Shared Function gEnquiryMemberRecord(ByVal sCardNo As String) As Sales.CMemberTbl.CMemberRecord
        Dim oRecord As Sales.CMemberTbl.CMemberRecord
        oRecord = Sales.CMemberTbl.DefaultTbl(gApp).NewRecord(lbeRecordState.rsModified)
        oRecord.CardNo = sCardNo
        oRecord.GetDetail()
        ' Reassigned for the same reason as the product lookup, keeping the caller's card number
        ' on the result.
        oRecord.CardNo = sCardNo
        Return oRecord
    End Function

#End Region

#Region " TAppServiceBase Members "
    Public Overrides Function GetImageKey(ByVal e As VIPCardLibrary.Enums.lbeMenuItemIcon) As String
        If (g_App Is Nothing) Then Return ""
        Return g_App.IconManager.MenuItemIcons.GetImageKey(e)
    End Function

    Public Overrides Function GetImageList(ByVal e As VIPCardLibrary.Enums.lbeMenuImgList) As System.Windows.Forms.ImageList
        If (g_App Is Nothing) Then Return Nothing
        Return g_App.IconManager.MenuItemIcons.GetImageList(e)
    End Function
    Public Overrides Function CreateImageList(ByVal ParamArray eArray() As Enums.lbeMenuItemIcon) As System.Windows.Forms.ImageList
        If (g_App Is Nothing) Then Return Nothing

        ' With an empty ParamArray, GetUpperBound(0) is -1, so this makes a zero-length array and
        ' the loop never runs.
        Dim eArray2(eArray.GetUpperBound(0)) As VIPCardIcons.lbeMenuItemIcon
        Dim idx As Int32
        For idx = 0 To eArray.GetUpperBound(0)
            ' Each value is converted from the library enum to the VIPCardIcons enum.
            eArray2(idx) = eArray(idx)
        Next
        Return g_App.IconManager.MenuItemIcons.CreateImageList(eArray2)
    End Function

    Public Overloads Shared Function gGetImageList(ByVal e As VIPCardIcons.lbeMenuImgList) As System.Windows.Forms.ImageList
        If (g_App Is Nothing) Then Return Nothing
        Return g_App.IconManager.MenuItemIcons.GetImageList(e)
    End Function
    Public Overloads Shared Function gGetImageKey(ByVal e As VIPCardIcons.lbeMenuItemIcon) As String
        If (g_App Is Nothing) Then Return ""
        Return g_App.IconManager.MenuItemIcons.GetImageKey(e)
    End Function

    ''' <summary>
    ''' The setter overwrites an existing key or adds a new one, so assigning never throws on
    ''' duplicates.
    ''' </summary>
    Default Public Overrides Property GlobalValue(ByVal sKey As String) As Object
        Get
            If (mGlobalVars.ContainsKey(sKey)) Then
                Return mGlobalVars.Item(sKey)
            End If
            Return Nothing
        End Get
        Set(value As Object)
            If (mGlobalVars.ContainsKey(sKey)) Then
                mGlobalVars.Item(sKey) = value
            Else
                mGlobalVars.Add(sKey, value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Backed by the same dictionary as GlobalValue, so a value set through either is visible
    ''' through the other.
    ''' </summary>
    Public Shared Property gGlobalValue(ByVal sKey As String) As Object
        Get
            If (mGlobalVars.ContainsKey(sKey)) Then
                Return mGlobalVars.Item(sKey)
            End If
            Return Nothing
        End Get
        Set(value As Object)
            If (mGlobalVars.ContainsKey(sKey)) Then
                mGlobalVars.Item(sKey) = value
            Else
                mGlobalVars.Add(sKey, value)
            End If
        End Set
    End Property
   
    Public Sub New(ByVal oApp As TVIPCardApplicationLib)
        MyBase.new(oApp)
    End Sub


#End Region

    ''' <summary>
    ''' Returns the dialog's MemberRecord only when the user confirms with OK, otherwise Nothing;
    ''' Finally disposes the form on every path, exceptions included.
    ''' </summary>
    Public Overrides Function GetMemberRecord() As VIPCardLibrary.Sales.CMemberTbl.CMemberRecord
        Dim oForm As frmGetMemberRecord
        oForm = New frmGetMemberRecord
        Try
            If (oForm.ShowDialog = DialogResult.OK) Then
                Return oForm.MemberRecord
            Else
                Return Nothing
            End If
        Finally
            oForm.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Unlike the other icon members, this one has no g_App check, so it needs g_App to be set.
    ''' </summary>
    Public Overrides Function ImgKeyToImageIdx(ByVal eImageList As Enums.lbeMenuImgList, ByVal sImgKey As String) As Integer
        Return g_App.IconManager.ImgKeyToImageIdx(eImageList, sImgKey)
    End Function
End Class
