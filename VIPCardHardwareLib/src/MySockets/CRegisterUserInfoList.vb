Namespace MySockets
''' <summary>
''' One group of sessions sharing a RegisterID, keyed and sorted by UserID.
''' </summary>
Public Class CRegisterUserInfo
    Inherits SortedList(Of Integer, CUserInfo)
    Public ReadOnly Property RegisterID() As Integer
        Get
            Return m_RegisterID
        End Get
    End Property
    Dim m_RegisterID As Integer = 0
    Public Sub New(ByVal nRegisterID As Integer)
        m_RegisterID = nRegisterID
    End Sub
End Class
''' <summary>
''' Two-level index, first by RegisterID to a group and then by UserID to a CUserInfo, so one user
''' of one register maps to at most one entry.
''' </summary>
Public Class CRegisterUserInfoList
    Inherits SortedList(Of Integer, CRegisterUserInfo)
    ''' <summary>
    ''' Creates the group when it is missing. An entry already held for that UserID is kept and the
    ''' new one is dropped, so calling twice with RegisterID 3 and UserID 7 leaves the first object
    ''' in place.
    ''' </summary>
    Public Function AddUserInfo(ByVal oUserInfo As CUserInfo) As CRegisterUserInfo
        Dim oRegisterUserInfo As CRegisterUserInfo
        If Me.ContainsKey(oUserInfo.RegisterID) Then
            oRegisterUserInfo = Me.Item(oUserInfo.RegisterID)
        Else
            oRegisterUserInfo = New CRegisterUserInfo(oUserInfo.RegisterID)
            Me.Add(oRegisterUserInfo.RegisterID, oRegisterUserInfo)
        End If
        If Not oRegisterUserInfo.ContainsKey(oUserInfo.UserID) Then
            oRegisterUserInfo.Add(oUserInfo.UserID, oUserInfo)
        End If
        Return oRegisterUserInfo
    End Function
    ''' <summary>
    ''' Like AddUserInfo, but on an existing UserID it copies the new fields into the held object,
    ''' so references others hold to it see the update.
    ''' </summary>
    Public Function UpdateUserInfo(ByVal oUserInfo As CUserInfo) As CRegisterUserInfo
        Dim oRegisterUserInfo As CRegisterUserInfo
        If Me.ContainsKey(oUserInfo.RegisterID) Then
            oRegisterUserInfo = Me.Item(oUserInfo.RegisterID)
        Else
            oRegisterUserInfo = New CRegisterUserInfo(oUserInfo.RegisterID)
            Me.Add(oRegisterUserInfo.RegisterID, oRegisterUserInfo)
        End If
        If Not oRegisterUserInfo.ContainsKey(oUserInfo.UserID) Then
            oRegisterUserInfo.Add(oUserInfo.UserID, oUserInfo)
        Else
            Dim oExitseUserInfo As CUserInfo = oRegisterUserInfo.Item(oUserInfo.UserID)
            oExitseUserInfo.CopyFrom(oUserInfo)
        End If
        Return oRegisterUserInfo
    End Function
    ''' <summary>
    ''' A group left empty stays in the list.
    ''' </summary>
    Public Sub RemoveUserInfo(ByVal oUserInfo As CUserInfo)
        If Me.ContainsKey(oUserInfo.RegisterID) Then
            Dim oRegisterUserInfo As CRegisterUserInfo = Me.Item(oUserInfo.RegisterID)
            If (oRegisterUserInfo.ContainsKey(oUserInfo.UserID)) Then
                oRegisterUserInfo.Remove(oUserInfo.UserID)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns Nothing when either key is missing.
    ''' </summary>
    Public Function FindUserInfo(ByVal nRegisterID As Integer, ByVal nUserID As Integer) As CUserInfo
        If Me.ContainsKey(nRegisterID) Then
            Dim oRegisterUserInfo As CRegisterUserInfo = Me.Item(nRegisterID)
            If (oRegisterUserInfo.ContainsKey(nUserID)) Then
                Return oRegisterUserInfo.Item(nUserID)
            End If
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' True only when both the RegisterID group and the UserID within it exist.
    ''' </summary>
    Public Function ContainsUserInfo(ByVal oUserInfo As CUserInfo) As Boolean
        If Not Me.ContainsKey(oUserInfo.RegisterID) Then
            Return False
        End If
        Dim oRegisterUserInfo As CRegisterUserInfo = Me.Item(oUserInfo.RegisterID)
        Return oRegisterUserInfo.ContainsKey(oUserInfo.UserID)
    End Function
End Class
End Namespace
