Imports System.IO
Namespace lbnReport.Shapes
    ''' <summary>
    ''' Base of every report shape. A shape has a kind (type1/type2, the C_* codes written in its
    ''' record header), an outline, a style and an optional name. A shape made with a container lies
    ''' in that container's coordinates; otherwise its outline is in root (paper) coordinates.
    ''' </summary>
    Public MustInherit Class TShapeBase
        Implements IShape, IReadWrite

        Private m_ReportManager As lbcReportManager
        Private m_ParentContainer As TContainer
        Protected m_EventType As New lbcEventType
        Protected m_Outline As TOutline
        Protected m_Style As Style
        Protected m_Name As String = ""

        Public Sub New(ByVal oReportManager As lbcReportManager, ByVal nType1 As Byte, ByVal nType2 As Byte)
            m_ReportManager = oReportManager
            m_Outline = New TOutline()
            m_Outline.Visible = True
            m_EventType.type1 = nType1
            m_EventType.type2 = nType2
            m_EventType.ReportArea = CByte(oReportManager.ReportData.CurReportArea)
        End Sub
        Public Sub New(ByVal oParentContainer As TContainer, ByVal nType1 As Byte, ByVal nType2 As Byte)
            Me.New(oParentContainer.ReportManager, nType1, nType2)
            m_ParentContainer = oParentContainer
        End Sub

        Public ReadOnly Property ReportManager() As lbcReportManager
            Get
                Return m_ReportManager
            End Get
        End Property
        Public ReadOnly Property type1() As Byte Implements IShape.type1
            Get
                Return m_EventType.type1
            End Get
        End Property
        Public ReadOnly Property type2() As Byte Implements IShape.type2
            Get
                Return m_EventType.type2
            End Get
        End Property
        Public Property ReportArea() As Byte Implements IShape.ReportArea
            Get
                Return m_EventType.ReportArea
            End Get
            Set(ByVal value As Byte)
                m_EventType.ReportArea = value
            End Set
        End Property
        Public Function IsContent() As Boolean Implements IShape.IsContent
            Return Not IsContainer()
        End Function
        Public Function IsNestable() As Boolean Implements IShape.IsNestable
            Return IsContainer()
        End Function
        Public Function IsContainer() As Boolean
            Return TypeOf Me Is TContainer
        End Function

        Public ReadOnly Property ParentContainer() As TContainer
            Get
                Return m_ParentContainer
            End Get
        End Property
        Public Function HasParentContainer() As Boolean
            Return m_ParentContainer IsNot Nothing
        End Function
        Friend Sub F_SetParentContainer(ByVal oContainer As TContainer)
            m_ParentContainer = oContainer
        End Sub

        Public ReadOnly Property Outline() As TOutline
            Get
                Return m_Outline
            End Get
        End Property
        ''' <summary>
        ''' Made on first use from the report's shape style (black hairline borders).
        ''' </summary>
        Public ReadOnly Property Style() As Style
            Get
                If m_Style Is Nothing Then
                    m_Style = New Style(m_ReportManager, NetPreview.lbnReport.Style.STY_TYPE.Shapes)
                    NetPreview.lbnReport.Style.Copy(m_ReportManager.StyleShape, m_Style)
                End If
                Return m_Style
            End Get
        End Property
        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = value
            End Set
        End Property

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
        ''' The outline in root coordinates: a contained shape is moved by its container.
        ''' </summary>
        Protected Function OnGetRootRect() As RectangleF
            If HasParentContainer() Then Return m_ParentContainer.RectToRoot(m_Outline.m_ClientRect)
            Return m_Outline.m_ClientRect
        End Function

#Region "IPaint"
        ''' <summary>
        ''' Fill first, then content, then the borders so nothing paints over them.
        ''' </summary>
        Public Overridable Sub Draw(ByVal dr As Graph.ShapeDrawArgs) Implements IPaint.Draw
            If Not m_Outline.Visible Then Exit Sub
            OnFillBackgroup(dr)
            OnPaint(dr)
            OnPaintOutline(dr)
        End Sub
        Protected Overridable Sub OnPaint(ByVal dr As Graph.ShapeDrawArgs)
        End Sub
        Protected Overridable Sub OnFillBackgroup(ByVal dr As Graph.ShapeDrawArgs)
            dr.ExtendedDrawing.FillRectangle(dr, OnGetRootRect(), Style)
        End Sub
        Protected Overridable Sub OnPaintOutline(ByVal dr As Graph.ShapeDrawArgs)
            dr.ExtendedDrawing.DrawBorders(dr, OnGetRootRect(), Style)
        End Sub
        Private Sub IPaint_OnFillBackgroup(ByVal dr As Graph.ShapeDrawArgs) Implements IPaint.OnFillBackgroup
            OnFillBackgroup(dr)
        End Sub
        Private Sub IPaint_OnPaintOutline(ByVal dr As Graph.ShapeDrawArgs) Implements IPaint.OnPaintOutline
            OnPaintOutline(dr)
        End Sub
#End Region

        ''' <summary>
        ''' Layout: report area, outline, name, then a flag byte and the style when the flag is 1.
        ''' type1/type2 are in the record header that TShapeList writes before the shape.
        ''' </summary>
        Public Overridable Sub Read(ByVal rd As BinaryReader) Implements IReadWrite.Read
            m_EventType.ReportArea = rd.ReadByte()
            m_Outline.Read(rd)
            m_Name = rd.ReadString()
            If rd.ReadByte() = 1 Then
                If m_Style Is Nothing Then m_Style = New Style(m_ReportManager, NetPreview.lbnReport.Style.STY_TYPE.Shapes)
                m_Style.Read(rd)
            Else
                m_Style = Nothing
            End If
        End Sub
        Public Overridable Sub Write(ByVal wt As BinaryWriter) Implements IReadWrite.Write
            wt.Write(m_EventType.ReportArea)
            m_Outline.Write(wt)
            wt.Write(m_Name)
            wt.Write(CByte(IIf(m_Style Is Nothing, 0, 1)))
            If m_Style IsNot Nothing Then m_Style.Write(wt)
        End Sub
    End Class
End Namespace
