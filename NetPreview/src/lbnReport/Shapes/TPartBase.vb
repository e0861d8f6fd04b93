' Provides the common base for a part of a shape: each part owns an outline rectangle, optionally
' its own style, and a fixed link to the shape it belongs to. Drawing goes through Draw in three
' steps (background, OnPaint content, borders), each converting the part's rectangle from
' container-relative to root coordinates and then to the drawing device. Read and Write store the
' outline, then a flag byte, then the style only when the part has its own. A name-to-text
' dictionary that rejects duplicate names sits alongside.
Imports System.IO
Namespace lbnReport.Shapes
    Public MustInherit Class TPartBase
        Implements IReadWrite, IPaint
        ''' <summary>
        ''' Set once by the constructor; the coordinate conversions and the fallback style all
        ''' depend on it.
        ''' </summary>
        Private m_ParentShape As TShapeBase
        Protected m_Outline As TOutline
        Friend m_Style As Style
        Public Sub New(ByVal oShape As TShapeBase)
            m_ParentShape = oShape
            m_Outline = New TOutline()
        End Sub
        Public ReadOnly Property Outline() As TOutline
            Get
                Return m_Outline
            End Get
        End Property
        ''' <summary>
        ''' Returns the part's own style when it has one, otherwise the parent shape's style object,
        ''' so painting falls back to the parent's look for parts without a style.
        ''' </summary>
        Public Function GetStyle() As Style
            If m_Style Is Nothing Then
                Return Parent.Style
            End If
            Return m_Style
        End Function
        ''' <summary>
        ''' When the part has no style yet, GetStyle yields the parent's style, and that is handed
        ''' to Style.Copy with m_Style as the target. Painting uses GetStyle; this property is the
        ''' editing route.
        ''' </summary>
        Public ReadOnly Property Style() As Style
            Get
                If m_Style Is Nothing Then
                    NetPreview.lbnReport.Style.Copy(GetStyle(), m_Style)
                End If
                Return m_Style
            End Get
        End Property
        ''' <summary>
        ''' Record layout: the 17-byte outline, one flag byte, then a style only when the flag is 1.
        ''' An existing m_Style is reused and overwritten; any other flag value drops it, so the
        ''' part falls back to the parent's style.
        ''' </summary>
        Public Overridable Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
            Me.Outline.Read(rd)

            Dim nFlag As Byte = rd.ReadByte
            If nFlag = 1 Then
                If m_Style Is Nothing Then
                    m_Style = New Style(Parent.ReportManager, NetPreview.lbnReport.Style.STY_TYPE.Shapes)
                End If
                m_Style.Read(rd)
            Else
                m_Style = Nothing
            End If
        End Sub
        Public Overridable Sub Write(ByVal wt As IO.BinaryWriter) Implements IReadWrite.Write
            Me.Outline.Write(wt)
            ' The flag is 1 exactly when the part has its own style, which is the value Read
            ' checks.
            Dim nFlag As Byte = IIf(m_Style Is Nothing, 0, 1)
            wt.Write(nFlag)
            If nFlag = 1 Then
                m_Style.Write(wt)
            End If
        End Sub
        ''' <summary>
        ''' Empty hook called between the background and the borders; derived parts draw their
        ''' content here.
        ''' </summary>
        Protected Overridable Sub OnPaint(ByVal dr As lbnReport.Graph.ShapeDrawArgs)
        End Sub

        Public ReadOnly Property Parent() As TShapeBase
            Get
                Return m_ParentShape
            End Get
        End Property

