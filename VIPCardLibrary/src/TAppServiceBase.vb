''' <summary>
''' Services the library asks of the program (g_App.AppService): images of the icon library and
''' values shared between forms. 013's TAppService overrides them.
''' </summary>
Public MustInherit Class TAppServiceBase
    Private m_App As TVIPCardApplicationLib
    Private m_Values As New Dictionary(Of String, Object)

    Public Sub New(ByVal oApp As TVIPCardApplicationLib)
        m_App = oApp
    End Sub

    Public ReadOnly Property App() As TVIPCardApplicationLib
        Get
            Return m_App
        End Get
    End Property

    Public MustOverride Function GetImageKey(ByVal e As Enums.lbeMenuItemIcon) As String
    Public MustOverride Function GetImageList(ByVal e As Enums.lbeMenuImgList) As ImageList
    Public MustOverride Function CreateImageList(ByVal ParamArray eArray() As Enums.lbeMenuItemIcon) As ImageList
    Public MustOverride Function ImgKeyToImageIdx(ByVal eImageList As Enums.lbeMenuImgList, ByVal sImgKey As String) As Integer
    ''' <summary>The member the operator picks (the program shows its member-pick dialog).</summary>
    Public MustOverride Function GetMemberRecord() As Sales.CMemberTbl.CMemberRecord

    ''' <summary>The member table the forms share (members read by card).</summary>
    Public ReadOnly Property MemberTbl() As Sales.CMemberTbl
        Get
            Return Sales.CMemberTbl.DefaultTbl(m_App)
        End Get
    End Property

    ''' <summary>A value shared by the forms under a key; Nothing when not set.</summary>
    Default Public Overridable Property GlobalValue(ByVal sKey As String) As Object
        Get
            Dim v As Object = Nothing
            m_Values.TryGetValue(sKey, v)
            Return v
        End Get
        Set(ByVal value As Object)
            m_Values(sKey) = value
        End Set
    End Property
End Class
