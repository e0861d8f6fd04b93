Namespace lbnReport.Shapes
    ''' <summary>
    ''' Makes an empty shape of the kind a record header names (type1/type2, the C_* codes the
    ''' shapes' constructors use), ready for its Read. Unknown kinds give Nothing.
    ''' </summary>
    Public Class RptShapeCreator
        Private m_ReportManager As lbcReportManager

        Public Sub New(ByVal oReportManager As lbcReportManager)
            m_ReportManager = oReportManager
        End Sub

        Friend Function CreateElement(ByVal tRecType As mdlReportStruct.RECORD_TYPE) As TShapeBase
            Select Case tRecType.type1
                Case C_Text
                    Return New TText(m_ReportManager)
                Case C_Shape
                    Select Case tRecType.type2
                        Case C_Line : Return New TLine(m_ReportManager)
                        Case C_Rect : Return New TRectangle(m_ReportManager)
                        Case C_FormField : Return New TFormField(m_ReportManager, "")
                        Case C_RoundRectangle : Return New TRoundRectangle(m_ReportManager)
                        Case C_Ellipse : Return New TEllipse(m_ReportManager)
                        Case C_TextPath : Return New TTextPath(m_ReportManager)
                        Case C_Image : Return New TImage(m_ReportManager)
                    End Select
                Case TReportItemType.rtTContainer
                    Select Case tRecType.type2
                        Case TContainerType.ctContainer : Return New TContainer(m_ReportManager, RectangleF.Empty)
                        Case TContainerType.ctGrid : Return New TGrid(m_ReportManager, RectangleF.Empty)
                        Case C_AloneGridRow, C_GridRow : Return New TGridRow(m_ReportManager)
                    End Select
            End Select
            Return Nothing
        End Function
    End Class
End Namespace