#Region "Outline"

        Public Property Left() As Single
            Get
                Return m_Outline.Left
            End Get
            Set(ByVal Value As Single)
                m_Outline.Left = Value
            End Set
        End Property

        Public Property Top() As Single
            Get
                Return m_Outline.Top
            End Get
            Set(ByVal Value As Single)
                m_Outline.Top = Value
            End Set
        End Property

        Public Property Width() As Single
            Get
                Return m_Outline.Width
            End Get
            Set(ByVal Value As Single)
                m_Outline.Width = Value
            End Set
        End Property

        Public Property Height() As Single
            Get
                Return m_Outline.Height
            End Get
            Set(ByVal Value As Single)
                m_Outline.Height = Value
            End Set
        End Property
        ''' <summary>
        ''' Three cases. A container parent converts with its own RectToRoot, because the part's
        ''' rectangle is relative to that container. A parent inside a container uses that
        ''' container. A free-standing parent means the rectangle is already in root coordinates, so
        ''' it is returned unchanged.
        ''' </summary>
        Protected Function OnGetRootRect() As RectangleF
            If m_ParentShape.IsContainer Then
                Dim oShape As TContainer = CType(m_ParentShape, TContainer)
                Return oShape.RectToRoot(m_Outline.m_ClientRect)
            ElseIf m_ParentShape.HasParentContainer() Then
                Return m_ParentShape.ParentContainer.RectToRoot(m_Outline.m_ClientRect)
            Else
                Return m_Outline.m_ClientRect
            End If
        End Function
        Protected Function OnGetRootPoint(ByVal pt As PointF) As PointF
            If m_ParentShape.IsContainer Then
                Dim oShape As TContainer = CType(m_ParentShape, TContainer)
                Return oShape.PointToRoot(pt)
            ElseIf m_ParentShape.HasParentContainer() Then
                Return m_ParentShape.ParentContainer.PointToRoot(pt)
            Else
                Return pt
            End If
        End Function
        ''' <summary>
        ''' Converts the root rectangle to paper coordinates with GetRectFrom, then to device units
        ''' with ARect.
        ''' </summary>
        Public Overridable Function GetDrawingRect(ByVal dr As lbnReport.Graph.ShapeDrawArgs) As RectangleF
            With dr

                Dim rc As RectangleF = .DrawingPaper.GetRectFrom(OnGetRootRect())
                Return .DrawerBase.ARect(rc)
            End With
        End Function
        ''' <summary>
        ''' Same route as GetDrawingRect, applied to a single point axis by axis: OnGetRootPoint,
        ''' then paper X and Y, then AX and AY.
        ''' </summary>
        Public Overridable Function GetDrawingPoint(ByVal pt As PointF, ByVal dr As lbnReport.Graph.ShapeDrawArgs) As PointF
            Dim tmp As PointF = OnGetRootPoint(pt)
            With dr
                Dim fX As Single = .DrawingPaper.GetXFrom(tmp.X)
                Dim fY As Single = .DrawingPaper.GetYFrom(tmp.Y)
                Dim pt1 As New PointF(dr.DrawerBase.AX(fX), dr.DrawerBase.AY(fY))
                Return pt1
            End With
        End Function
        ''' <summary>
        ''' The order is fixed: background first, then content, then borders, so borders sit over
        ''' the content and the content over the fill.
        ''' </summary>
        Public Sub Draw(ByVal dr As lbnReport.Graph.ShapeDrawArgs) Implements IPaint.Draw
            OnFillBackgroup(dr)
            OnPaint(dr)
            OnPaintOutline(dr)
        End Sub
#End Region

#Region "IPaint"
        Protected Overridable Sub OnFillBackgroup(ByVal dr As Graph.ShapeDrawArgs)
            dr.ExtendedDrawing.FillRectangle(dr, Me.OnGetRootRect, GetStyle())
        End Sub
        ''' <summary>
        ''' The interface entry points forward to the overridable methods, so a subclass override
        ''' also applies to calls made through IPaint.
        ''' </summary>
        Private Sub IPaint_OnFillBackgroup(ByVal dr As lbnReport.Graph.ShapeDrawArgs) Implements IPaint.OnFillBackgroup
            OnFillBackgroup(dr)
        End Sub
        Protected Overridable Sub OnPaintOutline(ByVal dr As Graph.ShapeDrawArgs)
            dr.ExtendedDrawing.DrawBorders(dr, Me.OnGetRootRect, GetStyle)
        End Sub
        Private Sub IPaint_OnPaintOutline(ByVal dr As lbnReport.Graph.ShapeDrawArgs) Implements IPaint.OnPaintOutline
            OnPaintOutline(dr)
        End Sub
#End Region

        ''' <summary>
        ''' Places the attached shape exactly on this part, in root coordinates, replacing its
        ''' rectangle but leaving its flags.
        ''' </summary>
        Public Overridable Sub AttachShape(ByVal beAttachedShape As Shapes.TShapeBase)
            beAttachedShape.Outline.F_SetClientRect(Me.OnGetRootRect)
        End Sub


    End Class

    ''' <summary>
    ''' Maps a name to text; names are compared with the default string comparer, which is
    ''' case-sensitive.
    ''' </summary>
    Public Class GlobalNameDict

        Private m_NameDict As New System.Collections.Generic.Dictionary(Of String, String)
        ''' <summary>
        ''' A duplicate name raises error 1006 through Err.Raise instead of the Dictionary's own
        ''' exception, and the existing entry is kept.
        ''' </summary>
        Friend Sub Add(ByVal sName As String, ByVal sText As String)
            If ContainsKey(sName) Then
                Err.Raise(1006, "GlobalNameDict.Add", sName & " already exist in dictionary.")
            Else
                m_NameDict.Add(sName, sText)
            End If
        End Sub
        ''' <summary>
        ''' A missing key throws KeyNotFoundException from the Dictionary; check ContainsKey first.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal sKey As String) As String
            Get
                Return m_NameDict.Item(sKey)
            End Get
        End Property
        Public Function ContainsKey(ByVal sName As String) As Boolean
            Return m_NameDict.ContainsKey(sName)
        End Function
        ''' <summary>
        ''' Looks up by the shape's Name only, so any shape with the same name counts as contained.
        ''' </summary>
        Public Function Contains(ByVal oShape As TShapeBase) As Boolean
            Return m_NameDict.ContainsKey(oShape.Name)
        End Function
        Public Sub Clear()
            m_NameDict.Clear()
        End Sub
    End Class

End Namespace 'NetPreview.lbnReport.Shapes
