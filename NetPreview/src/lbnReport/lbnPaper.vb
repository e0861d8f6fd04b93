' Models the printed page in two roles built on lbcPaper. lbcDocumentPaper adds four margins to
' the inherited size and exposes the printable body inside them. It also resolves user-given
' widths and heights, either absolute or as a fraction of the body, and serialises the margins
' after the base fields. lbcDrawingPaper keeps a reference to a document paper and converts
' coordinates from that paper's unit into its own; its SyncFrom_DocPaper resizes it to the
' document paper's size while keeping its own unit.
Imports System
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.ComponentModel.Design
Imports Microsoft.VisualBasic

Namespace lbnReport
''' <summary>
''' Represents Main printing paper (paper size & margins)
''' </summary>
Public Class lbcDocumentPaper
    Inherits lbcPaper
    ''' <summary>
    ''' Raw margin values in the page unit; the public properties round them, but BodyWidth,
    ''' BodyHeight and ToSysX/ToSysY use these unrounded fields.
    ''' </summary>
    Protected m_MarginLeft As Single = 0
    Protected m_MarginTop As Single = 0
    Protected m_MarginRight As Single = 0
    Protected m_MarginBottom As Single = 0
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Copy constructor: fills size, unit and margins from oSourPaper through CopyFrom.
    ''' </summary>
    Public Sub New(ByVal oSourPaper As lbcDocumentPaper)
        Me.CopyFrom(oSourPaper)
    End Sub
    Friend ReadOnly Property ActualBodyWidth() As Single
        Get
            Return BodyWidth
        End Get
    End Property
    Friend ReadOnly Property ActualBodyHeight() As Single
        Get
            Return BodyHeight
        End Get
    End Property
    ''' <summary>
    ''' These bound methods work in body coordinates: the origin is the top-left margin corner, so
    ''' left and top are 0 and right and bottom are the body size.
    ''' </summary>
    Public Function theBottomY() As Single
        Return BodyHeight
    End Function
    Public Overloads Function theRightX() As Single
        Return BodyWidth
    End Function
    Public Function theLeftX() As Single
        Return 0
    End Function
    Public Overloads Function theTopY() As Single
        Return 0
    End Function
    Public ReadOnly Property BodyWidth() As Single
        Get
            ' Example: width 210 with left margin 20 and right margin 15 gives a body 175 wide.
            Return m_Width - m_MarginLeft - m_MarginRight
        End Get
    End Property
    Public ReadOnly Property BodyHeight() As Single
        Get
            Return m_Height - m_MarginTop - m_MarginBottom
        End Get
    End Property
    Public Overloads Overrides Sub CopyFrom(ByVal oPaper As lbcPaper)
        MyBase.CopyFrom(oPaper)
        ' Margins are copied only from another document paper; from a plain lbcPaper only the base
        ' fields change and the current margins are kept.
        If TypeOf oPaper Is lbcDocumentPaper Then
            With CType(oPaper, lbcDocumentPaper)
                m_MarginLeft = .MarginLeft
                m_MarginBottom = .MarginBottom
                m_MarginRight = .MarginRight
                m_MarginTop = .MarginTop
            End With
        End If
    End Sub
    ''' <summary>
    ''' Writes the raw fields directly, so one event is raised even if no margin changed, unlike the
    ''' per-margin setters.
    ''' </summary>
    Public Overloads Sub SetMargins(ByVal fMLeft As Single, ByVal fMTop As Single, ByVal fMRight As Single, ByVal fMBottom As Single)
        m_MarginLeft = fMLeft
        m_MarginRight = fMRight
        m_MarginTop = fMTop
        m_MarginBottom = fMBottom
        OnPageSettingChanged()
    End Sub
    Public Function UserWidth(ByVal sWidthWithUnit As String, Optional ByVal nSubWidth As Single = 0) As Single
        Dim uUnit As lbePageUnit
        Dim fValue As Single = 0
        Dim nResult As Single = 0
        Me.ParseSizeUnit(sWidthWithUnit, uUnit, fValue)
        nResult = fValue
        ' With no unit in the text, a value up to 1 is a fraction of the body width less
        ' nSubWidth, and a larger value is taken as already in the page unit. Example: "0.5" with
        ' a body of 175 and nSubWidth 15 gives 80.
        If uUnit = lbePageUnit.smNone Then
            If (fValue <= 1.0!) Then
                nResult = (Me.ActualBodyWidth - nSubWidth) * fValue
            End If
            uUnit = Me.PageUnit
        End If
        ' A value that carried its own unit is converted from that unit into the page unit.
        Return Me.ConvertUserX(nResult, uUnit, Me.PageUnit)
    End Function
    Public Function UserHeight(ByVal sWidthWithUnit As String) As Single
        Dim uUnit As lbePageUnit
        Dim fValue As Single = 0
        Dim nResult As Single = 0
        Me.ParseSizeUnit(sWidthWithUnit, uUnit, fValue)
        nResult = fValue
        ' The fractional case scales the full body height; there is no subtraction parameter as in
        ' UserWidth.
        If uUnit = lbePageUnit.smNone Then
            If (fValue <= 1.0!) Then
                nResult = ActualBodyHeight * fValue
            End If
        End If
        Return Me.ConvertUserY(nResult, uUnit, Me.PageUnit)
    End Function
    ''' <summary>
    ''' Field order must match Write: base fields first, then left, top, right and bottom, each as a
    ''' 4-byte Single.
    ''' </summary>
    Public Overrides Sub Read(ByVal rd As IO.BinaryReader)
        MyBase.Read(rd)
        m_MarginLeft = rd.ReadSingle
        m_MarginTop = rd.ReadSingle
        m_MarginRight = rd.ReadSingle
        m_MarginBottom = rd.ReadSingle
    End Sub
    Public Overrides Sub Write(ByVal wt As IO.BinaryWriter)
        MyBase.Write(wt)
        wt.Write(m_MarginLeft)
        wt.Write(m_MarginTop)
        wt.Write(m_MarginRight)
        wt.Write(m_MarginBottom)
    End Sub
    Public Property MarginLeft() As Single
        Get
            ' The getter rounds to two decimals while the setter compares against the raw value.
            ' So a stored 10.004 reads back as 10, yet assigning 10 still counts as a change.
            Return Math.Round(m_MarginLeft, 2)
        End Get
        Set(ByVal Value As Single)
            If (m_MarginLeft <> Value) Then
                m_MarginLeft = Value
                OnPageSettingChanged()
            End If
        End Set
    End Property
    Public Property MarginTop() As Single
        Get
            Return Math.Round(m_MarginTop, 2)
        End Get
        Set(ByVal Value As Single)
            If (m_MarginTop <> Value) Then
                m_MarginTop = Value
                OnPageSettingChanged()
            End If
        End Set
    End Property
    Public Property MarginRight() As Single
        Get
            Return Math.Round(m_MarginRight, 2)
        End Get
        Set(ByVal Value As Single)
            If (m_MarginRight <> Value) Then
                m_MarginRight = Value
                OnPageSettingChanged()
            End If
        End Set
    End Property
    Public Property MarginBottom() As Single
        Get
            Return Math.Round(m_MarginBottom, 2)
        End Get
        Set(ByVal Value As Single)
            If (m_MarginBottom <> Value) Then
                m_MarginBottom = Value
                OnPageSettingChanged()
            End If
        End Set
    End Property
    Public Function ToSysX(ByVal X As Single) As Single
        ' Moves a body-relative X onto the full page by adding the left margin; for example, X 10
        ' with a left margin of 20 becomes 30.
        Return X + m_MarginLeft
    End Function
    Public Function ToSysY(ByVal Y As Single) As Single
        Return Y + m_MarginTop
    End Function
    Public Function ToSysRect(ByVal rc As RectangleF) As RectangleF
        ' Only the origin is shifted; width and height are unchanged.
        Return New RectangleF(Me.ToSysX(rc.X), Me.ToSysY(rc.Y), rc.Width, rc.Height)
    End Function
    Public Function GetMinUnitLength() As Single
        ' Length of one point, obtained through the inherited two-argument GetXFrom.
        Return GetXFrom(1, lbePageUnit.smPoint)
    End Function
