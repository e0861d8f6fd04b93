Imports lbDataAccessHelper.lbnUserRight
Imports VIPCardLibrary.Enums

''' <summary>Options of CtlToolBar.AddButtons.</summary>
Public Class CAddButtonArgs
    ''' <summary>AddAll: a button per function; SplitButtonSimpleStyle: a function with sub-functions drops them down.</summary>
    Public ReadOnly Mode As lbeCreateButtonMode
    Public Sub New(Optional ByVal eMode As lbeCreateButtonMode = lbeCreateButtonMode.AddAll)
        Mode = eMode
    End Sub
End Class

''' <summary>
''' The tool bar of a form: one button per function (CFunc) of the menu file, shown with the
''' function's icon and caption; a click raises ExecuteFunc with that function.
''' </summary>
Public Class CtlToolBar
    Inherits UserControl

    Public Event ExecuteFunc(ByVal sender As Object, ByVal e As CFuncExecArgs)

    Private WithEvents m_ToolStrip As New ToolStrip
    Private m_ButtonImageSizeType As lbeButtonImageSizeType = lbeButtonImageSizeType.Normal
    Private m_UserRecord As HumanResources.CUserTbl.CUserRecord
    Private m_Updating As Integer = 0
    Private m_DataChanged As Boolean = False

    Public Sub New()
        m_ToolStrip.Dock = DockStyle.Fill
        m_ToolStrip.GripStyle = ToolStripGripStyle.Hidden
        m_ToolStrip.ImageScalingSize = New Size(24, 24)
        Controls.Add(m_ToolStrip)
    End Sub

    Public ReadOnly Property ToolStripCtl() As ToolStrip
        Get
            Return m_ToolStrip
        End Get
    End Property

    ''' <summary>Size of the button images: small 16, normal 24, large 32 pixels.</summary>
    Public Property ButtonImageSizeType() As lbeButtonImageSizeType
        Get
            Return m_ButtonImageSizeType
        End Get
        Set(ByVal value As lbeButtonImageSizeType)
            m_ButtonImageSizeType = value
            Dim n As Integer = If(value = lbeButtonImageSizeType.Small, 16, If(value = lbeButtonImageSizeType.Large, 32, 24))
            m_ToolStrip.ImageScalingSize = New Size(n, n)
        End Set
    End Property

    ''' <summary>The user whose rights decide which buttons are added.</summary>
    Public Sub AttachUserRecord(ByVal oUserRecord As HumanResources.CUserTbl.CUserRecord)
        m_UserRecord = oUserRecord
    End Sub

    ''' <summary>Adds a button per function (a separator for separator functions), in order.</summary>
    Public Sub AddButtons(ByVal oFuncs As CFuncCollection, Optional ByVal oArgs As CAddButtonArgs = Nothing)
        m_Updating += 1
        Try
            For Each oFunc As CFunc In oFuncs.ToSortedArray()
                If m_UserRecord IsNot Nothing AndAlso Not m_UserRecord.CheckRight(oFunc.FuncID) Then Continue For
                If oFunc.FuncType = CFuncTypeList.Seperator Then
                    m_ToolStrip.Items.Add(New ToolStripSeparator)
                    Continue For
                End If
                Dim oSubs As CFuncCollection = If(oArgs IsNot Nothing AndAlso oArgs.Mode = lbeCreateButtonMode.SplitButtonSimpleStyle, oFunc.GetSubFuncs(True), Nothing)
                Dim oButton As ToolStripItem = If(oSubs IsNot Nothing AndAlso oSubs.Count > 0, New ToolStripSplitButton(oFunc.GetButtonText()), CType(New ToolStripButton(oFunc.GetButtonText()), ToolStripItem))
                If TypeOf oButton Is ToolStripSplitButton Then
                    For Each oSub As CFunc In oSubs.ToSortedArray()
                        If m_UserRecord IsNot Nothing AndAlso Not m_UserRecord.CheckRight(oSub.FuncID) Then Continue For
                        Dim oItem As New ToolStripMenuItem(oSub.GetButtonText()) With {.Name = oSub.KeyValue, .Tag = oSub}
                        AddHandler oItem.Click, AddressOf OnButtonClick
                        CType(oButton, ToolStripSplitButton).DropDownItems.Add(oItem)
                    Next
                End If
                oButton.Name = oFunc.KeyValue
                oButton.Tag = oFunc
                oButton.Image = GetFuncImage(oFunc)
                oButton.ImageScaling = ToolStripItemImageScaling.SizeToFit
                oButton.TextImageRelation = If(m_ButtonImageSizeType = lbeButtonImageSizeType.Small, TextImageRelation.ImageBeforeText, TextImageRelation.ImageAboveText)
                AddHandler oButton.Click, AddressOf OnButtonClick
                m_ToolStrip.Items.Add(oButton)
            Next
        Finally
            m_Updating -= 1
        End Try
    End Sub

    Private Function GetFuncImage(ByVal oFunc As CFunc) As Image
        Dim oApp As TVIPCardApplicationLib = TVIPCardApplicationLib.gApp
        If oApp Is Nothing OrElse oApp.IconManager Is Nothing Then Return Nothing
        If oFunc.MiddleIcon <> "" AndAlso oApp.IconManager.MiddleImages.Contains(oFunc.MiddleIcon) Then Return oApp.IconManager.MiddleImages(oFunc.MiddleIcon)
        If oFunc.BigIcon <> "" AndAlso oApp.IconManager.LargeImages.Contains(oFunc.BigIcon) Then Return oApp.IconManager.LargeImages(oFunc.BigIcon)
        Return Nothing
    End Function

    Private Sub OnButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim oFunc As CFunc = CType(CType(sender, ToolStripItem).Tag, CFunc)
        RaiseEvent ExecuteFunc(Me, New CFuncExecArgs(oFunc, lbeExecMethod.ByToolBarClick))
    End Sub

    ''' <summary>The button of the function with this key, or Nothing.</summary>
    Public Function FindToolStripItem(ByVal sKeyValue As String) As ToolStripItem
        For Each oItem As ToolStripItem In m_ToolStrip.Items
            If String.Equals(oItem.Name, sKeyValue, StringComparison.OrdinalIgnoreCase) Then Return oItem
        Next
        Return Nothing
    End Function

    Public Sub UpdateButtonState(ByVal sKeyValue As String, ByVal bEnabled As Boolean)
        Dim oItem As ToolStripItem = FindToolStripItem(sKeyValue)
        If oItem IsNot Nothing Then oItem.Enabled = bEnabled
    End Sub

    ''' <summary>Marks unsaved data: the form's save button is enabled while data changed.</summary>
    Public Sub SetDataChanged(ByVal bChanged As Boolean)
        m_DataChanged = bChanged
    End Sub

    ''' <summary>The buttons are laid out from the right edge.</summary>
    Public Sub SetRightToLeft()
        m_ToolStrip.RightToLeft = RightToLeft.Yes
    End Sub

    Public Function GetItemsWidth() As Integer
        Dim n As Integer = 0
        For Each oItem As ToolStripItem In m_ToolStrip.Items
            n += oItem.Width
        Next
        Return n
    End Function

    Public Function GetItemsCount() As Integer
        Return m_ToolStrip.Items.Count
    End Function

    Public Function IsUpdating() As Boolean
        Return m_Updating > 0
    End Function
End Class
