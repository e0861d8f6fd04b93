Imports System.Windows.Forms
Imports priraRex.lbnFiles
Imports lbDrawEngine.Enums
Imports lbDrawEngine.dorteVel
Imports lbDrawEngine.dorteVel.Shapes

Namespace lbDrawEngine

    ''' <summary>
    ''' A document of pages kept in a container file (FRootFile): a tab strip of the opened pages
    ''' above one NetPageCtl that shows the active page.
    ''' </summary>
    Public Class NetPagesCtl
        Inherits UserControl
        Implements INetPages

        Private Const C_TabHeight As Integer = 24

        Private WithEvents m_NetPageCtl As NetPageCtl
        Private m_RootFile As FRootFile
        Private m_OwnsRootFile As Boolean = False
        Private m_ObjectManager As RptObjectManager
        Private m_GlobalConfigFile As GlobalConfigFile
        Private m_TabMgr As RptPagesTabMgr
        Private m_AutoSaveOption As NetRptAutoSaveOption = NetRptAutoSaveOption.NoAutoSave
        Private m_DefaultPaper As lbcDocumentPaper

        Public Event ActionAdded(ByVal sender As Object) Implements INetPages.ActionAdded
        Public Event ActionListClear(ByVal sender As Object) Implements INetPages.ActionListClear
        Public Event ActivePageChanged(ByVal sender As Object, ByVal e As RptActivePageChangedArgs) Implements INetPages.ActivePageChanged
        Public Event BeforeLoadFile(ByVal sender As Object, ByVal sFileName As String) Implements INetPages.BeforeLoadFile
        Public Event AfterLoadFile(ByVal sender As Object, ByVal sFileName As String) Implements INetPages.AfterLoadFile
        Public Event BeforeSaveFile(ByVal sender As Object, ByVal sFileName As String) Implements INetPages.BeforeSaveFile
        Public Event AfterSaveFile(ByVal sender As Object, ByVal sFileName As String) Implements INetPages.AfterSaveFile
        Public Event PageAdded(ByVal sender As Object, ByVal oPage As RptPage) Implements INetPages.PageAdded
        Public Event PageRemoved(ByVal sender As Object, ByVal oPage As RptPage) Implements INetPages.PageRemoved
        Public Event PageLoaded(ByVal sender As Object, ByVal oPage As RptPage) Implements INetPages.PageLoaded
        Public Event ShapePackageChanged(ByVal sender As Object, ByVal e As RptPackageChangedArgs) Implements INetPages.ShapePackageChanged
        Public Event PagePaperChanged(ByVal sender As Object, ByVal oPage As RptPage) Implements INetPages.PagePaperChanged
        Public Event AfterCloseFile(ByVal sender As Object, ByVal sFileName As String) Implements INetPages.AfterCloseFile
        Public Event DoubleClickShape(ByVal sender As Object, ByVal oShape As RptShapeBase) Implements INetPages.DoubleClickShape
        Public Event ClickShape(ByVal sender As Object, ByVal oShape As RptShapeBase) Implements INetPages.ClickShape
        Public Event EditConvertFormula(ByVal sender As Object, ByVal nAction As Integer, ByVal oFormula As LbnCodeHelper.CodeConvert.VBConvertFormula)

        Public Sub New()
            Me.Font = New Font("Verdana", 9.0!)
            Me.Padding = New Padding(0, C_TabHeight, 0, 0)
            m_NetPageCtl = New NetPageCtl(Me)
            m_NetPageCtl.Dock = DockStyle.Fill
            Controls.Add(m_NetPageCtl)
            m_ObjectManager = New RptObjectManager(Me)
            m_GlobalConfigFile = New GlobalConfigFile()
            m_TabMgr = New RptPagesTabMgr(Me, m_ObjectManager.PageList)
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        End Sub

        Public ReadOnly Property NetPageCtl As NetPageCtl
            Get
                Return m_NetPageCtl
            End Get
        End Property
        Public ReadOnly Property ActiveRoot As IRoot Implements INetPages.ActiveRoot
            Get
                Return m_NetPageCtl
            End Get
        End Property
        Public ReadOnly Property RootFile As FRootFile Implements INetPages.RootFile
            Get
                Return m_RootFile
            End Get
        End Property
        Public ReadOnly Property ObjectManager As RptObjectManager Implements INetPages.ObjectManager
            Get
                Return m_ObjectManager
            End Get
        End Property
        Public ReadOnly Property GlobalConfigFile As GlobalConfigFile Implements INetPages.GlobalConfigFile
            Get
                Return m_GlobalConfigFile
            End Get
        End Property
        Public ReadOnly Property DefaultPaper As lbcDocumentPaper Implements INetPages.DefaultPaper
            Get
                If m_DefaultPaper Is Nothing Then m_DefaultPaper = New lbcDocumentPaper(m_NetPageCtl.Paper)
                Return m_DefaultPaper
            End Get
        End Property
        Public Property AutoSaveOption As NetRptAutoSaveOption Implements INetPages.AutoSaveOption
            Get
                Return m_AutoSaveOption
            End Get
            Set(ByVal value As NetRptAutoSaveOption)
                m_AutoSaveOption = value
            End Set
        End Property
        Public Property [ReadOnly] As Boolean Implements INetPages.ReadOnly
            Get
                Return m_NetPageCtl.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                m_NetPageCtl.ReadOnly = value
            End Set
        End Property
        Public Property Zoom As Single Implements INetPages.Zoom
            Get
                Return m_NetPageCtl.Zoom
            End Get
            Set(ByVal value As Single)
                m_NetPageCtl.Zoom = value
            End Set
        End Property
        Public Property AppPath As String
            Get
                Return m_NetPageCtl.AppPath
            End Get
            Set(ByVal value As String)
                m_NetPageCtl.AppPath = value
            End Set
        End Property
        Public Property ActivePageID As Integer Implements INetPages.ActivePageID
            Get
                If m_NetPageCtl.HasPage Then Return m_NetPageCtl.ActivePage.ID
                Return 0
            End Get
            Set(ByVal value As Integer)
                If m_RootFile Is Nothing OrElse value < 1 Then Return
                Dim oPage As RptPage = GetPageFromRootFile(m_RootFile, value, False)
                If Not oPage Is Nothing Then OpenPage(oPage)
            End Set
        End Property

