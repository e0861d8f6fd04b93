' Holds the printing page settings edited at design time and mirrors most of them into a private
' lbcDocumentPaper that GetPaper returns. Each property setter updates its field, usually pushes
' the same value to that paper, and then raises PageSettingChanged unless an update batch is open.
' BeginUpdating and EndUpdating keep a nesting counter. SetPaper and SetMargins wrap their setters
' in one batch and raise a single event when the outermost batch closes. SyncTo_DocPaper and
' SyncFrom_DocPaper copy all values to or from another document paper, and SetValues loads them
' without raising the event.
Option Strict On
Option Explicit On
Imports System.ComponentModel
Imports System.Drawing

Namespace lbDrawEngine.dorteVel.Shapes

    ''' <summary>
    ''' The PRoperties of current Printing information will be saved in this Class
    ''' </summary>
    ''' <remarks></remarks>
    <TypeConverter(GetType(Shapes.PageSettingConverter))> _
    Public Class lbcPageSettings
        ''' <summary>
        ''' These backing fields hold the values shown in the property grid. _Width and _Height are
        ''' returned only for custom paper, and _Orientation accepts only 1 or 2.
        ''' </summary>
        Private _PageUnit As lbeScaleMode = lbeScaleMode.smMM
        Private _PaperType As lbePaperType = lbePaperType.ptA4
        Private _Width As Single = 0
        Private _Height As Single = 0
        Private _Orientation As Integer = 1
        Private _MLeft As Single = 0
        Private _MTop As Single = 0
        Private _MRight As Single = 0
        Private _MBottom As Single = 0

        '<<<we use only one Page for Document Paper
        Private _Paper As New lbcDocumentPaper '//document printing paper
        '<<<this Member for Processing only
        Private _Updating As Integer = 0
        '---has copy of Page setting for working
        Public Event PageSettingChanged()
        ''' <summary>
        ''' Events are held back while _Updating is above zero. If extra EndUpdating calls push the
        ''' counter below zero, events still get through.
        ''' </summary>
        Friend Sub OnPageSettingChanged()

            If Me._Updating <= 0 Then
                RaiseEvent PageSettingChanged()

            End If
        End Sub

        Friend Sub BeginUpdating()
            Me._Updating += 1
        End Sub

        ''' <summary>
        ''' Closing the outermost batch raises the event only when bForceRefresh is True. Example:
        ''' SyncFrom_DocPaper takes the counter to 1, SetPaper raises it to 2, and its
        ''' EndUpdating(True) drops it back to 1 without an event. SetMargins does the same, and the
        ''' final EndUpdating() reaches 0 with False, so the whole sync raises nothing.
        ''' </summary>
        Friend Sub EndUpdating(Optional ByVal bForceRefresh As Boolean = False)
            Me._Updating -= 1

            If Me._Updating <= 0 AndAlso bForceRefresh Then
                Me.OnPageSettingChanged()

            End If
        End Sub

        Friend Sub RestoreUpdating()
        End Sub

        <DefaultValue(GetType(lbeScaleMode), "smMM") _
       , NotifyParentProperty(True) _
       , Description("Measuring Unit for printing paper") _
       , RefreshProperties(RefreshProperties.All)> _
        Public Property PageUnit() As lbeScaleMode
            Get
                Return Me._PageUnit
            End Get
            Set(ByVal Value As lbeScaleMode)

                ' Raises the event even when the unit is unchanged, unlike the margin setters.
                Me._PageUnit = Value
                Me._Paper.PageUnit = Value
                Me.OnPageSettingChanged()
            End Set
        End Property

        ''' <summary>
        ''' A4, A3, A5, A2, A1, A0, A0+, A1+, A2+
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <DefaultValue(GetType(lbePaperType), "ptA4") _
       , Description("Paper Type for printing paper") _
       , RefreshProperties(RefreshProperties.All) _
       , NotifyParentProperty(True)> _
        Public Property PaperType() As lbePaperType
            Get
                Return Me._PaperType
            End Get
            Set(ByVal Value As lbePaperType)
                Me._PaperType = Value
                ' The mirrored paper receives the new type, so Width and Height for a named type
                ' read from it.
                Me._Paper.PaperType = Value
                Me.OnPageSettingChanged()
            End Set
        End Property
        ''' <summary>
        ''' custom Paper Width, this number must positive value and not zero 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>

        <NotifyParentProperty(True) _
      , DefaultValue(GetType(Single), "0") _
      , Description("Paper Width when user custom paper size") _
      , RefreshProperties(RefreshProperties.All)> _
        Public Property Width() As Single
            Get

                ' For a named paper type the size comes from the mirrored paper, so a stored
                ' custom width is returned only while PaperType is ptCustom.
                If Me._PaperType = lbePaperType.ptCustom Then
                    Return Me._Width
                Else
                    Return Me._Paper.Width
                End If
            End Get
            Set(ByVal Value As Single)
                ' Only the backing field is set here; the mirrored paper's width is not updated.
                Me._Width = Value
                Me.OnPageSettingChanged()

            End Set
        End Property

        ''' <summary>
        ''' custom Paper Height
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <DefaultValue(GetType(Single), "0") _
     , Description("Paper Height when user custom paper size") _
     , RefreshProperties(RefreshProperties.All) _
     , NotifyParentProperty(True)> _
        Public Property Height() As Single
            Get

                If Me._PaperType = lbePaperType.ptCustom Then
                    Return Me._Height
                Else
                    Return Me._Paper.Height
                End If
            End Get
            Set(ByVal Value As Single)
                Me._Height = Value
                Me.OnPageSettingChanged()

            End Set
        End Property

        ''' <summary>
        ''' Value Type lbeEPrinterOrientation
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Description("Printer Orientation") _
       , DefaultValue(GetType(Integer), "1") _
       , RefreshProperties(RefreshProperties.All) _
       , NotifyParentProperty(True)> _
        Public Property Orientation() As Integer
            Get
                Return _Orientation
            End Get
            Set(ByVal Value As Integer)
                ' Any value other than 1 or 2 is ignored without raising the event.
                Select Case Value
                    Case 1, 2
                        'nothing
                    Case Else
                        Exit Property
                End Select

                _Orientation = Value
                _Paper.Orientation = Value

                Me.OnPageSettingChanged()
            End Set
        End Property

        ''' <summary>
        ''' left margin of Page
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>

        <NotifyParentProperty(True) _
     , DefaultValue(GetType(Single), "0") _
     , Description("Paper Margins") _
     , RefreshProperties(RefreshProperties.All)> _
        Public Property MarginLeft() As Single
            Get
                Return _MLeft
            End Get
            Set(ByVal Value As Single)
                ' Equal values are skipped, so assigning the same margin again raises nothing; the
                ' other three margins behave the same way.
                If Not _MLeft = Value Then
                    _MLeft = Value
                    _Paper.MarginLeft = Value
                    Me.OnPageSettingChanged()
                End If
            End Set
        End Property

        ''' <summary>
        ''' top margin of page
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <NotifyParentProperty(True) _
       , DefaultValue(GetType(Single), "0") _
       , Description("Paper Margins") _
       , RefreshProperties(RefreshProperties.All)> _
       Public Property MarginTop() As Single
            Get
                Return _MTop
            End Get
            Set(ByVal Value As Single)
                If Not _MTop = Value Then
                    _MTop = Value
                    Me._Paper.MarginTop = Value

                    Me.OnPageSettingChanged()
                End If
            End Set
        End Property

        ''' <summary>
        ''' right margin of page
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>

        <NotifyParentProperty(True) _
      , DefaultValue(GetType(Single), "0") _
      , Description("Paper Margins") _
      , RefreshProperties(RefreshProperties.All)> _
        Public Property MarginRight() As Single
            Get
                Return _MRight
            End Get
            Set(ByVal Value As Single)
                If Not _MRight = Value Then
                    _MRight = Value
                    Me._Paper.MarginRight = Value
                    Me.OnPageSettingChanged()

                End If
            End Set
        End Property

        ''' <summary>
        ''' bottom margin of page
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <NotifyParentProperty(True) _
       , DefaultValue(GetType(Single), "0") _
       , Description("Paper Margins") _
       , RefreshProperties(RefreshProperties.All)> _
       Public Property MarginBottom() As Single
            Get
                Return _MBottom
            End Get
            Set(ByVal Value As Single)
                If Not _MBottom = Value Then
                    _MBottom = Value
                    _Paper.MarginBottom = Value
                    Me.OnPageSettingChanged()

                End If
            End Set
        End Property
        ''' <summary>
        ''' Loads every value from the given paper straight into the fields without raising
        ''' PageSettingChanged, then copies that paper into _Paper. Width and Height are stored even
        ''' for named paper types.
        ''' </summary>
        Friend Sub SetValues(ByVal oPaper As lbcDocumentPaper)
            Me._PageUnit = oPaper.PageUnit
            Me._PaperType = oPaper.PaperType
            Me._Width = oPaper.Width
            Me._Height = oPaper.Height
            Me._Orientation = oPaper.Orientation
            Me._MBottom = oPaper.MarginBottom
            Me._MLeft = oPaper.MarginLeft
            Me._MTop = oPaper.MarginTop
            Me._MRight = oPaper.MarginRight
            Me._Paper.CopyFrom(oPaper)
        End Sub

        ''' <summary>
        ''' Syncrorin Current Setting to DocumentPaper set
        ''' </summary>
        ''' <param name="oDocumentPaper"></param>
        ''' <remarks></remarks>
        Friend Sub SyncTo_DocPaper(ByVal oDocumentPaper As lbcDocumentPaper)
            ' The calls run inside the document paper's own BeginUpdating and EndUpdating pair,
            ' which is closed with False so no refresh is forced. The raw _Width and _Height are
            ' passed even when the type is not custom.
            With oDocumentPaper
                oDocumentPaper.BeginUpdating()
                .SetPaper(Me._PaperType, Me._PageUnit, New SizeF(Me._Width, Me._Height), Me._Orientation)

                .SetMargins(Me._MLeft, Me._MTop, Me._MRight, Me._MBottom)

                oDocumentPaper.EndUpdating(False)

            End With
        End Sub
        Friend Sub SyncFrom_DocPaper(ByVal oDocumentPaper As lbcDocumentPaper)

            Call Me.BeginUpdating()
            With oDocumentPaper
                ' Paper data is set first and margins second, both through this object's public
                ' setters, so the mirrored paper is updated too.
                Call Me.SetPaper(.PaperType, .PageUnit, .PageSize, .Orientation)
                Call Me.SetMargins(.MarginLeft, .MarginTop, .MarginRight, .MarginBottom)
            End With

            Call Me.EndUpdating()
        End Sub

        ''' <summary>
        ''' Create custom Size Paper
        ''' </summary>
        ''' <param name="newPaperType">lbePaperType</param>
        ''' <param name="newPageUnit">Measuring Unit of Paper</param>
        ''' <param name="newPageSize">Paper size</param>
        ''' <param name="newOrientation">Print oreintation</param>
        ''' <remarks></remarks>
        Public Sub SetPaper(ByVal newPaperType As lbePaperType, ByVal newPageUnit As lbeScaleMode, ByVal newPageSize As SizeF, ByVal newOrientation As Integer)
            ' Properties are set in the order type, unit, width, height, orientation, followed by
            ' one forced refresh if this is the outermost batch.
            Dim bUpdating As Boolean = Me._Updating <> 0
            Me.BeginUpdating()

            Me.PaperType = newPaperType
            Me.PageUnit = newPageUnit
            Me.Width = newPageSize.Width
            Me.Height = newPageSize.Height
            Me.Orientation = newOrientation
            Me.EndUpdating(True)
        End Sub
        ''' <summary>
        ''' Set custom default Margins
        ''' </summary>
        ''' <param name="fMLeft"></param>
        ''' <param name="fMTop"></param>
        ''' <param name="fMRight"></param>
        ''' <param name="fMBottom"></param>
        ''' <remarks></remarks>
        Public Sub SetMargins(ByVal fMLeft As Single, ByVal fMTop As Single _
        , ByVal fMRight As Single, ByVal fMBottom As Single)

            Dim bUpdating As Boolean = Me._Updating <> 0
            Me.BeginUpdating()

            ' Each margin setter still skips unchanged values. The closing EndUpdating(True)
            ' raises one event when the batch is outermost, even if no margin changed.
            Me.MarginLeft = fMLeft
            Me.MarginTop = fMTop
            Me.MarginRight = fMRight
            Me.MarginBottom = fMBottom

            Me.EndUpdating(True)

        End Sub

        Public Sub New()
            MyBase.New()
            ' The private paper starts in millimetres to match the default _PageUnit.
            Me._Paper.PageUnit = lbeScaleMode.smMM
            Me._MLeft = 0
            Me._MTop = 0
            Me._MRight = 0
            Me._MBottom = 0
        End Sub
        Friend Function GetPaper() As lbcDocumentPaper
            ' Returns the instance held in _Paper itself, not a copy.
            Return Me._Paper
        End Function

    End Class
End Namespace
