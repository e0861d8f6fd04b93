Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

''' <summary>
''' A table edited on a form together with its detail tables (ChildTables): its records tell the
''' form when one is created and when its values go to or come from the controls, so the form can
''' fill and read the detail grids at the same moments.
''' </summary>
Public Class TMainTable
    Inherits TTableBase

    Public Event NewRecordEvent(ByVal sender As Object, ByVal e As CRecordArgs)
    Public Event SetValuesToControlsEvent(ByVal sender As Object, ByVal e As CRecordUpdateArgs)
    Public Event GetValuesFromControlsEvent(ByVal sender As Object, ByVal e As CRecordUpdateArgs)

    Private ReadOnly m_ChildTables As New TDetailTableList

    Public Sub New(ByVal oApp As TApplicationBase, ByVal sTableName As String, Optional ByVal sTableText As String = "")
        MyBase.New(oApp, sTableName, sTableText)
    End Sub

    ''' <summary>The detail tables edited with this table's records.</summary>
    Public ReadOnly Property ChildTables() As TDetailTableList
        Get
            Return m_ChildTables
        End Get
    End Property

    Friend Sub OnNewRecord(ByVal oRecord As TRecordBase)
        RaiseEvent NewRecordEvent(Me, New CRecordArgs(oRecord))
    End Sub
    Friend Sub OnSetValuesToControls(ByVal oRecord As TRecordBase)
        RaiseEvent SetValuesToControlsEvent(Me, New CRecordUpdateArgs(oRecord))
    End Sub
    Friend Sub OnGetValuesFromControls(ByVal oRecord As TRecordBase)
        RaiseEvent GetValuesFromControlsEvent(Me, New CRecordUpdateArgs(oRecord))
    End Sub

    ''' <summary>Puts the focus on the first control (by tab order) bound to a field.</summary>
    Public Sub SetFirstFocus()
        Dim oFirst As Control = Nothing
        For i As Integer = 0 To Fields.UBound
            If Not Fields(i).HasBindedControl Then Continue For
            Dim c As Control = Fields(i).BindedControl.FormControl
            If c.Visible AndAlso c.Enabled AndAlso (oFirst Is Nothing OrElse c.TabIndex < oFirst.TabIndex) Then oFirst = c
        Next
        If oFirst IsNot Nothing Then oFirst.Select()
    End Sub
End Class

''' <summary>The detail tables of a TMainTable.</summary>
Public Class TDetailTableList
    Inherits List(Of TDetailTable)

    Public Function UBound() As Integer
        Return Count - 1
    End Function
End Class
