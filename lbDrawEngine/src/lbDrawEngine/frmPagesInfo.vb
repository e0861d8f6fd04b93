' Shows a read-only table of the page headers held by a NetPagesCtl's object manager. The
' constructor keeps the control and fills the list view at once.
Namespace lbDrawEngine
Friend Class frmPagesInfo
    Private m_Version As Byte = 1
    Private m_Password As String = ""
    Private m_Changed As Boolean = False
    Private m_MouseClickLocation As Point

    Private m_PageSubFileName As String = ""
    Private m_NetPagesCtl As NetPagesCtl
    Private Sub LoadLv()
        Dim i As Integer
        With Me.lv.Columns
            ' Columns are rebuilt only when the count isn't five, so a repeated call keeps the
            ' existing columns. The widths are 80, 200, 80, 100 and 300.
            If .Count <> 5 Then
                Dim lWidth As Integer = 100
                Dim lWidth1 As Integer = 80
                .Clear()
                .Add("Page Id", lWidth1, HorizontalAlignment.Left)
                .Add("Page Name", lWidth * 2, HorizontalAlignment.Left)
                .Add("Version", lWidth1, HorizontalAlignment.Left)
                .Add("Password", lWidth, HorizontalAlignment.Left)
                .Add("Description", lWidth * 3, HorizontalAlignment.Left)
            End If
        End With
        Me.lv.Items.Clear()
        With m_NetPagesCtl.ObjectManager.PageHeadList
            Dim oPageHead As lbDrawEngine.dorteVel.Shapes.RptPage
            Dim lItem As ListViewItem
            ' UBound is inclusive, so every header gets one row. Its sub-items follow the column
            ' order.
            For i = 0 To .UBound
                oPageHead = .Values(i)
                lItem = Me.lv.Items.Add(oPageHead.ID)
                lItem.SubItems.Add(oPageHead.Name)
                lItem.SubItems.Add(oPageHead.PageVersion)
                lItem.SubItems.Add(oPageHead.Password)
                lItem.SubItems.Add(oPageHead.Text)

            Next
        End With


    End Sub


    Public Sub New(ByVal oNetPagesCtl As NetPagesCtl)

        ' 此调用是 Windows 窗体设计器
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化
        Me.m_NetPagesCtl = oNetPagesCtl

        ' This must follow InitializeComponent and the assignment of m_NetPagesCtl, because LoadLv
        ' reads both the list view and the control.
        Call Me.LoadLv()
    End Sub


End Class
End Namespace
