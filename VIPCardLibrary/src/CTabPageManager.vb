''' <summary>
''' The tab pages of a form that depend on rights: a page whose function (by key in the menu
''' file) the user does not hold is taken out; pages keep their original index.
''' </summary>
Public Class CTabPageManager
    Private ReadOnly m_App As TVIPCardApplicationLib
    Private ReadOnly m_TabControl As TabControl
    Private ReadOnly m_Pages As New List(Of TabPage)
    Private ReadOnly m_Removed As New List(Of TabPage)

    Public Sub New(ByVal oApp As TVIPCardApplicationLib, ByVal oTabControl As TabControl)
        m_App = oApp
        m_TabControl = oTabControl
        For Each p As TabPage In oTabControl.TabPages
            m_Pages.Add(p)
        Next
    End Sub

    ''' <summary>
    ''' Takes out the page of original index nIndex when the function sFuncKey is in the menu file
    ''' and the current user does not hold it.
    ''' </summary>
    Public Sub CheckTabPageRight(ByVal sFuncKey As String, ByVal nIndex As Integer)
        If nIndex < 0 OrElse nIndex >= m_Pages.Count Then Return
        Dim oFunc As lbDataAccessHelper.lbnUserRight.CFunc = m_App.UR.Funcs.Find(sFuncKey)
        If oFunc Is Nothing OrElse m_App.CurrentUser Is Nothing Then Return
        If m_App.CurrentUser.CheckRight(oFunc.FuncID) Then Return
        Dim oPage As TabPage = m_Pages(nIndex)
        If m_TabControl.TabPages.Contains(oPage) Then
            m_TabControl.TabPages.Remove(oPage)
            m_Removed.Add(oPage)
        End If
    End Sub

    ''' <summary>The original index of a page (-1 for none).</summary>
    Public Function GetTabIndex(ByVal oPage As TabPage) As Integer
        Return m_Pages.IndexOf(oPage)
    End Function

    ''' <summary>The shown page of this name, or Nothing.</summary>
    Public Function FindTabPage(ByVal sName As String) As TabPage
        For Each p As TabPage In m_TabControl.TabPages
            If String.Equals(p.Name, sName, StringComparison.OrdinalIgnoreCase) Then Return p
        Next
        Return Nothing
    End Function

    ''' <summary>Disposes of the pages taken out (the form disposes of the shown ones).</summary>
    Public Sub SafeDispose()
        For Each p As TabPage In m_Removed
            p.Dispose()
        Next
        m_Removed.Clear()
    End Sub
End Class
