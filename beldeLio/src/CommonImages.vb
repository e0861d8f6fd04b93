''' <summary>
''' Loads a fixed set of icons from the ResIcons resources once and turns each into a bitmap. It
''' then hands them out through shared read-only properties, so every caller gets the same Image
''' instance and nothing is converted a second time. The shared constructor fills the fields before
''' the first member is used. The only instance constructor is private, so callers never create an
''' object of this class.
''' </summary>
Public Class CommonImages
    Private Sub New()
    End Sub
    ''' <summary>
    ''' Each field holds a bitmap made once in the shared constructor; a field stays Nothing if
    ''' loading stopped before reaching it.
    ''' </summary>
    Private Shared m_SortDown, m_SortUp As Image
    Private Shared m_CheckBoxChecked As Image
    Private Shared m_CheckBoxCheckedDisable As Image
    Private Shared m_CheckBoxCheckedSel As Image
    Private Shared m_CheckBoxUnChecked As Image
    Private Shared m_CheckBoxUnCheckedDisable As Image
    Private Shared m_CheckBoxUnCheckedSel As Image
    Private Shared m_Clear, m_Copy, m_Cut, m_DeleteCol, m_DeleteRow, m_InsertCol, m_InsertRow, m_Paste, m_Properties As Image
    Shared Sub New()
        ' The loads run in this order inside one Try; if any resource access or ToBitmap call
        ' throws, the exception is discarded and every field after that point keeps Nothing, so
        ' callers of the properties must allow for a missing image.
        Try
            ' ToBitmap turns each Icon into a Bitmap once here, so drawing code can use them as
            ' ordinary Image objects.
            m_SortDown = My.Resources.ResIcons.SortDown.ToBitmap
            m_SortUp = My.Resources.ResIcons.SortUp.ToBitmap

            m_CheckBoxChecked = My.Resources.ResIcons.CheckBoxChecked.ToBitmap
            m_CheckBoxCheckedDisable = My.Resources.ResIcons.CheckBoxCheckedDisable.ToBitmap
            m_CheckBoxCheckedSel = My.Resources.ResIcons.CheckBoxCheckedSel.ToBitmap

            m_CheckBoxUnChecked = My.Resources.ResIcons.CheckBoxUnChecked.ToBitmap
            m_CheckBoxUnCheckedDisable = My.Resources.ResIcons.CheckBoxUnCheckedDisable.ToBitmap
            m_CheckBoxUnCheckedSel = My.Resources.ResIcons.CheckBoxUnCheckedSel.ToBitmap

            m_Clear = My.Resources.ResIcons.clear.ToBitmap
            m_Copy = My.Resources.ResIcons.copy.ToBitmap
            m_Cut = My.Resources.ResIcons.cut.ToBitmap
            m_DeleteCol = My.Resources.ResIcons.DeleteCol.ToBitmap
            m_DeleteRow = My.Resources.ResIcons.DeleteRow.ToBitmap

            m_InsertCol = My.Resources.ResIcons.InsertCol.ToBitmap
            m_InsertRow = My.Resources.ResIcons.InsertRow.ToBitmap
            m_Paste = My.Resources.ResIcons.paste.ToBitmap
            m_Properties = My.Resources.ResIcons.properties.ToBitmap

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Every property below returns its cached field directly and never reloads it, so the Image is
    ''' owned by this class and shared by all callers.
    ''' </summary>
    Public Shared ReadOnly Property SortDown() As Image
        Get
            Return m_SortDown
        End Get
    End Property
    Public Shared ReadOnly Property SortUp() As Image
        Get
            Return m_SortUp
        End Get
    End Property
    Public Shared ReadOnly Property CheckBoxChecked() As Image
        Get
            Return m_CheckBoxChecked
        End Get
    End Property
    Public Shared ReadOnly Property CheckBoxCheckedDisable() As Image
        Get
            Return m_CheckBoxCheckedDisable
        End Get
    End Property
    Public Shared ReadOnly Property CheckBoxCheckedSel() As Image
        Get
            Return m_CheckBoxCheckedSel
        End Get
    End Property
    Public Shared ReadOnly Property CheckBoxUnChecked() As Image
        Get
            Return m_CheckBoxUnChecked
        End Get
    End Property
    Public Shared ReadOnly Property CheckBoxUnCheckedDisable() As Image
        Get
            Return m_CheckBoxUnCheckedDisable
        End Get
    End Property
    Public Shared ReadOnly Property CheckBoxUnCheckedSel() As Image
        Get
            Return m_CheckBoxUnCheckedSel
        End Get
    End Property

    Public Shared ReadOnly Property Clear() As Image
        Get
            Return m_Clear
        End Get
    End Property
    Public Shared ReadOnly Property Copy() As Image
        Get
            Return m_Copy
        End Get
    End Property
    Public Shared ReadOnly Property Cut() As Image
        Get
            ' VB names are not case-sensitive, so this returns the same field as m_Cut.
            Return m_cUt
        End Get
    End Property
    Public Shared ReadOnly Property DeleteCol() As Image
        Get
            Return m_DeleteCol
        End Get
    End Property
    Public Shared ReadOnly Property DeleteRow() As Image
        Get
            Return m_DeleteRow
        End Get
    End Property

    Public Shared ReadOnly Property InsertCol() As Image
        Get
            Return m_InsertCol
        End Get
    End Property
    Public Shared ReadOnly Property InsertRow() As Image
        Get
            Return m_InsertRow
        End Get
    End Property
    Public Shared ReadOnly Property Paste() As Image
        Get
            Return m_Paste
        End Get
    End Property
    Public Shared ReadOnly Property Properties() As Image
        Get
            Return m_Properties
        End Get
    End Property

End Class
