Imports System.ComponentModel

''' <summary>A form that pops up under a search box and hands back the user's choice.</summary>
Public Interface IInsightWindow
    Function InsightForm() As Form
    Sub DisposeForm()
    Function FormWidth() As Integer
    Function FormHeight() As Integer
    Event ExecUserFunc As ExecUserFuncEventHandler
End Interface
Public Delegate Sub ExecUserFuncEventHandler(ByVal sender As Object, ByVal e As Object)

Public Class CRecordArgs
    Inherits EventArgs
    Public Record As TRecordBase
    Public Sub New(ByVal oRecord As TRecordBase)
        Record = oRecord
    End Sub
End Class
Public Class CRecordUpdateArgs
    Inherits CRecordArgs
    Public Cancel As Boolean = False
    Public Sub New(ByVal oRecord As TRecordBase)
        MyBase.New(oRecord)
    End Sub
End Class

' ---------------- picture box bound to a file row ----------------
Public Class CReadImageFileBodyArgs
    Inherits EventArgs
    Public ReadOnly FileID As Long
    Public FileBytes() As Byte
    Public FileTitle As String = ""
    Public Sub New(ByVal nFileID As Long)
        FileID = nFileID
    End Sub
End Class
Public Class CWriteImageFileBodyArgs
    Inherits EventArgs
    Public ReadOnly FileBytes() As Byte
    Public ReadOnly FileTitle As String
    ''' <summary>In: the current file ID (0 = new); out: the ID the file was stored under.</summary>
    Public rtFileID As Long
    Public Sub New(ByVal arrBytes() As Byte, ByVal sTitle As String, ByVal nFileID As Long)
        FileBytes = arrBytes : FileTitle = sTitle : rtFileID = nFileID
    End Sub
End Class
Public Class CGrabImageArgs
    Inherits EventArgs
    Public Cancel As Boolean = True
    Public FileName As String = ""
End Class
Public Class CFileNameArgs
    Inherits EventArgs
    Public ReadOnly FileName As String
    Public Sub New(ByVal sFileName As String)
        FileName = sFileName
    End Sub
End Class

''' <summary>
''' Shows the image stored under FileID. The form reads and writes the file rows through
''' Read/WriteFileBodyEvent; a new image comes from a file (double click) or a camera (GrabImageEvent).
''' </summary>
Public Class CtlPictureBox
    Inherits UserControl
    Public Event ReadFileBodyEvent(ByVal sender As Object, ByVal e As CReadImageFileBodyArgs)
    Public Event WriteFileBodyEvent(ByVal sender As Object, ByVal e As CWriteImageFileBodyArgs)
    Public Event GrabImageEvent(ByVal sender As Object, ByVal e As CGrabImageArgs)
    Public Event AfterLoadFileEvent(ByVal sender As Object, ByVal e As CFileNameArgs)

    Private m_Pic As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom}
    Private m_FileID As Long = 0
    Private m_Bytes() As Byte
    Private m_Title As String = ""
    Public Property DataChanged As Boolean = False

    Public Sub New()
        Controls.Add(m_Pic)
        Dim mnu As New ContextMenuStrip
        mnu.Items.Add("打开文件...", Nothing, Sub(s, e) LoadFromFileDialog())
        mnu.Items.Add("拍照...", Nothing, Sub(s, e) GrabImage())
        mnu.Items.Add("清除", Nothing, Sub(s, e) Clear())
        m_Pic.ContextMenuStrip = mnu
        AddHandler m_Pic.DoubleClick, Sub(s, e) LoadFromFileDialog()
    End Sub
    Public Property Image() As Image
        Get
            Return m_Pic.Image
        End Get
        Set(ByVal value As Image)
            m_Pic.Image = value
        End Set
    End Property
    ''' <summary>Setting it reads the file's bytes through ReadFileBodyEvent and shows them.</summary>
    Public Property FileID() As Long
        Get
            Return m_FileID
        End Get
        Set(ByVal value As Long)
            m_FileID = value
            m_Bytes = Nothing : m_Title = ""
            m_Pic.Image = Nothing
            If value > 0 Then
                Dim e As New CReadImageFileBodyArgs(value)
                RaiseEvent ReadFileBodyEvent(Me, e)
                m_Bytes = e.FileBytes : m_Title = e.FileTitle
                If m_Bytes IsNot Nothing AndAlso m_Bytes.Length > 0 Then
                    Try
                        m_Pic.Image = Image.FromStream(New IO.MemoryStream(m_Bytes))
                    Catch ex As Exception
                    End Try
                End If
            End If
            DataChanged = False
        End Set
    End Property
    Public Sub Clear()
        m_Pic.Image = Nothing
        m_Bytes = Nothing : m_Title = ""
        DataChanged = True
    End Sub
    Public Sub LoadFromFile(ByVal sFileName As String)
        m_Bytes = IO.File.ReadAllBytes(sFileName)
        m_Title = IO.Path.GetFileName(sFileName)
        m_Pic.Image = Image.FromStream(New IO.MemoryStream(m_Bytes))
        DataChanged = True
        RaiseEvent AfterLoadFileEvent(Me, New CFileNameArgs(sFileName))
    End Sub
    Private Sub LoadFromFileDialog()
        Using dlg As New OpenFileDialog With {.Filter = "Images|*.jpg;*.jpeg;*.png;*.bmp;*.gif|*.*|*.*"}
            If dlg.ShowDialog = DialogResult.OK Then LoadFromFile(dlg.FileName)
        End Using
    End Sub
    Private Sub GrabImage()
        Dim e As New CGrabImageArgs
        RaiseEvent GrabImageEvent(Me, e)
        If Not e.Cancel AndAlso IO.File.Exists(e.FileName) Then LoadFromFile(e.FileName)
    End Sub
    ''' <summary>Stores a changed image through WriteFileBodyEvent; FileID becomes the stored ID.</summary>
    Public Sub SaveImage()
        If Not DataChanged Then Return
        If m_Bytes Is Nothing Then
            m_FileID = 0
        Else
            Dim e As New CWriteImageFileBodyArgs(m_Bytes, m_Title, m_FileID)
            RaiseEvent WriteFileBodyEvent(Me, e)
            m_FileID = e.rtFileID
        End If
        DataChanged = False
    End Sub
