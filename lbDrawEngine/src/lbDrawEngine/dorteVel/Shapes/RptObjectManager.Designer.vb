Option Strict On
Option Explicit On
Imports System
Imports System.Collections.Generic
Imports System.Drawing
Imports lbDrawEngine.lbnUtilities


Imports lbDrawEngine.elriRel
Imports lbDrawEngine.Enums

Imports lbDrawEngine.dorteVel
Imports lbDrawEngine.Attributes


Namespace lbDrawEngine.dorteVel.Shapes


Public Class RptObjectManager

    Private m_PageList As RptPageList
    Private m_PageHeadList As RptPageHeadList
    Private m_Errors As lbnUtilities.CErrors
    Private m_ParentCtl As INetPages
    Private m_Text As String = ""
    Private m_ShapeCreator As RptShapeCreator
    Public DragIsStarting As Boolean = False
    Public ReadOnly Property ActiveRoot() As IRoot
        Get
            Return Me.ParentCtl.ActiveRoot
        End Get
    End Property

    Private m_PackageManager As RptPackageManager
    Public ReadOnly Property PackageManager() As RptPackageManager
        Get
            If m_PackageManager Is Nothing Then
                m_PackageManager = New RptPackageManager(Me)
            End If
            Return m_PackageManager
        End Get
    End Property
    Public Property Text() As String
        Get
            Return m_Text
        End Get
        Set(ByVal value As String)
            m_Text = value
        End Set
    End Property
    Public ReadOnly Property PageList() As RptPageList
        Get
            If m_PageList Is Nothing Then
                m_PageList = New RptPageList(m_ParentCtl)
            End If
            Return m_PageList
        End Get
    End Property
    Public ReadOnly Property PageHeadList() As RptPageHeadList
        Get
            If m_PageHeadList Is Nothing Then
                m_PageHeadList = New RptPageHeadList(Me.ActiveRoot)
            End If
            Return m_PageHeadList
        End Get
    End Property
    Public ReadOnly Property Errors() As CErrors
        Get
            If m_Errors Is Nothing Then
                m_Errors = New lbnUtilities.CErrors
            End If
            Return m_Errors
        End Get
    End Property
    Public Sub SaveConfig(ByVal oRootFile As priraRex.lbnFiles.FRootFile)
        If m_ParentCtl.GlobalConfigFile.Changed Then
            m_ParentCtl.GlobalConfigFile.WriteToSubfile(oRootFile)
            oRootFile.Changed = True
        End If
        If PageHeadList.Changed Then
            PageHeadList.WriteToSubfile(oRootFile)
            oRootFile.Changed = True
        End If


        If PageList.Changed Then
            PageList.WriteConfigToSubfile(oRootFile)
            oRootFile.Changed = True
        End If

        If PackageManager.Changed Then
            PackageManager.WriteToSubfile(oRootFile)
            oRootFile.Changed = True
        End If

    End Sub
    Public Sub WriteToRootFile(ByVal oRootFile As priraRex.lbnFiles.FRootFile)

        oRootFile.Changed = False

        Me.SaveConfig(oRootFile)


        If PackageManager.Changed Then
            PackageManager.WriteToSubfile(oRootFile)
            oRootFile.Changed = True
        End If
        PageList.WriteToSubfile(oRootFile)

    End Sub
    Friend Sub ReadFromRootFile(ByVal oRootFile As priraRex.lbnFiles.FRootFile)


        ParentCtl.GlobalConfigFile.ReadFromSubfile(oRootFile)

        PackageManager.ReadFromSubfile(oRootFile)

        PageHeadList.ReadFromSubfile(oRootFile)

        PageList.ReadConfigFromSubfile(oRootFile)

        Dim nCurActivePageId As Integer
        Dim nOpenedPageIds As List(Of Integer) = PageList.GetOpenedIdList
        Dim oOpenedPage As RptPage = Nothing

        PageList.Clear()
        If nOpenedPageIds.Count > 0 Then
            For nIndex As Integer = 0 To nOpenedPageIds.Count - 1
                Dim nPageId As Integer = nOpenedPageIds(nIndex)
                If PageHeadList.ContainsKey(nPageId) = True Then
                    oOpenedPage = PageHeadList(nPageId)
                    If Len(oOpenedPage.Password) > 0 Then
                    Else
                        oOpenedPage.ReadFromSubfile(oRootFile, "")
                        PageList.Add(oOpenedPage)
                    End If
                Else
                    MsgBox("Page :" & nPageId & " is not in PageHeadList.", MsgBoxStyle.Critical)
                End If
            Next
        End If


        ' Invoke OpenPage
        PageList.Reset()
        nCurActivePageId = PageList.ActivePageID
        If nCurActivePageId > 0 Then
            oOpenedPage = ParentCtl.GetPageFromRootFile(oRootFile, nCurActivePageId, False)
        Else
            oOpenedPage = Nothing
        End If


        If oOpenedPage Is Nothing OrElse Len(oOpenedPage.Password) > 0 Then
        Else

            ParentCtl.OpenPage(oOpenedPage)

            Exit Sub
        End If
        If PageList.Count > 0 Then
            oOpenedPage = PageList(0)
        Else
            oOpenedPage = Nothing
        End If


        ParentCtl.OpenPage(oOpenedPage)

    End Sub

    Friend Sub New(ByVal oParentCtl As INetPages)
        m_ParentCtl = oParentCtl
    End Sub
    Public ReadOnly Property ParentCtl() As INetPages
        Get
            Return m_ParentCtl

        End Get
    End Property
    Public ReadOnly Property ShapeCreator() As RptShapeCreator
        Get
            If m_ShapeCreator Is Nothing Then
                m_ShapeCreator = New RptShapeCreator(Me.ActiveRoot)
            End If
            Return m_ShapeCreator
        End Get
    End Property


End Class


#Region " ShapeManager.ResizingRectangle "
Public Class RptResizingInfo
    Private m_ScreenRect As Rectangle

    Private m_TurnOn As Boolean = False

    Public Sub New()

    End Sub
    Public Sub SetValues(ByVal tScreenRect As Rectangle)
        m_ScreenRect = tScreenRect
        m_TurnOn = CBool(IIf(m_ScreenRect.IsEmpty, False, True))
    End Sub

    Public Sub OnPaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
        If m_TurnOn = True Then

        End If
    End Sub

    Public Sub Reset()
        m_ScreenRect = Rectangle.Empty
        m_TurnOn = False
    End Sub
End Class

#End Region ' ShapeManager.ResizingRectangle

End Namespace