#Region "pages"
        Public Function CreatePage(ByVal nPageType As Byte, ByVal nPackageID As Integer, ByVal bOpenThisPage As Boolean) As RptPage Implements INetPages.CreatePage
            Dim oPage As RptPage = m_NetPageCtl.CreatePage(nPageType)
            oPage.PackageID = nPackageID
            oPage.Name = "Page" & oPage.ID
            m_ObjectManager.PageHeadList.Add(oPage)
            RaiseEvent PageAdded(Me, oPage)
            If bOpenThisPage Then OpenPage(oPage)
            Return oPage
        End Function

        Public Sub OpenPage(ByVal oPage As RptPage) Implements INetPages.OpenPage
            Dim oOld As RptPage = m_NetPageCtl.ActivePage
            If oPage Is Nothing Then Return
            If Not m_ObjectManager.PageList.Contains(oPage) Then m_ObjectManager.PageList.Add(oPage)
            m_NetPageCtl.AttachPage(oPage)
            m_ObjectManager.PageList.ActivePageID = oPage.ID
            RaiseEvent ActivePageChanged(Me, New RptActivePageChangedArgs(oOld, oPage))
            Invalidate()
        End Sub

        Public Sub ClosePage(ByVal oPage As RptPage) Implements INetPages.ClosePage
            If Not m_RootFile Is Nothing AndAlso oPage.Changed Then oPage.AutoSave(m_RootFile)
            m_ObjectManager.PageList.Remove(oPage)
            If m_NetPageCtl.ActivePage Is oPage Then
                If m_ObjectManager.PageList.Count > 0 Then
                    OpenPage(m_ObjectManager.PageList(0))
                Else
                    m_NetPageCtl.AttachPage(m_NetPageCtl.CreatePage())
                End If
            End If
            Invalidate()
        End Sub

        Public Sub CloseAllPages() Implements INetPages.CloseAllPages
            Do While m_ObjectManager.PageList.Count > 0
                ClosePage(m_ObjectManager.PageList(0))
            Loop
        End Sub

        ''' <summary>
        ''' Closes the first opened page that is not the active one, to make room on the tab strip.
        ''' </summary>
        Friend Sub SafeCloseFirstOpenedPage()
            For i As Integer = 0 To m_ObjectManager.PageList.UBound
                If Not m_ObjectManager.PageList(i) Is m_NetPageCtl.ActivePage Then
                    ClosePage(m_ObjectManager.PageList(i))
                    Return
                End If
            Next
        End Sub

        Public Sub DeletePagePermanent(ByVal oPage As RptPage) Implements INetPages.DeletePagePermanent
            ClosePage(oPage)
            If Not m_RootFile Is Nothing Then oPage.DeletePagePermanent(m_RootFile)
            m_ObjectManager.PageHeadList.Remove(oPage.ID)
            RaiseEvent PageRemoved(Me, oPage)
        End Sub

        Public Sub PutPageToRecycle(ByVal oPage As RptPage) Implements INetPages.PutPageToRecycle
            ClosePage(oPage)
            oPage.PackageID = RptRecyclePackage.RootID
            m_ObjectManager.PageHeadList.SetChanged()
        End Sub

        Public Function GetPageFromRootFile(ByVal oRootFile As FRootFile, ByVal nPageID As Integer, Optional ByVal bOpenThisPage As Boolean = False) As RptPage Implements INetPages.GetPageFromRootFile
            Dim oPage As RptPage = m_ObjectManager.PageList.Find(nPageID)
            If oPage Is Nothing AndAlso m_ObjectManager.PageHeadList.ContainsKey(nPageID) Then
                oPage = m_ObjectManager.PageHeadList(nPageID)
                If Not oPage.IsLoaded Then oPage.ReadFromSubfile(oRootFile, "")
            End If
            If bOpenThisPage AndAlso Not oPage Is Nothing Then OpenPage(oPage)
            Return oPage
        End Function

        ''' <summary>
        ''' The first page whose name is sName (the first page when none matches an empty name).
        ''' </summary>
        Public Function FindAndOpenPage(ByVal sName As String) As RptPage
            If m_RootFile Is Nothing Then Return Nothing
            For Each oHead As RptPage In m_ObjectManager.PageHeadList.Values
                If String.Equals(oHead.Name, sName, StringComparison.OrdinalIgnoreCase) Then
                    Return GetPageFromRootFile(m_RootFile, oHead.ID, True)
                End If
            Next
            Return Nothing
        End Function

        Public Sub ChangeParent(ByVal vObject As Object, ByVal nNewPackageID As Integer) Implements INetPages.ChangeParent
            If TypeOf vObject Is RptPage Then
                DirectCast(vObject, RptPage).PackageID = nNewPackageID
                m_ObjectManager.PageHeadList.SetChanged()
            ElseIf TypeOf vObject Is RptPackageBase Then
                DirectCast(vObject, RptPackageBase).ParentID = nNewPackageID
            End If
        End Sub