End Class

' ---------------- choose several items of a key list ----------------
Public Class CtlMultiSelectList
    Inherits UserControl
    Public Enum lbeBtnMode
        AddAndRemove = 0
        DropDownButton = 1
    End Enum
    Public Enum lbeLabelHeightMode
        Fixed = 0
        SameAsList = 1
    End Enum
    Private m_Label As New Label With {.Dock = DockStyle.Top, .Height = 25}
    Private m_List As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
    Private m_Items As TIntKeyValueList
    Public Property DataChanged As Boolean = False
    Public Property BtnMode As lbeBtnMode = lbeBtnMode.AddAndRemove
    Public Property LabelHeightMode As lbeLabelHeightMode = lbeLabelHeightMode.Fixed
    Public Sub New()
        Controls.Add(m_List)
        Controls.Add(m_Label)
        AddHandler m_List.ItemCheck, Sub(s, e) DataChanged = True
    End Sub
    Public Property LabelText() As String
        Get
            Return m_Label.Text
        End Get
        Set(ByVal value As String)
            m_Label.Text = value
        End Set
    End Property
    Public Property LabelHeight() As Integer
        Get
            Return m_Label.Height
        End Get
        Set(ByVal value As Integer)
            m_Label.Height = value
        End Set
    End Property
    ''' <summary>Shows every item of oItems, checking the keys of oSelected.</summary>
    Public Sub Init(ByVal oItems As TIntKeyValueList, ByVal oSelected As SortedList(Of Integer, String))
        m_Items = oItems
        m_List.Items.Clear()
        For i As Integer = 0 To oItems.Count - 1
            Dim kv As TIntKeyValue = oItems.ItemByIndex(i)
            m_List.Items.Add(kv.Value, oSelected IsNot Nothing AndAlso oSelected.ContainsKey(kv.Key))
        Next
        DataChanged = False
    End Sub
    Public Function GetSelectedSortedList() As SortedList(Of Integer, String)
        Dim l As New SortedList(Of Integer, String)
        If m_Items Is Nothing Then Return l
        For Each i As Integer In m_List.CheckedIndices
            Dim kv As TIntKeyValue = m_Items.ItemByIndex(i)
            l(kv.Key) = kv.Value
        Next
        Return l
    End Function
    ''' <summary>The chosen keys as "k1,k2,…".</summary>
    Public Property EditorValue() As String
        Get
            Return String.Join(",", GetSelectedSortedList().Keys)
        End Get
        Set(ByVal value As String)
            If m_Items Is Nothing Then Return
            Dim keys As New List(Of String)(Split(If(value, ""), ","))
            For i As Integer = 0 To m_List.Items.Count - 1
                m_List.SetItemChecked(i, keys.Contains(CStr(m_Items.ItemByIndex(i).Key)))
            Next
        End Set
    End Property
