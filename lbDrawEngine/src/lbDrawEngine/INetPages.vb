' Declares the contract for a page collection bound to an FRootFile. It covers creating, opening,
' closing, recycling and permanently deleting RptPage objects; reading and writing the root file;
' saving; and exporting to PDF or images. Load and save each have a Before and an After event
' carrying the file name, and adding, removing and loading a page each have their own event.
' ActionAdded, ActionListClear, ShapePackageChanged, PagePaperChanged, ClickShape and
' DoubleClickShape repeat event signatures declared on IRoot, and ActiveRoot exposes an IRoot.
Namespace lbDrawEngine

    Namespace dorteVel

        Public Interface INetPages
            ReadOnly Property RootFile() As priraRex.lbnFiles.FRootFile
            Property ActivePageID() As Integer
            Property Zoom() As Single
            ''' <summary>
            ''' Unlike IRoot.CreatePage, all three arguments are required here, including the
            ''' package ID and the flag that says whether to open the page.
            ''' </summary>
            Function CreatePage(ByVal nPageType As Byte, ByVal nPackageID As Integer, ByVal bOpenThisPage As Boolean) As Shapes.RptPage
            Sub DeletePagePermanent(ByVal oPage As Shapes.RptPage)
            Sub PutPageToRecycle(ByVal oPage As Shapes.RptPage)
            Sub OpenPage(ByVal oPage As Shapes.RptPage)
            Sub ClosePage(ByVal oPage As Shapes.RptPage)
            Sub CloseAllPages()

            ''' <summary>
            ''' bOpenThisPage is optional and defaults to False, so callers that omit it pass False.
            ''' </summary>
            Function GetPageFromRootFile(ByVal oRootFile As priraRex.lbnFiles.FRootFile, ByVal nPageID As Integer, Optional ByVal bOpenThisPage As Boolean = False) As Shapes.RptPage

            Sub WriteToRootFile(ByVal oRootFile As priraRex.lbnFiles.FRootFile)
            Sub ReadFromRootFile(ByVal oRootFile As priraRex.lbnFiles.FRootFile)
            ''' <summary>
            ''' The two overloads accept either a file name or an FRootFile object the caller
            ''' already holds.
            ''' </summary>
            Sub OpenRootFile(ByVal sRootFileName As String)
            Sub OpenRootFile(ByVal oRootFile As priraRex.lbnFiles.FRootFile)
            Sub Save()
            Sub SaveAll()
            Sub SaveAs(ByVal sRootFileName As String)
            Sub DisplayRootFileInfo()

            ''' <summary>
            ''' The pages to export are chosen by a NetRptPrintOption (AllOpenedPages, AllPages,
            ''' CurrentPage or CurrentPackage), not by passing a page.
            ''' </summary>
            Sub ExportToPdf(ByVal sPdfFile As String, ByVal eOption As Enums.NetRptPrintOption, Optional ByVal bOpenThisFile As Boolean = False)
            Sub ChangeParent(ByVal vObject As Object, ByVal nNewPackageID As Integer)
            Sub ShowPrintDialog(ByVal sender As Object)

            Property AutoSaveOption As Enums.NetRptAutoSaveOption
            Sub ExportToImages(ByVal sImageFolder As String, ByVal eOption As Enums.NetRptPrintOption, ByVal eImageFmt As Enums.NetRptImageFormat, Optional ByVal bOpenActiveImage As Boolean = False)
            ReadOnly Property ObjectManager As Shapes.RptObjectManager
            ReadOnly Property DefaultPaper As Shapes.lbcDocumentPaper
            ''' <summary>
            ''' ReadOnly is bracketed because it is a Visual Basic keyword.
            ''' </summary>
            Property [ReadOnly] As Boolean

            Event ActionAdded(sender As Object)
            Event ActionListClear(sender As Object)

            Event ActivePageChanged(sender As Object, e As Shapes.RptActivePageChangedArgs)
            Event BeforeLoadFile(sender As Object, sFileName As String)
            Event AfterLoadFile(sender As Object, sFileName As String)
            Event BeforeSaveFile(sender As Object, ByVal sFileName As String)
            Event AfterSaveFile(sender As Object, ByVal sFileName As String)
            Event PageAdded(sender As Object, oPage As Shapes.RptPage)
            Event PageRemoved(sender As Object, oPage As Shapes.RptPage)
            Event PageLoaded(sender As Object, oPage As Shapes.RptPage)

            Event ShapePackageChanged(sender As Object, e As Shapes.RptPackageChangedArgs)
            Event PagePaperChanged(sender As Object, oPage As Shapes.RptPage)
            Event AfterCloseFile(sender As Object, sFileName As String)
            Event DoubleClickShape(sender As Object, oShape As Shapes.RptShapeBase)
            Event ClickShape(sender As Object, oShape As Shapes.RptShapeBase)
            ReadOnly Property ActiveRoot() As Shapes.IRoot
            ReadOnly Property GlobalConfigFile As GlobalConfigFile
        End Interface

    End Namespace

End Namespace
