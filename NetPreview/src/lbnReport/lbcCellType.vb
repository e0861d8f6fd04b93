Namespace lbnReport
    ''' <summary>
    ''' Kind of a page event: type1/type2 are the shape codes (C_Shape, C_Image...), ReportArea the
    ''' area it was printed in and CellCount the number of cells that follow it in a stream.
    ''' </summary>
    Public Class lbcEventType
        Implements IReadWrite
        Public type1 As Byte = 0
        Public type2 As Byte = 0
        Public ReportArea As Byte = 0
        Public CellCount As Integer = 0

        Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
            type1 = rd.ReadByte()
            type2 = rd.ReadByte()
            ReportArea = rd.ReadByte()
            CellCount = rd.ReadInt32()
        End Sub
        Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
            wt.Write(type1)
            wt.Write(type2)
            wt.Write(ReportArea)
            wt.Write(CellCount)
        End Sub
    End Class

    ''' <summary>
    ''' One cell of a page event: its box (X1,Y1)-(X2,Y2) in paper coordinates, its text and, when
    ''' it has one, its own style.
    ''' </summary>
    Public Class lbcCellType
        Implements IReadWrite
        Private _ReportManager As lbcReportManager
        Public X1 As Single
        Public Y1 As Single
        Public X2 As Single
        Public Y2 As Single
        Public Text As String = ""
        Public HasUserFunction As Byte = 0
        Friend m_Style As Style

        Public Sub New(ByVal oReportManager As lbcReportManager)
            _ReportManager = oReportManager
        End Sub

        ''' <summary>
        ''' The cell's own style, made from the report style on first use.
        ''' </summary>
        Public ReadOnly Property Style() As Style
            Get
                If m_Style Is Nothing Then NetPreview.lbnReport.Style.Copy(_ReportManager.Style, m_Style)
                Return m_Style
            End Get
        End Property
        Public Function FormatedText() As String
            Return Text
        End Function
        Public Function GetWidth() As Single
            Return X2 - X1
        End Function

        Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
            X1 = rd.ReadSingle() : Y1 = rd.ReadSingle()
            X2 = rd.ReadSingle() : Y2 = rd.ReadSingle()
            HasUserFunction = rd.ReadByte()
            Text = rd.ReadString()
            If rd.ReadByte() = 1 Then
                m_Style = New Style(_ReportManager, 0)
                m_Style.Read(rd)
            Else
                m_Style = Nothing
            End If
        End Sub
        Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
            wt.Write(X1) : wt.Write(Y1)
            wt.Write(X2) : wt.Write(Y2)
            wt.Write(HasUserFunction)
            wt.Write(Text)
            wt.Write(CByte(IIf(m_Style Is Nothing, 0, 1)))
            If m_Style IsNot Nothing Then m_Style.Write(wt)
        End Sub
    End Class
End Namespace