End Class

' ---------------- search box with insight window ----------------
''' <summary>A text box with search and history buttons; Key holds the ID the text stands for.</summary>
Public Class CtlSearch
    Inherits UserControl
    Public Event btnSearchClickButton()
    Public Event TextBoxKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
    Public Event TextBoxKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
    Public Event TextBoxValidating(ByVal sender As Object, ByVal e As CancelEventArgs)
    Public Event TextBoxValidated(ByVal sender As Object, ByVal e As EventArgs)
    Public Event ExecUserFunc(ByVal sender As Object, ByVal e As Object)

    Private m_Text As New TextBox With {.Dock = DockStyle.Fill}
    Private m_btnSearch As New Button With {.Dock = DockStyle.Right, .Width = 24, .Text = "…"}
    Private m_btnHistory As New Button With {.Dock = DockStyle.Right, .Width = 20, .Text = "▼", .Visible = False}
    Private m_Insight As IInsightWindow
    Private m_History As New List(Of String)
    Public Property Key As Object
    Public Property DisabledForeColor As Color = Color.Black
    ''' <summary>Card numbers may only come from a reader, not be typed.</summary>
    Public Property StopInputCardNoManually As Boolean = False

    Public Sub New()
        Controls.Add(m_Text)
        Controls.Add(m_btnHistory)
        Controls.Add(m_btnSearch)
        Height = m_Text.PreferredHeight
        AddHandler m_btnSearch.Click, Sub(s, e) RaiseEvent btnSearchClickButton()
        AddHandler m_btnHistory.Click, AddressOf OnHistoryClick
        AddHandler m_Text.KeyDown, Sub(s, e) RaiseEvent TextBoxKeyDown(Me, e)
        AddHandler m_Text.KeyPress, AddressOf OnTextKeyPress
        AddHandler m_Text.Validating, Sub(s, e) RaiseEvent TextBoxValidating(Me, e)
        AddHandler m_Text.Validated, AddressOf OnTextValidated
    End Sub
    Public Overrides Property Text() As String
        Get
            Return m_Text.Text
        End Get
        Set(ByVal value As String)
            m_Text.Text = value
        End Set
    End Property
    Public Property MaxLength() As Integer
        Get
            Return m_Text.MaxLength
        End Get
        Set(ByVal value As Integer)
            m_Text.MaxLength = If(value > 0, value, 32767)
        End Set
    End Property
    Public Property VisibleOfSearchButton() As Boolean
        Get
            Return m_btnSearch.Visible
        End Get
        Set(ByVal value As Boolean)
            m_btnSearch.Visible = value
        End Set
    End Property
    Public Property VisibleOfHistoryButton() As Boolean
        Get
            Return m_btnHistory.Visible
        End Get
        Set(ByVal value As Boolean)
            m_btnHistory.Visible = value
        End Set
    End Property
    Public Sub TextBoxSelect()
        If m_Text.CanFocus Then m_Text.Focus()
    End Sub
    Public Sub SelectAll()
        TextBoxSelect()
        m_Text.SelectAll()
    End Sub
    Private Sub OnTextKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If StopInputCardNoManually AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
        RaiseEvent TextBoxKeyPress(Me, e)
    End Sub
    Private Sub OnTextValidated(ByVal sender As Object, ByVal e As EventArgs)
        Dim s As String = Trim(m_Text.Text)
        If s <> "" Then
            m_History.Remove(s)
            m_History.Insert(0, s)
            If m_History.Count > 20 Then m_History.RemoveAt(20)
        End If
        RaiseEvent TextBoxValidated(Me, e)
    End Sub
    Private Sub OnHistoryClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim mnu As New ContextMenuStrip
        For Each s As String In m_History
            Dim sItem As String = s
            mnu.Items.Add(sItem, Nothing, Sub(o, a) m_Text.Text = sItem)
        Next
        mnu.Show(m_btnHistory, 0, m_btnHistory.Height)
    End Sub
    ''' <summary>Shows the window under the box; its ExecUserFunc comes back through this control's.</summary>
    Public Sub ShowInsightWindow(ByVal oInsight As IInsightWindow)
        If m_Insight IsNot Nothing Then RemoveHandler m_Insight.ExecUserFunc, AddressOf OnInsightExec
        m_Insight = oInsight
        AddHandler m_Insight.ExecUserFunc, AddressOf OnInsightExec
        Dim f As Form = oInsight.InsightForm
        f.StartPosition = FormStartPosition.Manual
        f.Location = Me.PointToScreen(New Point(0, Me.Height))
        f.Size = New Size(oInsight.FormWidth, oInsight.FormHeight)
        f.Show(Me.FindForm)
    End Sub
    Private Sub OnInsightExec(ByVal sender As Object, ByVal e As Object)
        RaiseEvent ExecUserFunc(sender, e)
    End Sub
End Class

' ---------------- fast pick list under a text box ----------------
Namespace PopupList
    ''' <summary>An item of a pick list: its text and the record it stands for.</summary>
    Public Interface IStkListBoxItemObject
        ReadOnly Property RelatedRecord() As Object
        Function GetListText() As String
    End Interface