#End Region

#Region "root file"
        Public Sub WriteToRootFile(ByVal oRootFile As FRootFile) Implements INetPages.WriteToRootFile
            m_ObjectManager.WriteToRootFile(oRootFile)
        End Sub

        Public Sub ReadFromRootFile(ByVal oRootFile As FRootFile) Implements INetPages.ReadFromRootFile
            m_ObjectManager.ReadFromRootFile(oRootFile)
        End Sub

        Public Sub OpenRootFile(ByVal sRootFileName As String) Implements INetPages.OpenRootFile
            RaiseEvent BeforeLoadFile(Me, sRootFileName)
            OpenRootFile(New FRootFile(sRootFileName))
            m_OwnsRootFile = True
            RaiseEvent AfterLoadFile(Me, sRootFileName)
        End Sub

        Public Sub OpenRootFile(ByVal oRootFile As FRootFile) Implements INetPages.OpenRootFile
            CloseRootFile()
            m_RootFile = oRootFile
            m_OwnsRootFile = False
            ReadFromRootFile(oRootFile)
            If Not m_NetPageCtl.HasPage Then m_NetPageCtl.AttachPage(m_NetPageCtl.CreatePage())
            Invalidate()
        End Sub

        Public Sub CloseRootFile()
            If m_RootFile Is Nothing Then Return
            Dim sFile As String = m_RootFile.IOFileName
            If Not Me.ReadOnly AndAlso m_AutoSaveOption <> NetRptAutoSaveOption.NoAutoSave Then Save()
            m_ObjectManager.PageList.Clear()
            m_ObjectManager.PageHeadList.Clear()
            If m_OwnsRootFile Then m_RootFile.CloseFile()
            m_RootFile = Nothing
            m_NetPageCtl.AttachPage(m_NetPageCtl.CreatePage())
            RaiseEvent AfterCloseFile(Me, sFile)
        End Sub

        Public Sub Save() Implements INetPages.Save
            If m_RootFile Is Nothing Then Return
            RaiseEvent BeforeSaveFile(Me, m_RootFile.IOFileName)
            m_ObjectManager.SaveConfig(m_RootFile)
            If m_NetPageCtl.HasPage AndAlso m_ObjectManager.PageHeadList.ContainsKey(m_NetPageCtl.ActivePage.ID) Then
                m_NetPageCtl.ActivePage.AutoSave(m_RootFile)
            End If
            RaiseEvent AfterSaveFile(Me, m_RootFile.IOFileName)
        End Sub

        Public Sub SaveAll() Implements INetPages.SaveAll
            If m_RootFile Is Nothing Then Return
            RaiseEvent BeforeSaveFile(Me, m_RootFile.IOFileName)
            WriteToRootFile(m_RootFile)
            RaiseEvent AfterSaveFile(Me, m_RootFile.IOFileName)
        End Sub

        Public Sub SaveAs(ByVal sRootFileName As String) Implements INetPages.SaveAs
            Dim oNew As New FRootFile(sRootFileName)
            m_ObjectManager.PageHeadList.SetChanged()
            m_ObjectManager.PageList.Changed = True
            For Each oHead As RptPage In m_ObjectManager.PageHeadList.Values
                If Not oHead.IsLoaded AndAlso Not m_RootFile Is Nothing Then oHead.ReadFromSubfile(m_RootFile, "")
                oHead.WriteToSubfile(oNew)
            Next
            m_GlobalConfigFile.SetChanged()
            WriteToRootFile(oNew)
            If m_OwnsRootFile AndAlso Not m_RootFile Is Nothing Then m_RootFile.CloseFile()
            m_RootFile = oNew
            m_OwnsRootFile = True
        End Sub

        Public Sub DisplayRootFileInfo() Implements INetPages.DisplayRootFileInfo
            If m_RootFile Is Nothing Then Return
            MsgBox(m_RootFile.IOFileName & vbCrLf & "Pages: " & m_ObjectManager.PageHeadList.Count, MsgBoxStyle.Information)
        End Sub
