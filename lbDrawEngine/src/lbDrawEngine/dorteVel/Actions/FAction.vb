' Undoable editing actions are objects that back up state, run a task and undo it, while a manager
' keeps them in a history list with a cursor that Undo and Redo move back and forth. FActionBase
' wraps each subclass step in a try block, logs success or records the failure in the manager's
' Errors, and reports a Boolean. The manager advances each action's State from Unknown through
' AfterBackup and AfterExecTask, or to AfterUndo on rollback. Inside a transaction, RunTasks stops
' at the first error and undoes the actions already backed up, in reverse order.
Imports lbDrawEngine.dorteVel.Shapes
Imports priraRex.lbnFiles.Common
Imports lbDrawEngine.lbnUtilities

Namespace lbDrawEngine.dorteVel.Actions
''' <summary>
''' Carries data between the manager and one action for a single step; ReturnMsg becomes the error
''' text when a step returns False.
''' </summary>
Public Class FActionArgs

    Dim m_Action As FActionBase
    Public Cancel As Boolean = False
    Public ReturnMsg As String = ""
    Public ReturnValue As Object = Nothing
    Public Tag As Object = Nothing

    ''' <summary>
    ''' The manager reuses one instance for the backup and run steps and calls this between them, so
    ''' a message left by MakeBackup is not reported as a RunTask failure.
    ''' </summary>
    Sub Reset()
        Cancel = False
        ReturnMsg = ""
        ReturnValue = Nothing
        Tag = Nothing
    End Sub

    Public Sub New(ByVal oAction As dorteVel.Actions.FActionBase)
        m_Action = oAction
    End Sub
    ReadOnly Property Action() As FActionBase
        Get
            Return m_Action
        End Get
    End Property
