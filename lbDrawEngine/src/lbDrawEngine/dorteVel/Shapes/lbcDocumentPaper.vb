' Extends lbcPaper with four margins and derives the printable body from them. The body width and
' height are the paper size minus the opposite margins, and body coordinates run from 0 up to
' those sizes. ToSysX, ToSysY and ToSysRect shift body coordinates by the left and top margins
' into whole-paper coordinates. UserWidth and UserHeight turn size strings into lengths, and they
' read a bare number of at most 1 as a fraction of the body. The margin properties notify only on
' a real change, SetMargins notifies once for all four, and Read and Write persist the margins
' after the base data.
Option Strict On
Option Explicit On

Imports System.Drawing

Namespace lbDrawEngine.dorteVel.Shapes
    Public Class lbcDocumentPaper
        Inherits lbcPaper
        '-------------------------------------------------
        Protected m_MarginLeft As Single = 0
        Protected m_MarginTop As Single = 0
        Protected m_MarginRight As Single = 0
        Protected m_MarginBottom As Single = 0
        '-------------------------------------------------
        Public Sub New(ByVal oSourPaper As lbcDocumentPaper)
            MyBase.New()
            ' CopyFrom takes the base paper data and, because the source is a document paper, its
            ' four margins as well.
            Me.CopyFrom(oSourPaper)
        End Sub
        ''' <summary>
        ''' Get Actual Width of Document Body for Data Printing
        ''' </summary>
        ''' <value></value>
        Friend ReadOnly Property ActualBodyWidth() As Single
            Get
                Return Me.BodyWidth
            End Get
        End Property
        ''' <summary>
        ''' Get Actual Height of Document Body for Data Printing
        ''' </summary>
        ''' <value></value>
        Friend ReadOnly Property ActualBodyHeight() As Single
            Get
                Return Me.BodyHeight
            End Get
        End Property

        ''' <summary>
        ''' Get Bottom edge of Paper Body
        ''' </summary>
        ''' <returns></returns>
        Public Function theBottomY() As Single
            ' Body coordinates start at 0 at the top-left, so the bottom and right edges equal the
            ' body height and width.
            Return BodyHeight
        End Function
        Public Function theRightX() As Single
            Return BodyWidth
        End Function
        Public Function theLeftX() As Single
            Return 0
        End Function
        Public Function theTopY() As Single
            Return 0
        End Function
        '-----------------------------------------------------------------
        ''' <summary>
        ''' Get actual Printing Width
        ''' </summary>
        ''' <value></value>
        Public ReadOnly Property BodyWidth() As Single
            Get
                ' Example: a width of 210 with a left margin of 15 and a right margin of 10 gives
                ' a body width of 185.
                Return Me.m_Width - Me.m_MarginLeft - Me.m_MarginRight
            End Get
        End Property
        ''' <summary>
        ''' Actual Printing Height
        ''' </summary>
        ''' <value></value>
        Public ReadOnly Property BodyHeight() As Single
            Get
                Return Me.m_Height - Me.m_MarginTop - Me.m_MarginBottom
            End Get
        End Property
        ''' <summary>
        ''' Margins are copied through the rounding getters, so the copy holds each margin rounded
        ''' to two decimals. A plain lbcPaper source leaves the margins unchanged.
        ''' </summary>
        Public Overrides Sub CopyFrom(ByVal oPaper As lbcPaper)
            MyBase.CopyFrom(oPaper)
            If TypeOf (oPaper) Is lbcDocumentPaper Then
                With CType(oPaper, lbcDocumentPaper)
                    Me.m_MarginLeft = .MarginLeft
                    Me.m_MarginBottom = .MarginBottom
                    Me.m_MarginRight = .MarginRight
                    Me.m_MarginTop = .MarginTop
                End With
            End If
        End Sub
        ''' <summary>
        ''' Writes the fields directly, skipping the per-property change checks, and then notifies
        ''' once even if nothing changed.
        ''' </summary>
        Public Sub SetMargins(ByVal fMLeft As Single, ByVal fMTop As Single _
           , ByVal fMRight As Single, ByVal fMBottom As Single)
            Me.m_MarginLeft = fMLeft
            Me.m_MarginRight = fMRight
            Me.m_MarginTop = fMTop
            Me.m_MarginBottom = fMBottom
            Me.OnPageSettingChanged()

        End Sub
        ''' <summary>
        ''' Size of Width according to user Measurment
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function UserWidth(ByVal sWidthWithUnit As String _
       , Optional ByVal nSubWidth As Single = 0) As Single
            Dim uMeasureOfSize As lbeScaleMode
            Dim numOfSize As Single
            Dim nActSize1 As Single
            Dim nActSize As Single
            ' ParseSizeUnit splits the text into a unit and a number, and the result is converted
            ' from the page unit into the page unit.
            Call Me.ParseSizeUnit(sWidthWithUnit, uMeasureOfSize, numOfSize)

            nActSize1 = numOfSize
            nActSize = nActSize1
            ' With no unit, a number of at most 1 is a fraction of the body width less nSubWidth,
            ' and the unit becomes the page unit. A larger number is taken as a length already in
            ' the page unit. Example: body width 185, text "0.5" and nSubWidth 5 give (185 - 5) *
            ' 0.5 = 90.
            If uMeasureOfSize = lbeScaleMode.smNone Then
                If numOfSize <= 1 Then
                    nActSize = (Me.ActualBodyWidth - nSubWidth) * numOfSize
                End If
                uMeasureOfSize = Me.PageUnit
            End If

            Return Me.ConvertUserX(nActSize, uMeasureOfSize, Me.PageUnit)

        End Function
        ''' <summary>
        ''' Size of Height according to user Measurment
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function UserHeight(ByVal sWidthWithUnit As String) As Single
            Dim uMeasureOfSize As lbeScaleMode
            Dim numOfSize As Single
            Dim nActSize1 As Single
            Dim nActSize As Single
            Call Me.ParseSizeUnit(sWidthWithUnit, uMeasureOfSize, numOfSize)

            nActSize1 = numOfSize
            nActSize = nActSize1
            ' Follows the same fraction rule as UserWidth, but against the full body height and
            ' with no subtraction. The unit stays smNone here, so ConvertUserY receives smNone as
            ' the source unit for unitless input. Example: body height 277 and "0.25" give 69.25.
            If uMeasureOfSize = lbeScaleMode.smNone Then
                If numOfSize <= 1 Then
                    nActSize = Me.ActualBodyHeight * numOfSize
                End If
            End If

            Return Me.ConvertUserY(nActSize, uMeasureOfSize, Me.PageUnit)
        End Function
        ''' <summary>
        ''' Reads the four margins in left, top, right, bottom order after the base data, and this
        ''' order must stay in step with Write.
        ''' </summary>
        Public Overrides Sub Read(ByVal rd As System.IO.BinaryReader)
            MyBase.Read(rd)
            Me.m_MarginLeft = rd.ReadSingle
            Me.m_MarginTop = rd.ReadSingle
            Me.m_MarginRight = rd.ReadSingle
            Me.m_MarginBottom = rd.ReadSingle
        End Sub

        Public Overrides Sub Write(ByVal wt As System.IO.BinaryWriter)
            MyBase.Write(wt)
            wt.Write(Me.m_MarginLeft)
            wt.Write(Me.m_MarginTop)
            wt.Write(Me.m_MarginRight)
            wt.Write(Me.m_MarginBottom)
        End Sub
        Public Property MarginLeft() As Single
            Get
                ' The getters round to two decimals, so 10.456 reads as 10.46, while the setter
                ' compares against the unrounded field.
                Return CSng(Math.Round(Me.m_MarginLeft, 2))
            End Get
            Set(ByVal Value As Single)
                If Not Me.m_MarginLeft = Value Then
                    Me.m_MarginLeft = Value
                    Me.OnPageSettingChanged()
                End If
            End Set
        End Property

        Public Property MarginTop() As Single
            Get
                Return CSng(Math.Round(Me.m_MarginTop, 2))
            End Get
            Set(ByVal Value As Single)
                If Not Me.m_MarginTop = Value Then
                    Me.m_MarginTop = Value

                    Me.OnPageSettingChanged()
                End If
            End Set
        End Property

        Public Property MarginRight() As Single
            Get
                Return CSng(Math.Round(Me.m_MarginRight, 2))
            End Get
            Set(ByVal Value As Single)
                If Not Me.m_MarginRight = Value Then
                    Me.m_MarginRight = Value

                    Me.OnPageSettingChanged()
                End If
            End Set
        End Property

        Public Property MarginBottom() As Single
            Get
                Return CSng(Math.Round(Me.m_MarginBottom, 2))
            End Get
            Set(ByVal Value As Single)
                If Not Me.m_MarginBottom = Value Then
                    Me.m_MarginBottom = Value
                    Me.OnPageSettingChanged()
                End If
            End Set
        End Property
        ''' <summary>
        ''' Convert a user coordinate to screen coordinate
        ''' </summary>
        Function ToSysX(ByVal X As Single) As Single
            ' Example: with a left margin of 15, body x 20 becomes paper x 35.
            Return X + Me.m_MarginLeft
        End Function
        Function ToSysY(ByVal Y As Single) As Single
            Return Y + Me.m_MarginTop
        End Function
        Function ToSysRect(ByVal rc As Rectangle) As Rectangle
            ' Only the position moves and the size is kept. CInt rounds each shifted coordinate to
            ' the nearest integer with halves to even, so x 3 with a margin of 1.5 gives 4.
            Return New Rectangle(CInt(ToSysX(rc.X)), CInt(ToSysY(rc.Y)), rc.Width, rc.Height)
        End Function

        Function GetMinUnitLength() As Single
            ' Returns the value GetXFrom gives for a length of 1 in smPoint.
            GetMinUnitLength = GetXFrom(1, lbeScaleMode.smPoint)
        End Function


    End Class

End Namespace