#End Region

#Region "output"
        ''' <summary>
        ''' The active page, or every page of the document, into one PDF file.
        ''' </summary>
        Public Sub ExportToPdf(ByVal sPdfFile As String, ByVal eOption As NetRptPrintOption, Optional ByVal bOpenThisFile As Boolean = False) Implements INetPages.ExportToPdf
            Dim oPages As List(Of RptPage) = GetOutputPages(eOption)
            Dim oPdf As New lbnOutput.lbcToPdfFile(Me, sPdfFile)
            If Not oPdf.OpenFileForWrite() Then Return
            For i As Integer = 0 To oPages.Count - 1
                oPdf.WritePageToFile(oPages(i), i)
            Next
            oPdf.CloseFile(bOpenThisFile)
        End Sub

        Public Sub ExportToImages(ByVal sImageFolder As String, ByVal eOption As NetRptPrintOption, ByVal eImageFmt As NetRptImageFormat, Optional ByVal bOpenActiveImage As Boolean = False) Implements INetPages.ExportToImages
            For Each oPage As RptPage In GetOutputPages(eOption)
                oPage.ExportToImageFile(IO.Path.Combine(sImageFolder, oPage.Name), eImageFmt)
            Next
        End Sub

        Private Function GetOutputPages(ByVal eOption As NetRptPrintOption) As List(Of RptPage)
            Dim oPages As New List(Of RptPage)
            If eOption = NetRptPrintOption.CurrentPage OrElse m_RootFile Is Nothing Then
                If m_NetPageCtl.HasPage Then oPages.Add(m_NetPageCtl.ActivePage)
            Else
                For Each oHead As RptPage In m_ObjectManager.PageHeadList.Values
                    If Not oHead.IsLoaded Then oHead.ReadFromSubfile(m_RootFile, "")
                    oPages.Add(oHead)
                Next
            End If
            Return oPages
        End Function

        Public Sub ShowPrintDialog(ByVal sender As Object) Implements INetPages.ShowPrintDialog
            Using dlg As New SaveFileDialog With {.Filter = "PDF|*.pdf"}
                If dlg.ShowDialog() = DialogResult.OK Then ExportToPdf(dlg.FileName, NetRptPrintOption.AllPages, True)
            End Using
        End Sub

        ''' <summary>
        ''' The formula converter, on the shape's text when a shape is given.
        ''' </summary>
        Friend Sub DisplayVBCodeHelperForm(Optional ByVal oShape As RptShapeBase = Nothing)
            Using frm As New LbnCodeHelper.CodeConvert.frmVBCodeConvert(Me, If(oShape Is Nothing, "", oShape.GetConvertingText()))
                frm.ShowDialog(Me)
            End Using
        End Sub

        Public Sub OnEditConvertFormulaEvt(ByVal nAction As Integer, ByVal oFormula As LbnCodeHelper.CodeConvert.VBConvertFormula)
            RaiseEvent EditConvertFormula(Me, nAction, oFormula)
        End Sub