End Class
''' <summary>
''' Sets one property, found by name, on a shape to NewValue and undoes it by writing OldValue back,
''' so undo and redo can alternate any number of times.
''' </summary>
Public Class FActionPropertyChanged
    Inherits FActionBase
    Dim m_e As RptPropertyChangedArgs

    Sub New(ByVal oActionMgr As FActionManager, ByVal e As RptPropertyChangedArgs)
        MyBase.New(oActionMgr, "PropChanged", 0, 0)
        m_e = e
    End Sub
    Protected Overrides Sub OnExecTask(ByVal sender As Object, ByVal e As dorteVel.Actions.FActionArgs)
        ' CallByName resolves PropertyName at run time; an unknown name or a value of the wrong
        ' type throws, and RunTask turns that into a False result.
        CallByName(m_e.Shape, m_e.PropertyName, CallType.Set, m_e.NewValue)

    End Sub

    ''' <summary>
    ''' Nothing to back up, because the old value already travels in m_e from construction.
    ''' </summary>
    Protected Overrides Sub OnMakeBackup(ByVal sender As Object, ByVal e As dorteVel.Actions.FActionArgs)
    End Sub

    Protected Overrides Sub OnUndo(ByVal sender As Object, ByVal e As dorteVel.Actions.FActionArgs)
        CallByName(m_e.Shape, m_e.PropertyName, CallType.Set, m_e.OldValue)
    End Sub
End Class
''' <summary>
''' Owns the action history, its undo/redo cursor, the error collection shared with every action,
''' and the transaction flag that switches RunTasks between all-or-nothing and per-action execution.
''' </summary>
Public Class FActionManager
    Implements IUpdating
    Dim m_Root As IRoot
#Region "Error Control"
    ''' <summary>
    ''' BeginTransaction sets this and EndTransaction clears it after running the list; RunTasks
    ''' reads it to choose its mode.
    ''' </summary>
    Private m_bBeginTransaction As Boolean = False
    Dim m_Errors As New CErrors '[内部错误代码范围:10000-19999][外部错误代码范围:20000-...]
    ''' <summary>
    ''' The step number is added to these bases: +1 backup, +2 run task, +3 undo. A RunTask that
    ''' returns False is logged as 10002, one whose exception escapes as 20002.
    ''' </summary>
    Const C_InnerErrorStart As Integer = 10000
    Const C_OuterErrorStart As Integer = 20000
    ReadOnly Property Errors() As lbnUtilities.CErrors
        Get
            Return m_Errors
        End Get
    End Property
    Function inTransaction() As Boolean
        Return m_bBeginTransaction
    End Function
    Sub BeginTransaction()
        ' A second call while already in a transaction leaves the errors gathered so far
        ' untouched.
        If inTransaction() Then Exit Sub
        Errors.Clear()
        m_bBeginTransaction = True
    End Sub
    ''' <summary>
    ''' Only records the action; nothing runs it here. Example: five actions (UBound 4) after two
    ''' undos leave the cursor at 2, so indices 4 and 3 are dropped, the new action lands at 3 and
    ''' the cursor moves to 3.
    ''' </summary>
    Sub AddAction(ByVal oAction As FActionBase)
        If m_SelectedIndex < ActionList.UBound Then ClearIgnoredAction(m_SelectedIndex)
        ActionList.Add(oAction)
        m_SelectedIndex = ActionList.UBound
        Root.OnActionAdded(Me)
    End Sub
    ''' <summary>
    ''' Remove all Actions which were hidened by Undo. It's required by Redo Mechnic.
    ''' </summary>
    Private Sub ClearIgnoredAction(ByVal nFromIndex As Integer)
        ' Removes from the end down to nFromIndex + 1 so remaining indices stay valid; from -1
        ' (everything undone) the start is 0 and the whole list goes.
        Dim nIdx As Integer = nFromIndex + 1
        If nIdx < 0 Then nIdx = 0
        If nFromIndex >= ActionList.UBound Then Exit Sub
        For i As Integer = ActionList.UBound To nIdx Step -1
            ActionList.RemoveAt(i)
        Next
    End Sub

#End Region
#Region "Undo And Redo"
    ''' <summary>
    ''' Points at the last applied action; -1 means nothing is left to undo.
    ''' </summary>
    Private m_SelectedIndex As Integer = -1
    Property SelectedIndex() As Integer
        Get
            Return m_SelectedIndex
        End Get
        Set(ByVal value As Integer)
            ' Only stores the index; moving the cursor this way neither undoes nor reruns any
            ' action.
            If m_SelectedIndex = value Then Exit Property
            m_SelectedIndex = value
        End Set
    End Property
    Property SelectedItem() As FActionBase
        Get
            If ActionList.Count > 0 AndAlso ActionList.IndexIsvalid(m_SelectedIndex) Then

                Return m_ActionList(m_SelectedIndex)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As FActionBase)
            SelectedIndex = ActionList.IndexOf(value)
        End Set
    End Property
    ''' <summary>
    ''' Example: with three actions and the cursor at 2, undo is possible and redo is not; with the
    ''' cursor at -1 only redo of index 0 is possible.
    ''' </summary>
    Public Function CanUndo() As Boolean
        Return ActionList.Count > 0 AndAlso ActionList.IndexIsvalid(m_SelectedIndex)
    End Function
    Public Function CanRedo() As Boolean
        Return ActionList.Count > 0 AndAlso ActionList.IndexIsvalid(m_SelectedIndex + 1)
    End Function
    ''' <summary>
    ''' Undoes the action under the cursor, then steps back; at -1 every recorded action is undone,
    ''' so the root is marked unchanged. Errors from the undo do not stop the cursor from moving.
    ''' </summary>
    Sub ExecUndo(ByVal sender As Object)
        If Not CanUndo() Then Exit Sub
        Dim oAction As FActionBase = ActionList(m_SelectedIndex)
        BeginUpdate()
        OnUndo_Redo(sender, oAction, True)
        EndUpdate()
        Root.RefreshMe()
        m_SelectedIndex = m_SelectedIndex - 1
        If m_SelectedIndex < 0 Then Root.Changed = False
    End Sub
    ''' <summary>
    ''' Moves the cursor forward first, the mirror of ExecUndo, so the action just past the last
    ''' applied one is rerun.
    ''' </summary>
    Sub ExecRedo(ByVal sender As Object)
        If Not CanRedo() Then Exit Sub
        m_SelectedIndex = m_SelectedIndex + 1
        Dim oAction As FActionBase = ActionList(m_SelectedIndex)
        BeginUpdate()
        OnUndo_Redo(sender, oAction, False)
        EndUpdate()
        Root.RefreshMe()

        If Not Root.Changed Then Root.Changed = True
    End Sub
    Sub Clear()
        ActionList.Clear()
        Errors.Clear()
        Root.OnActionListClear(Me)
    End Sub
