' Contract for the main window as other forms see it. It covers running menu functions, showing
' modal and docked forms, and finding or closing child forms by name or class. It also supplies
' shared file dialogs and the selected period, and handles app-wide actions such as exit, the
' active user list and server sync.
Imports lbDataAccessHelper.lbnUserRight
Imports WeifenLuo.WinFormsUI.Docking
Imports System.Windows.Forms
Imports VIPCardLibrary.Sys.CPerioTbl
Imports VIPCardLibrary.Sys

Public Interface IMainForm

    ReadOnly Property MainForm() As Form
    ''' <summary>
    ''' ExecMenuItemFunc takes the arguments alone, while OnExecMenuItemFunc has the
    ''' sender-and-arguments shape of an event handler.
    ''' </summary>
    Sub ExecMenuItemFunc(ByVal e As CFuncExecArgs)
    Sub OnExecMenuItemFunc(ByVal sender As Object, ByVal e As CFuncExecArgs)

    Sub CallFormShowDialog(ByVal oForm As Form)
    Sub DisplayDockFormEx(ByVal oDockableForm As DockContent)

    Function OpenExistedDockForm(ByVal sDockFormClass As String) As Boolean


    Sub CreateDockForm(ByVal oDockableForm As DockContent)
    Sub CreateDockForms(ByVal oDockableForm() As DockContent)


    Sub DispalyNavigateForm()

    Sub DisplaySqlLogViewForm()
    Sub DisplayHelpInfoEditor()

    Sub CloseChildForm(ByVal sFormName As String)

    Sub CloassAllChildForm()

    Sub ShowMe()
    Sub FormatFormProperties(ByVal oForm As Form)
    Sub ResetMenuExec()

    ''' <summary>
    ''' The message is passed ByRef, as a key-processing override receives it.
    ''' </summary>
    Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean

    Function GetPeriodSelected() As CPerioRecord

    Function GetOpenFileDialog() As OpenFileDialog
    Function GetSaveAsDialog() As SaveFileDialog


    Sub ExitApp()


    Sub DisplayActiveUserList()

    Sub SynchronizeFromServer()

    Function GetDockForm(sDockFormClass As String) As WeifenLuo.WinFormsUI.Docking.DockContent

    Function BackgroupIsBusy() As Boolean
End Interface