#End Region

#Region "tab strip"
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim rc As New Rectangle(0, 0, ClientSize.Width, C_TabHeight)
            m_TabMgr.Paint(e.Graphics, rc)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            m_TabMgr.OnMouseDown(Me, e)
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            m_TabMgr.OnMouseDblClick(Me, e)
        End Sub

        Private Sub m_NetPageCtl_ClickShape(ByVal sender As Object, ByVal oShape As RptShapeBase) Handles m_NetPageCtl.ClickShape
            RaiseEvent ClickShape(Me, oShape)
        End Sub
        Private Sub m_NetPageCtl_DoubleClickShape(ByVal sender As Object, ByVal oShape As RptShapeBase) Handles m_NetPageCtl.DoubleClickShape
            RaiseEvent DoubleClickShape(Me, oShape)
        End Sub
        Private Sub m_NetPageCtl_PageLoaded(ByVal sender As Object, ByVal oPage As RptPage) Handles m_NetPageCtl.PageLoaded
            RaiseEvent PageLoaded(Me, oPage)
        End Sub
        Private Sub m_NetPageCtl_PagePaperChanged(ByVal sender As Object, ByVal oPage As RptPage) Handles m_NetPageCtl.PagePaperChanged
            RaiseEvent PagePaperChanged(Me, oPage)
        End Sub
        Private Sub m_NetPageCtl_ShapePackageChanged(ByVal sender As Object, ByVal e As RptPackageChangedArgs) Handles m_NetPageCtl.ShapePackageChanged
            RaiseEvent ShapePackageChanged(Me, e)
        End Sub
        Private Sub m_NetPageCtl_ActionAdded(ByVal sender As Object) Handles m_NetPageCtl.ActionAdded
            RaiseEvent ActionAdded(sender)
        End Sub
        Private Sub m_NetPageCtl_ActionListClear(ByVal sender As Object) Handles m_NetPageCtl.ActionListClear
            RaiseEvent ActionListClear(sender)
        End Sub
        Private Sub m_NetPageCtl_PageChanged(ByVal sender As Object, ByVal oPage As RptPage) Handles m_NetPageCtl.PageChanged
            m_ObjectManager.PageHeadList.SetChanged()
            Invalidate(New Rectangle(0, 0, ClientSize.Width, C_TabHeight))
        End Sub