End Namespace

''' <summary>A list that pops up while typing and filters the given items by the typed text.</summary>
Public Class KPopList
    Inherits ListBox
    Public Event OK(ByVal oStkListBoxItemObject As PopupList.IStkListBoxItemObject)
    ''' <summary>Raised once the list's window exists (as a user control's Load).</summary>
    Public Event Load(ByVal sender As Object, ByVal e As EventArgs)
    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        MyBase.OnHandleCreated(e)
        RaiseEvent Load(Me, e)
    End Sub
    Private m_Items As IEnumerable(Of PopupList.IStkListBoxItemObject)
    Private m_Filter As String = ""
    Public Sub New()
        Visible = False
        IntegralHeight = False
    End Sub
    Public Sub Init(ByVal oItems As IEnumerable(Of PopupList.IStkListBoxItemObject))
        m_Items = oItems
    End Sub
    ''' <summary>Width in pixels that shows nMaxChars characters.</summary>
    Public Function MeasureWidth(ByVal nMaxChars As Integer) As Integer
        Return TextRenderer.MeasureText(New String("W"c, Math.Max(1, nMaxChars)), Me.Font).Width + SystemInformation.VerticalScrollBarWidth
    End Function
    ''' <summary>Starts (or narrows) the list with the typed character and shows it.</summary>
    Public Sub FirePopList(ByVal cKey As Char)
        If Not Visible Then m_Filter = ""
        If cKey = ControlChars.Back Then
            If m_Filter.Length > 0 Then m_Filter = m_Filter.Substring(0, m_Filter.Length - 1)
        ElseIf Not Char.IsControl(cKey) Then
            m_Filter &= cKey
        End If
        Items.Clear()
        If m_Items IsNot Nothing Then
            For Each o As PopupList.IStkListBoxItemObject In m_Items
                If m_Filter = "" OrElse o.GetListText.IndexOf(m_Filter, StringComparison.OrdinalIgnoreCase) >= 0 Then Items.Add(New KItem(o))
            Next
        End If
        If Items.Count > 0 Then SelectedIndex = 0
        Visible = Items.Count > 0
        If Visible Then BringToFront()
    End Sub
    Private Class KItem
        Public ReadOnly Obj As PopupList.IStkListBoxItemObject
        Public Sub New(ByVal o As PopupList.IStkListBoxItemObject)
            Obj = o
        End Sub
        Public Overrides Function ToString() As String
            Return Obj.GetListText
        End Function
    End Class
    Private Sub Choose()
        If SelectedItem Is Nothing Then Return
        Visible = False
        RaiseEvent OK(CType(SelectedItem, KItem).Obj)
    End Sub
    Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
        MyBase.OnDoubleClick(e)
        Choose()
    End Sub
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        If e.KeyCode = Keys.Enter Then Choose()
        If e.KeyCode = Keys.Escape Then Visible = False
    End Sub
End Class