End Class
''' <summary>
''' Represents printing paper for drawing/design time.
''' </summary>
Public Class lbcDrawingPaper
    Inherits lbcPaper
    ''' <summary>
    ''' Document paper whose unit is the source unit for GetXFrom, GetYFrom and GetRectFrom; the
    ''' constructor sets it.
    ''' </summary>
    Protected m_DocumentPaper As lbcPaper = Nothing
    Public Sub New(ByVal oDocumentPaper As lbcDocumentPaper)
        MyBase.New(oDocumentPaper)
        m_DocumentPaper = oDocumentPaper
    End Sub
    Friend ReadOnly Property DocumentPaper() As lbcPaper
        Get
            Return m_DocumentPaper
        End Get
    End Property
    ''' <summary>
    ''' Size is taken from the document paper in millimetres and converted into this paper's current
    ''' unit, so the drawing paper keeps its own unit; margins are not copied.
    ''' </summary>
    Public Overridable Sub SyncFrom_DocPaper(ByVal oDocumentPaper As lbcDocumentPaper)
        Me.BeginUpdating()
        With oDocumentPaper
            Dim newPageUnit As lbePageUnit = Me.PageUnit
            Dim NewPageSize As SizeF = Nothing
            NewPageSize.Width = Me.ToUserX(.WidthOnMM, newPageUnit)
            NewPageSize.Height = Me.ToUserY(.HeightOnMM, newPageUnit)
            Me.SetPaper(.PaperType, newPageUnit, NewPageSize, .Orientation)
        End With
        Me.EndUpdating()
    End Sub
    ''' <summary>
    ''' Each point converted from eSourUnit to eDestUnit; Nothing stays Nothing.
    ''' </summary>
    Public Function ConvertPoints(ByVal pts() As PointF, ByVal eSourUnit As lbePageUnit, ByVal eDestUnit As lbePageUnit) As PointF()
        If pts Is Nothing Then Return Nothing
        ' The result is a new array with the same bounds; the input array is not modified.
        Dim rt(pts.GetUpperBound(0)) As PointF
        For i As Integer = 0 To pts.GetUpperBound(0)
            rt(i) = New PointF(Me.ConvertUserX(pts(i).X, eSourUnit, eDestUnit), Me.ConvertUserY(pts(i).Y, eSourUnit, eDestUnit))
        Next
        Return rt
    End Function
    Public Overridable Function GetPointFrom(ByVal pt As PointF) As PointF
        Return New PointF(Me.GetXFrom(pt.X), Me.GetYFrom(pt.Y))
    End Function
    Public Function GetXFrom(ByVal fSourX As Single) As Single
        ' Converts from the document paper's unit into this paper's m_PageUnit.
        Return Me.ConvertUserX(fSourX, Me.m_DocumentPaper.PageUnit, Me.m_PageUnit)

    End Function
    Public Overridable Function GetYFrom(ByVal fSourY As Single) As Single
        Return Me.ConvertUserY(fSourY, Me.m_DocumentPaper.PageUnit, Me.m_PageUnit)
    End Function
    Public Overridable Function GetRectFrom(ByVal tSourRect As RectangleF) As RectangleF
        Return Me.ConvertRectF(tSourRect, Me.m_DocumentPaper.PageUnit, Me.m_PageUnit)
    End Function
    Public Overridable Function GetRectFrom(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single) As RectangleF
        ' FromLTRB turns corners into a size first: (10, 20) to (50, 80) becomes width 40 and
        ' height 60 before the unit conversion.
        Return Me.ConvertRectF(RectangleF.FromLTRB(X1, Y1, X2, Y2), Me.m_DocumentPaper.PageUnit, Me.m_PageUnit)
    End Function
End Class

End Namespace