#End Region
    End Class
End Namespace

Namespace lbDrawEngine.dorteVel.Shapes
    ''' <summary>
    ''' The opened pages, in tab order, with the active page's ID.
    ''' </summary>
    Public Class RptPageList
        Inherits List(Of RptPage)
        Private Const C_SubfileName As String = "PageList.cfg"
        Private m_ParentCtl As INetPages
        Private m_OpenedIDs As New List(Of Integer)
        Public ActivePageID As Integer = 0
        Public Changed As Boolean = False

        Public Sub New(ByVal oParentCtl As INetPages)
            m_ParentCtl = oParentCtl
        End Sub
        Public ReadOnly Property UBound As Integer
            Get
                Return Count - 1
            End Get
        End Property
        Public Shadows Sub Add(ByVal oPage As RptPage)
            MyBase.Add(oPage)
            Changed = True
        End Sub
        Public Shadows Sub Remove(ByVal oPage As RptPage)
            MyBase.Remove(oPage)
            Changed = True
        End Sub
        Public Function Find(ByVal nPageID As Integer) As RptPage
            Return MyBase.Find(Function(p) p.ID = nPageID)
        End Function
        Public Function GetOpenedIdList() As List(Of Integer)
            Return New List(Of Integer)(m_OpenedIDs)
        End Function
        ''' <summary>
        ''' The opened IDs are taken from the pages now in the list.
        ''' </summary>
        Public Sub Reset()
            m_OpenedIDs.Clear()
            For Each oPage As RptPage In Me
                m_OpenedIDs.Add(oPage.ID)
            Next
        End Sub
        Public Sub WriteConfigToSubfile(ByVal oRootFile As FRootFile)
            Reset()
            Dim oSub As FSubfile = oRootFile.SubFileManager.OpenOrCreate(C_SubfileName)
            Dim wt As FBinaryWriter = oSub.OpenBinaryWriter()
            wt.Write(ActivePageID)
            wt.Write(m_OpenedIDs.Count)
            For Each nID As Integer In m_OpenedIDs
                wt.Write(nID)
            Next
            wt.Flush()
            oSub.CloseFile(True)
            Changed = False
        End Sub
        Public Sub ReadConfigFromSubfile(ByVal oRootFile As FRootFile)
            m_OpenedIDs.Clear()
            ActivePageID = 0
            If Not oRootFile.SubFileManager.Contains(C_SubfileName) Then Return
            Dim oSub As FSubfile = oRootFile.SubFileManager.OpenExist(C_SubfileName)
            Dim rd As IO.BinaryReader = oSub.OpenBinaryReader()
            ActivePageID = rd.ReadInt32()
            For i As Integer = 1 To rd.ReadInt32()
                m_OpenedIDs.Add(rd.ReadInt32())
            Next
            oSub.CloseFile(False)
            Changed = False
        End Sub
        ''' <summary>
        ''' Saves every opened page that changed or is not in the file yet, then the list itself.
        ''' </summary>
        Public Sub WriteToSubfile(ByVal oRootFile As FRootFile)
            For Each oPage As RptPage In Me
                oPage.AutoSave(oRootFile)
            Next
            WriteConfigToSubfile(oRootFile)
        End Sub
    End Class

    ''' <summary>
    ''' The heads (ID, package, name, version) of every page in the document, by page ID.
    ''' </summary>
    Public Class RptPageHeadList
        Inherits SortedDictionary(Of Integer, RptPage)
        Private Const C_SubfileName As String = "PageHeadList.cfg"
        Private m_Root As IRoot
        Private m_Changed As Boolean = False

        Public Sub New(ByVal oRoot As IRoot)
            m_Root = oRoot
        End Sub
        Public ReadOnly Property Changed As Boolean
            Get
                Return m_Changed
            End Get
        End Property
        Public Sub SetChanged()
            m_Changed = True
        End Sub
        Public ReadOnly Property UBound As Integer
            Get
                Return Count - 1
            End Get
        End Property
        Public Shadows Sub Add(ByVal oPage As RptPage)
            Me(oPage.ID) = oPage
            m_Changed = True
        End Sub
        Public Shadows Sub Remove(ByVal nPageID As Integer)
            MyBase.Remove(nPageID)
            m_Changed = True
        End Sub
        Public Sub WriteToSubfile(ByVal oRootFile As FRootFile)
            Dim oSub As FSubfile = oRootFile.SubFileManager.OpenOrCreate(C_SubfileName)
            Dim wt As FBinaryWriter = oSub.OpenBinaryWriter()
            wt.Write(Count)
            For Each oPage As RptPage In Values
                oPage.WriteHead(wt)
            Next
            wt.Flush()
            oSub.CloseFile(True)
            m_Changed = False
        End Sub
        Public Sub ReadFromSubfile(ByVal oRootFile As FRootFile)
            Clear()
            If oRootFile.SubFileManager.Contains(C_SubfileName) Then
                Dim oSub As FSubfile = oRootFile.SubFileManager.OpenExist(C_SubfileName)
                Dim rd As IO.BinaryReader = oSub.OpenBinaryReader()
                For i As Integer = 1 To rd.ReadInt32()
                    Dim oPage As New RptPage(m_Root, False)
                    oPage.ReadHead(rd)
                    If RptShapeBase.LastID < oPage.ID Then RptShapeBase.LastID = oPage.ID
                    Me(oPage.ID) = oPage
                Next
                oSub.CloseFile(False)
            End If
            m_Changed = False
        End Sub
    End Class

    ''' <summary>
    ''' Files attached to shapes, held as subfiles of the document's container.
    ''' </summary>
    Public Class RptFileOP
        Private m_Root As NetPageCtl
        Public Sub New(ByVal oRoot As NetPageCtl)
            m_Root = oRoot
        End Sub
        Private Function RootFile() As FRootFile
            If m_Root.NetPagesCtl Is Nothing OrElse m_Root.NetPagesCtl.RootFile Is Nothing Then Throw New Exception("No document is open.")
            Return m_Root.NetPagesCtl.RootFile
        End Function
        Public Sub AddAttachedFile(ByVal sDiskFile As String, ByVal sInnerName As String)
            Dim oSub As FSubfile = RootFile.SubFileManager.OpenOrCreate(sInnerName)
            oSub.Write(sDiskFile)
        End Sub
        ''' <summary>
        ''' Copies the attached file out under its own name and opens it; with bModify the copy is
        ''' opened for editing.
        ''' </summary>
        Public Sub OpenAttachedFile(ByVal sInnerName As String, ByVal sFileName As String, ByVal bModify As Boolean)
            Dim sFile As String = IO.Path.Combine(m_Root.GetTempPath(), IO.Path.GetFileName(sFileName))
            If IO.File.Exists(sFile) Then IO.File.Delete(sFile)
            RootFile.SubFileManager.OpenExist(sInnerName).Export(sFile)
            Process.Start(sFile)
        End Sub
        Public Sub RemoveAttachedFile(ByVal sInnerName As String)
            RootFile.SubFileManager.DeleteSubfile(sInnerName)
        End Sub
    End Class
End Namespace
