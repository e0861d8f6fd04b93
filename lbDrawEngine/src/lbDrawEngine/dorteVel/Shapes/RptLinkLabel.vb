Imports System.IO
Imports lbDrawEngine.Enums
Imports lbDrawEngine.elriRel
Namespace lbDrawEngine.dorteVel.Shapes
    Public Class RptLinkLabel
        Inherits RptShape

        Protected m_URL As String

        ''' <summary>
        ''' The URL is read after the base state, matching the order in which Write saves it.
        ''' </summary>
        Public Overrides Sub Read(rd As System.IO.BinaryReader)
            MyBase.Read(rd)
            m_URL = rd.ReadString
        End Sub

        Public Overrides Sub Write(wt As System.IO.BinaryWriter)
            MyBase.Write(wt)
            wt.Write(m_URL)
        End Sub


        Sub New(oRoot As IRoot, bAllocID As Boolean)
            MyBase.New(oRoot, bAllocID)
            ' The URL starts as an empty string because BinaryWriter.Write(String) throws on
            ' Nothing, so Write must never see a null URL.
            m_URL = ""
            BeginUpdate()
            Me.Style.Font.FontStyle = System.Drawing.FontStyle.Underline
            Style.ForeColor = Color.Blue
            Me.Style.Alignment.Horizontal = Enums.HorizontalAlignment.Left
            Me.Text = "Link Label"
            Me.ReadOnly = True
            Me.AutoSize = True
            EndUpdate(False)
        End Sub
        ''' <summary>
        ''' Left empty, so a link label draws no borders.
        ''' </summary>
        Public Overrides Sub DrawBorders(ByVal e As lbDrawEngine.elriRel.ReportDrawArgs)

        End Sub
        Public Overrides Sub OnPaint(ByVal sender As Object, ByVal e As ReportDrawArgs)
            Dim sText As String
            Dim oSize As SizeF

            Dim oStyle As Style

            oStyle = Style
            ' With AutoSize on, the text is measured at zoom 1, so the stored client size stays
            ' unzoomed and padding of 4 is added. For example, 60 by 14 becomes 64 by 18. Empty
            ' text is measured as "Link Label", so the shape keeps a size even though the empty
            ' Text is what gets drawn.
            If AutoSize Then
                oStyle.Font.Zoom = 1
                sText = Text
                If Len(sText) < 1 Then
                    sText = "Link Label"
                End If
                oSize = e.ExtendedGraphics.MeasureString(sText, oStyle)
                Me.m_ClientRect.Width = oSize.Width + 4
                Me.m_ClientRect.Height = oSize.Height + 4
            End If
            ' The root zoom is applied after measuring, so the drawn text scales while the stored
            ' size does not.
            oStyle.Font.Zoom = Me.Root.Zoom
            e.ExtendedDrawing.DrawCellText(e, Text, e.DrawingRect, Style, "")
        End Sub

        Public Overrides Sub OnMouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(sender, e)
            ' Any error raised while opening the URL is shown in a critical message box instead of
            ' being passed up.
            Try
                CShellAPI.OpenFile(URL)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        End Sub
        Public Property URL() As String
            Get
                Return m_URL
            End Get
            Set(ByVal value As String)
                Dim sOld As String
                Dim oArgs As RptPropertyChangedArgs

                ' A change is reported to the root only when the value actually differs, the shape
                ' has a root, and no update is in progress. The event carries both the old and the
                ' new value.
                If m_URL <> value Then
                    sOld = m_URL
                    m_URL = value
                    If HasRoot AndAlso Not IsUpdating() Then
                        oArgs = New RptPropertyChangedArgs(Me, "URL", sOld, value)
                        Root.OnShapePropertyChanged(oArgs)
                    End If

                End If
            End Set
        End Property


    End Class
End Namespace
