' Holds a page setup (unit, paper type, size, orientation and margins) for property-grid editing,
' and mirrors most changes into a private lbcDocumentPaper kept in _Paper. Each property setter
' stores its field, copies the value to _Paper where it has a matching member, and calls
' OnPageSettingChanged. That call raises PageSettingChanged only while the _Updating counter is
' zero or less. SetPaper and SetMargins wrap several setters between BeginUpdating and
' EndUpdating(True), so a batch yields one event. SyncTo_DocPaper and SyncFrom_DocPaper move
' values to or from an outside lbcDocumentPaper, and PageSettingConverter lets a property grid
' expand the object into its sub-properties.
Imports NetPreview.lbnReport
Imports System.ComponentModel

''' <summary>
''' The converter makes a designer show the settings as an expandable node, with each property
''' editable beneath it.
''' </summary>
<TypeConverter(GetType(PageSettingConverter))> _
Public Class lbcPageSettings
    Public Event PageSettingChanged()
    Private _PageUnit As lbePageUnit = lbePageUnit.smMM
    Private _PaperType As lbePaperType = lbePaperType.ptA4
    Private _Width As Single = 0
    Private _Height As Single = 0
    ''' <summary>
    ''' Orientation is kept as an integer; the setter accepts only 1 and 2, and 1 is the default.
    ''' </summary>
    Private _Orientation As Integer = 1
    Private _MLeft As Single
    Private _MTop As Single
    Private _MRight As Single
    Private _MBottom As Single
    ''' <summary>
    ''' Inner paper that receives each setter's value; GetPaper returns this same instance, not a
    ''' copy.
    ''' </summary>
    Private _Paper As New lbcDocumentPaper
    ''' <summary>
    ''' Every setter ends here. While a batch is open (_Updating above zero) the event is dropped
    ''' rather than queued, so a batch must close with EndUpdating(True) to report the change.
    ''' </summary>
    Friend Sub OnPageSettingChanged()
        If _Updating <= 0 Then
            RaiseEvent PageSettingChanged()
        End If
    End Sub
    ''' <summary>
    ''' Nesting counter for batched updates; each BeginUpdating must be matched by one EndUpdating.
    ''' </summary>
    Private _Updating As Integer = 0
    Friend Sub BeginUpdating()
        _Updating += 1
    End Sub
    ''' <summary>
    ''' Raises the event only when the outermost batch closes and bForceRefresh is True. Example:
    ''' inside SyncFrom_DocPaper the counter goes 1, 2, then back to 1 in SetPaper, so SetPaper's
    ''' forced refresh is silent. The final EndUpdating() without the flag then lets the whole sync
    ''' pass with no event.
    ''' </summary>
    Friend Sub EndUpdating(Optional ByVal bForceRefresh As Boolean = False)
        _Updating -= 1
        If _Updating <= 0 AndAlso bForceRefresh Then OnPageSettingChanged()
    End Sub
    Friend Sub RestoreUpdating()
    End Sub
    <DefaultValue(GetType(lbePageUnit), "smMM"), _
    Description("Measuring Unit for printing paper"), _
    RefreshProperties(RefreshProperties.All), _
    NotifyParentProperty(True)> _
    Public Property PageUnit() As lbePageUnit
        Get
            Return _PageUnit
        End Get
        Set(ByVal Value As lbePageUnit)
            ' Kept in step with _Paper so both report the same unit.
            _PageUnit = Value
            _Paper.PageUnit = Value
            OnPageSettingChanged()
        End Set
    End Property
    <DefaultValue(GetType(lbePaperType), "ptA4"), _
    Description("Paper Type for printing paper"), _
    NotifyParentProperty(True), _
    RefreshProperties(RefreshProperties.All)> _
    Public Property PaperType() As lbePaperType
        Get
            Return _PaperType
        End Get
        Set(ByVal Value As lbePaperType)
            _PaperType = Value
            _Paper.PaperType = Value
            OnPageSettingChanged()
        End Set
    End Property
    <DefaultValue(GetType(Single), "0"), _
    Description("Paper Width when user custom paper size"), _
    NotifyParentProperty(True), _
    RefreshProperties(RefreshProperties.All)> _
    Public Property Width() As Single
        Get
            ' For a standard paper type the size comes from _Paper, so a value written through the
            ' setter is returned only once the type is ptCustom.
            If _PaperType = lbePaperType.ptCustom Then
                Return _Width
            Else
                Return _Paper.Width
            End If
        End Get
        Set(ByVal Value As Single)
            ' The stored value is also what SyncTo_DocPaper passes on, whatever the paper type.
            _Width = Value
            OnPageSettingChanged()
        End Set
    End Property
    <DefaultValue(GetType(Single), "0"), _
    Description("Paper Height when user custom paper size"), _
    RefreshProperties(RefreshProperties.All), _
    NotifyParentProperty(True)> _
    Public Property Height() As Single
        Get
            If _PaperType = lbePaperType.ptCustom Then
                Return _Height
            Else
                Return _Paper.Height
            End If
        End Get
        Set(ByVal Value As Single)
            _Height = Value
            OnPageSettingChanged()
        End Set
    End Property
    <Description("Printer Orientation"), _
    RefreshProperties(RefreshProperties.All), _
    NotifyParentProperty(True), _
    DefaultValue(GetType(Integer), "1")> _
    Public Property Orientation() As Integer
        Get
            Return _Orientation
        End Get
        Set(ByVal Value As Integer)
            ' Values other than 1 or 2 are ignored silently: no field changes and no event is
            ' raised.
            Select Case Value
                Case 1, 2
                    _Orientation = Value
                    _Paper.Orientation = Value
                    OnPageSettingChanged()
            End Select
        End Set
    End Property
    <Description("Paper Margins"), _
    NotifyParentProperty(True), _
    DefaultValue(GetType(Single), "0"), _
    RefreshProperties(RefreshProperties.All)> _
    Public Property MarginLeft() As Single
        Get
            Return Me._MLeft
        End Get
        Set(ByVal Value As Single)
            ' The event is raised only when the value actually changes, so reassigning the same
            ' margin is silent; the other three margins behave the same way.
            If Me._MLeft <> Value Then
                Me._MLeft = Value
                _Paper.MarginLeft = Value
                OnPageSettingChanged()
            End If
        End Set
    End Property
    <Description("Paper Margins"), _
    NotifyParentProperty(True), _
    DefaultValue(GetType(Single), "0"), _
    RefreshProperties(RefreshProperties.All)> _
    Public Property MarginTop() As Single
        Get
            Return Me._MTop
        End Get
        Set(ByVal Value As Single)
            If Me._MTop <> Value Then
                Me._MTop = Value
                _Paper.MarginTop = Value
                OnPageSettingChanged()
            End If
        End Set
    End Property
    <Description("Paper Margins"), _
    DefaultValue(GetType(Single), "0"), _
    RefreshProperties(RefreshProperties.All), _
    NotifyParentProperty(True)> _
    Public Property MarginRight() As Single
        Get
            Return Me._MRight
        End Get
        Set(ByVal Value As Single)
            If Me._MRight <> Value Then
                Me._MRight = Value
                _Paper.MarginRight = Value
                OnPageSettingChanged()
            End If
        End Set
    End Property
    <Description("Paper Margins"), _
    NotifyParentProperty(True), _
    DefaultValue(GetType(Single), "0"), _
    RefreshProperties(RefreshProperties.All)> _
    Public Property MarginBottom() As Single
        Get
            Return Me._MBottom
        End Get
        Set(ByVal Value As Single)
            If Me._MBottom <> Value Then
                Me._MBottom = Value
                _Paper.MarginBottom = Value
                OnPageSettingChanged()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Loads every field straight from oPaper without going through the setters. As a result no
    ''' PageSettingChanged is raised and Orientation is not range-checked; _Paper then becomes a
    ''' copy of oPaper through CopyFrom.
    ''' </summary>
    Friend Sub SetValues(ByVal oPaper As lbcDocumentPaper)
        _PageUnit = oPaper.PageUnit
        _PaperType = oPaper.PaperType
        _Width = oPaper.Width
        _Height = oPaper.Height
        _MBottom = oPaper.MarginBottom
        _MLeft = oPaper.MarginLeft
        _MTop = oPaper.MarginTop
        _MRight = oPaper.MarginRight
        _Orientation = oPaper.Orientation
        Me._Paper.CopyFrom(oPaper)
    End Sub

    ''' <summary>
    ''' Pushes the raw fields, including the custom _Width and _Height, into the target as one
    ''' SetPaper call and one SetMargins call inside the target's own update batch.
    ''' </summary>
    Friend Sub SyncTo_DocPaper(ByVal oDocumentPaper As lbcDocumentPaper)
        oDocumentPaper.BeginUpdating()
        oDocumentPaper.SetPaper(Me._PaperType, Me._PageUnit, New SizeF(Me._Width, Me._Height), Me._Orientation)
        oDocumentPaper.SetMargins(Me._MLeft, Me._MTop, Me._MRight, Me._MBottom)
        oDocumentPaper.EndUpdating()
    End Sub
    ''' <summary>
    ''' Reads the source's values through this object's setters, so _Paper is updated too. The outer
    ''' batch plus the plain EndUpdating() keeps the whole sync from raising PageSettingChanged.
    ''' </summary>
    Friend Sub SyncFrom_DocPaper(ByVal oDocumentPaper As lbcDocumentPaper)
        BeginUpdating()
        With oDocumentPaper
            SetPaper(.PaperType, .PageUnit, .PageSize, .Orientation)
            SetMargins(.MarginLeft, .MarginTop, .MarginRight, .MarginBottom)
        End With
        EndUpdating()
    End Sub
    ''' <summary>
    ''' Standalone call: the counter goes from 0 to 1 and the five setters' events are suppressed.
    ''' EndUpdating(True) then brings the counter back to 0 and raises exactly one event.
    ''' </summary>
    Public Sub SetPaper(ByVal newPaperType As lbePaperType, ByVal newPageUnit As lbePageUnit, ByVal newPageSize As SizeF, ByVal newOrientation As Integer)
        Dim bHas As Boolean = (_Updating <> 0)
        BeginUpdating()
        PaperType = newPaperType
        PageUnit = newPageUnit
        Width = newPageSize.Width
        Height = newPageSize.Height
        Orientation = newOrientation
        EndUpdating(True)
    End Sub
    ''' <summary>
    ''' Same batching as SetPaper; margins equal to the current ones still end with one event,
    ''' because the forced refresh does not depend on any setter having fired.
    ''' </summary>
    Public Sub SetMargins(ByVal fMLeft As Single, ByVal fMTop As Single, ByVal fMRight As Single, ByVal fMBottom As Single)
        Dim bHas As Boolean = (_Updating <> 0)
        BeginUpdating()
        MarginLeft = fMLeft
        MarginTop = fMTop
        MarginRight = fMRight
        MarginBottom = fMBottom
        EndUpdating(True)
    End Sub
    ''' <summary>
    ''' Field initialisers already zero the margins; the constructor also sets _Paper's unit to smMM
    ''' so it matches the default _PageUnit.
    ''' </summary>
    Public Sub New()
        _Paper.PageUnit = lbePageUnit.smMM
        _MLeft = 0
        _MTop = 0
        _MRight = 0
        _MBottom = 0
    End Sub
    Friend Function GetPaper() As lbcDocumentPaper
        Return _Paper
    End Function
End Class
''' <summary>
''' Inherits ExpandableObjectConverter, so a property grid lists the unit, paper type, size,
''' orientation and margin properties as child rows.
''' </summary>
Friend Class PageSettingConverter
    Inherits ExpandableObjectConverter
    Private _myPage As lbcPageSettings
    Public Overloads Overrides Function CanConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal destinationType As System.Type) As Boolean
        ' Reports conversion to its own type as supported; ConvertTo below handles only the String
        ' target itself and defers everything else to the base converter.
        If destinationType Is GetType(lbcPageSettings) Then
            Return True
        End If
        Return MyBase.CanConvertTo(context, destinationType)
    End Function
    Public Overloads Overrides Function CanConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal sourceType As System.Type) As Boolean
        ' Strings are declared as a source. ConvertFrom itself handles only lbcPageSettings values
        ' and passes any other value, strings included, to the base converter.
        If sourceType Is GetType(String) Then
            Return True
        End If
        Return MyBase.CanConvertFrom(context, sourceType)
    End Function
    Public Overloads Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
        If TypeOf value Is lbcPageSettings Then
            Try
                ' Builds an independent copy through the public setters, so each property's checks
                ' and _Paper mirroring run again. Width and Height are read through the getters,
                ' which for a non-custom type return the standard paper size.
                Dim cp As New lbcPageSettings
                With CType(value, lbcPageSettings)
                    cp.PageUnit = .PageUnit
                    cp.PaperType = .PaperType
                    cp.Width = .Width
                    cp.Height = .Height
                    cp.Orientation = .Orientation
                    cp.MarginLeft = .MarginLeft
                    cp.MarginRight = .MarginRight
                    cp.MarginBottom = .MarginBottom
                    cp.MarginTop = .MarginTop
                End With
                Return cp
            Catch ex As Exception
                ' Any failure during the copy is reported as an ArgumentException naming the
                ' source value; the original exception is not attached.
                Throw New ArgumentException("CANNOT convert '" & value.ToString & "' to type lbcPageSettings")
            End Try
        End If
        Return MyBase.ConvertFrom(context, culture, value)
    End Function
    Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
        If destinationType Is GetType(System.String) AndAlso TypeOf value Is lbcPageSettings Then
            ' The instance is cached in _myPage before its ToString text is returned as the
            ' display string.
            _myPage = CType(value, lbcPageSettings)
            Return _myPage.ToString()
        End If
        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function
    Public Overrides Function IsValid(ByVal context As ITypeDescriptorContext, ByVal value As Object) As Boolean

        ' Every value is accepted as valid.
        Return True
    End Function


End Class