#End Region
#Region "Undo And Redo By Transaction"
    ''' <summary>
    ''' Runs one action on its own: its State is reset to Unknown, and each phase runs only if the
    ''' previous one set the expected state. If backup fails the State stays Unknown and nothing is
    ''' undone.
    ''' </summary>
    Protected Sub OnRunTask(ByVal sender As Object, ByVal oAction As FActionBase)
        Dim oParentSender As Object = sender
        Dim oArgs As New FActionArgs(oAction)
        Dim oLogs As CLogs = Logs
        oAction.Reset()
        '<MakeBackup>
        Errors.Clear()
        If oAction.State = lbeActionProcessState.Unknown Then
            Try
                If oAction.MakeBackup(oParentSender, oArgs) Then
                    oAction.State = lbeActionProcessState.AfterBackup
                Else
                    Errors.Add(C_InnerErrorStart + 1, oArgs.ReturnMsg)
                End If
            Catch ex As Exception
                Errors.Add(C_OuterErrorStart + 1, ex.Message)
                If oLogs.isLoging Then oLogs.AddLog("[Action: <Failed MakeBackup>" & oAction.Name & "] " & ex.Message)
            End Try
        End If
        '</MakeBackup>
        '<ExecTask>
        oArgs.Reset()
        If oAction.State = lbeActionProcessState.AfterBackup Then Errors.Clear()
        If oAction.State = lbeActionProcessState.AfterBackup Then
            Try
                If oAction.RunTask(oParentSender, oArgs) Then
                    oAction.State = lbeActionProcessState.AfterExecTask
                Else
                    Errors.Add(C_InnerErrorStart + 2, oArgs.ReturnMsg)
                End If
            Catch ex As Exception
                Errors.Add(C_OuterErrorStart + 2, ex.Message)
                If oLogs.isLoging Then oLogs.AddLog("[Action: <Failed RunTask>" & oAction.Name & "] " & ex.Message)
            End Try
        End If
        '</ExecTask>

        If Errors.Count > 0 AndAlso CInt(oAction.State) >= CInt(lbeActionProcessState.AfterBackup) Then
            oArgs.Reset()
            Errors.Clear()
            '<Undo>
            oArgs.Reset()
            If oAction.CanUndo AndAlso CInt(oAction.State) >= CInt(lbeActionProcessState.AfterBackup) Then
                Try
                    If oAction.Undo(oParentSender, oArgs) Then
                        oAction.State = CInt(lbeActionProcessState.AfterUndo)
                    Else
                        Errors.Add(C_InnerErrorStart + 3, oArgs.ReturnMsg)
                    End If
                Catch ex As Exception
                    Errors.Add(C_OuterErrorStart + 3, ex.Message)
                    If oLogs.isLoging Then oLogs.AddLog("[Action: <Failed Undo>" & oAction.Name & "] " & ex.Message)
                End Try
            End If
            '</Undo>
        End If
    End Sub
    ''' <summary>
    ''' Used by ExecUndo and ExecRedo; the Boolean results are not checked, so a failed step shows
    ''' up only through the entry FActionBase adds, while an escaping exception is recorded as 20001
    ''' for both directions.
    ''' </summary>
    Protected Sub OnUndo_Redo(ByVal sender As Object, ByVal oAction As FActionBase, ByVal bUndo As Boolean)
        Dim oArgs As New FActionArgs(oAction)
        oAction.Reset()
        Try
            If bUndo Then
                oAction.Undo(sender, oArgs)
            Else
                oAction.RunTask(sender, oArgs)
            End If
        Catch ex As Exception
            Errors.Add(C_OuterErrorStart + 1, ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' RunTasks runs while the flag is still set, so the transactional path is taken before the
    ''' flag is cleared.
    ''' </summary>
    Sub EndTransaction()
        '<ExecTransaction>
        RunTasks()
        m_bBeginTransaction = False
    End Sub
    ''' <summary>
    ''' Passing Me binds the list to this manager; the list caps itself at C_MaxActionCount entries.
    ''' </summary>
    Private m_ActionList As New FActionList(Me)
    Private m_Logs As New CLogs
#End Region

    Public Sub New(ByVal oRoot As IRoot)
        m_Root = oRoot
    End Sub
    ReadOnly Property Root() As IRoot
        Get
            Return m_Root
        End Get
    End Property
    ReadOnly Property Logs() As CLogs
        Get
            Return m_Logs
        End Get
    End Property
    ReadOnly Property ActionList() As FActionList
        Get
            Return m_ActionList
        End Get
    End Property
    Public Function HasError() As Boolean
        Return Errors.Count > 0
    End Function
    Public Function NoError() As Boolean
        Return Errors.Count = 0
    End Function
    ''' <summary>
    ''' Every listed action is reset to Unknown and executed again, in list order. Outside a
    ''' transaction each goes through OnRunTask, which clears Errors each time, so afterwards they
    ''' reflect only the last action.
    ''' </summary>
    Public Sub RunTasks()
        Dim oAction As FActionBase
        Dim oArgs As FActionArgs = Nothing
        Dim oParentSender As Object = Me
        Dim oLogs As CLogs = Logs
        Errors.Clear()
        If inTransaction() Then
            Dim oFailedActionList As New FActionList(Me)
            For i As Integer = 0 To ActionList.UBound
                oAction = ActionList(i)
                oArgs = New FActionArgs(oAction)
                '<MakeBackup>
                oAction.Reset()
                ' After any error, the NoError guards skip the remaining phases of this action.
                If NoError() AndAlso oAction.State = lbeActionProcessState.Unknown Then
                    Try
                        If oAction.MakeBackup(oParentSender, oArgs) Then
                            oAction.State = lbeActionProcessState.AfterBackup
                        Else
                            Errors.Add(C_InnerErrorStart + 1, oArgs.ReturnMsg)
                        End If
                    Catch ex As Exception
                        Errors.Add(C_OuterErrorStart + 1, ex.Message)
                        If oLogs.isLoging Then oLogs.AddLog("[Action: <Failed MakeBackup>" & oAction.Name & "] " & ex.Message)
                    End Try
                End If
                '</MakeBackup>
                '<ExecTask>
                oArgs.Reset()
                If NoError() AndAlso oAction.State = lbeActionProcessState.AfterBackup Then
                    Try
                        If oAction.RunTask(oParentSender, oArgs) Then
                            oAction.State = lbeActionProcessState.AfterExecTask
                        Else
                            Errors.Add(C_InnerErrorStart + 2, oArgs.ReturnMsg)
                        End If
                    Catch ex As Exception
                        Errors.Add(C_OuterErrorStart + 2, ex.Message)
                        If oLogs.isLoging Then oLogs.AddLog("[Action: <Failed RunTask>" & oAction.Name & "] " & ex.Message)
                    End Try
                End If
                '</ExecTask>
                If CInt(oAction.State) >= CInt(lbeActionProcessState.AfterBackup) Then oFailedActionList.Add(oAction)

                If HasError() Then
                    Exit For
                End If
            Next
            If HasError() Then
                ' Rolls back newest first so later changes are reversed before the earlier ones
                ' they may build on; Errors are not cleared, so the original error stays alongside
                ' any undo failures.
                For i As Integer = oFailedActionList.UBound To 0 Step -1
                    oAction = oFailedActionList(i)
                    oArgs = New FActionArgs(oAction)
                    '<Undo>
                    If oAction.CanUndo AndAlso CInt(oAction.State) >= CInt(lbeActionProcessState.AfterBackup) Then
                        Try
                            If oAction.Undo(oParentSender, oArgs) Then
                                oAction.State = CInt(lbeActionProcessState.AfterUndo)
                            Else
                                Errors.Add(C_InnerErrorStart + 3, oArgs.ReturnMsg)
                            End If
                        Catch ex As Exception
                            Errors.Add(C_OuterErrorStart + 3, ex.Message)
                            If oLogs.isLoging Then oLogs.AddLog("[Action: <Failed Undo>" & oAction.Name & "] " & ex.Message)
                        End Try
                    End If
                    '</Undo>
                Next
            End If

        Else
            For i As Integer = 0 To ActionList.UBound
                oAction = ActionList(i)
                OnRunTask(Me, oAction)
            Next
        End If
    End Sub
    Public TotalValueForTesting As Double = 0
    ''' <summary>
    ''' Set only for the duration of an undo or redo step in the shown code.
    ''' </summary>
    Private m_Updating As Boolean = False

    Public Sub BeginUpdate() Implements IUpdating.BeginUpdate
        m_Updating = True
    End Sub

    Public Sub EndUpdate() Implements IUpdating.EndUpdate
        m_Updating = False
    End Sub

    Public Function IsUpdating() As Object Implements IUpdating.IsUpdating
        Return m_Updating
    End Function

    Public Sub SetChanged() Implements IUpdating.SetChanged
    End Sub
End Class
''' <summary>
''' Subclasses supply the three On steps; the public wrappers add logging and error reporting, while
''' State is a public field that only the manager advances.
''' </summary>
Public MustInherit Class FActionBase
    ''' <summary>
    ''' Stored from the constructor and exposed read-only; nothing here interprets them.
    ''' </summary>
    Private m_Type1 As Byte = 0
    Private m_Type2 As Byte = 0
    Protected m_Name As String = ""
    Private m_Text As String = ""
    ''' <summary>
    ''' Subclasses can set this False to keep an action out of every manager undo path that checks
    ''' CanUndo.
    ''' </summary>
    Protected m_CanUndo As Boolean = True

    Private m_ActionMgr As FActionManager
    Public State As lbeActionProcessState = lbeActionProcessState.Unknown
    Protected MustOverride Sub OnMakeBackup(ByVal sender As Object, ByVal e As FActionArgs)

    Protected MustOverride Sub OnExecTask(ByVal sender As Object, ByVal e As FActionArgs)

    Protected MustOverride Sub OnUndo(ByVal sender As Object, ByVal e As FActionArgs)

    ''' <summary>
    ''' Called by the manager before each run, undo or redo; overriding it lets a subclass clear its
    ''' own per-run data as well.
    ''' </summary>
    Overridable Sub Reset()
        State = lbeActionProcessState.Unknown
    End Sub

    Public Sub New(ByVal oActionMgr As FActionManager, ByVal sName As String, ByVal nType1 As Byte, ByVal nType2 As Byte)
        m_Name = sName
        m_Type1 = nType1
        m_Type2 = nType2
        m_ActionMgr = oActionMgr
    End Sub

    Public Sub New(ByVal oActionMgr As FActionManager, ByVal sName As String, ByVal nType1 As Byte)
        Me.New(oActionMgr, sName, nType1, 0)
    End Sub

    ReadOnly Property ActionMgr() As FActionManager
        Get
            Return m_ActionMgr
        End Get
    End Property
    ReadOnly Property Name() As String
        Get
            Return m_Name
        End Get
    End Property
    Property Text() As String
        Get
            Return m_Text
        End Get
        Set(ByVal value As String)
            m_Text = value
        End Set
    End Property
    Function CanUndo() As Boolean
        Return m_CanUndo
    End Function
    ReadOnly Property Type1() As Byte
        Get
            Return m_Type1
        End Get
    End Property
    ReadOnly Property Type2() As Byte
        Get
            Return m_Type2
        End Get
    End Property
    ''' <summary>
    ''' Supplies the text for success log lines; by default the step number and sender are ignored.
    ''' </summary>
    Public Overridable Function GetText(ByVal sender As Object, ByVal nCallerArgs As Integer) As String ' 1:For MakeBackup,; 2:For RunTask ; 3:For Undo
        Return m_Text
    End Function
    ''' <summary>
    ''' A failure here produces an uncoded entry in Errors and a False result, after which the
    ''' manager adds its own coded entry, so one failure yields two entries.
    ''' </summary>
    Public Overridable Function MakeBackup(ByVal sender As Object, ByVal e As FActionArgs) As Boolean
        Dim oLogs As CLogs = ActionMgr.Logs
        Try
            OnMakeBackup(sender, e)
            If oLogs.isLoging Then oLogs.AddLog("[Action: <Successful MackBackup>" & Name & "] " & MdlFunctions.AddQ(GetText(Me, 1)))
            Return True
        Catch ex As Exception
            ActionMgr.Errors.Add("[Action: <Failed MackBackup>" & Name & "] " & MdlFunctions.AddQ(ex.Message))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same pattern as MakeBackup, with GetText asked for step 2.
    ''' </summary>
    Public Overridable Function RunTask(ByVal sender As Object, ByVal e As FActionArgs) As Boolean
        Dim oLogs As CLogs = ActionMgr.Logs
        Try
            OnExecTask(sender, e)
            If oLogs.isLoging Then oLogs.AddLog("[Action: <Successful RunTask>" & Name & "] " & MdlFunctions.AddQ(GetText(Me, 2)))
            Return True
        Catch ex As Exception
            ActionMgr.Errors.Add("[Action: <Failed RunTask>" & Name & "] " & MdlFunctions.AddQ(ex.Message))
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same pattern as MakeBackup, with GetText asked for step 3.
    ''' </summary>
    Public Overridable Function Undo(ByVal sender As Object, ByVal e As FActionArgs) As Boolean
        Dim oLogs As CLogs = ActionMgr.Logs
        Try
            OnUndo(sender, e)
            If oLogs.isLoging Then oLogs.AddLog("[Action: <Successful Undo>" & Name & "] " & MdlFunctions.AddQ(GetText(Me, 3)))
            Return True
        Catch ex As Exception
            ActionMgr.Errors.Add("[Action: <Failed Undo>" & Name & "] " & MdlFunctions.AddQ(ex.Message))
            Return False
        End Try
    End Function

End Class
''' <summary>
''' A typed action list that caps the history length.
''' </summary>
Public Class FActionList
    Inherits MyListBase(Of FActionBase)
    Public Const C_MaxActionCount As Integer = 100
    Private m_ActionMgr As FActionManager

    Public Sub New(ByVal oActionMgr As FActionManager)
        m_ActionMgr = oActionMgr
    End Sub

    ReadOnly Property ActionMgr() As FActionManager
        Get
            Return m_ActionMgr
        End Get
    End Property
    Public Overloads Sub Add(ByVal oAction As FActionBase)
        ' Once 100 actions are held, further adds are ignored without error; AddAction then leaves
        ' the cursor on the last existing action.
        If Count < C_MaxActionCount Then AddObject(oAction)
    End Sub
End Class

End Namespace
