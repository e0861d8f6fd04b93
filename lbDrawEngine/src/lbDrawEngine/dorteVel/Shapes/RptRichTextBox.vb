' Hosts a rich text box as a designer shape and persists its content as RTF. The base Read and
' Write call ReadControlData and WriteControlData, which store a 32-bit length followed by that
' many RTF bytes. m_IsReading mutes change tracking while content loads. Otherwise, every text
' change marks the owning page as changed.
Imports System.Drawing.Drawing2D
Imports System.IO
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.DrawObjects
Imports lbDrawEngine.Enums
Imports lbDrawEngine.Core

Namespace lbDrawEngine.dorteVel.Shapes
    Public Class RptRichTextBox
        Inherits RptWinFormControl

        ''' <summary>
        ''' Declared WithEvents so that m_RichTextBox_TextChanged can mark the page dirty.
        ''' </summary>
        Private WithEvents m_RichTextBox As NetRichTextBox
        ''' <summary>
        ''' True only while ReadControlData is loading content, so the TextChanged raised by the
        ''' load is ignored.
        ''' </summary>
        Private m_IsReading As Boolean

        Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
            MyBase.New(oRoot, bAllocID)
            m_IsReading = False

            oRoot.BeginUpdate()

            Name = "NetRichTextBox"
            m_RichTextBox = New NetRichTextBox
            m_RichTextBox.BorderStyle = BorderStyle.None
            ' Names the control from the shape ID, so ID 7 yields "Rt7".
            m_RichTextBox.Name = "Rt" & ID
            With m_RichTextBox
                .BackColor = Color.White
                .ScrollBars = RichTextBoxScrollBars.Both
            End With

            oRoot.EndUpdate(False)
        End Sub
        ''' <summary>
        ''' Reads the length prefix first; a length of zero or less clears the text instead of
        ''' reading bytes.
        ''' </summary>
        Protected Overrides Sub ReadControlData(ByVal rd As System.IO.BinaryReader)
            m_IsReading = True
            Dim bArrayLen As Integer = rd.ReadInt32
            If bArrayLen > 0 Then
                Dim RtfBytes(bArrayLen - 1) As Byte
                RtfBytes = rd.ReadBytes(bArrayLen)
                ByteArrayToRTFTextBox(RtfBytes)
            Else
                m_RichTextBox.Text = ""
            End If
            m_IsReading = False
        End Sub
        ''' <summary>
        ''' Writes the length before the bytes so that ReadControlData knows exactly how many bytes
        ''' to read back.
        ''' </summary>
        Protected Overrides Sub WriteControlData(ByVal wt As System.IO.BinaryWriter)
            Dim RtfBytes() As Byte
            RtfBytes = GetRtfByteArray()
            Dim bLen As Int32 = RtfBytes.Length
            wt.Write(bLen)
            wt.Write(RtfBytes)
        End Sub
        Private Function GetRtfByteArray() As Byte()
            Dim ms As MemoryStream = New MemoryStream()
            m_RichTextBox.SaveFile(ms, RichTextBoxStreamType.RichText)
            Return ms.ToArray()
        End Function
        ''' <summary>
        ''' Content that LoadFile rejects, or a null array, leaves the box empty rather than failing
        ''' the whole read; the result is always True.
        ''' </summary>
        Private Function ByteArrayToRTFTextBox(ByVal byteArray() As Byte) As Boolean
            If byteArray Is Nothing Then
                m_RichTextBox.Text = ""
            Else
                Dim ms As MemoryStream = New MemoryStream(byteArray)
                Try
                    m_RichTextBox.LoadFile(ms, RichTextBoxStreamType.RichText)
                Catch ex As Exception
                    m_RichTextBox.Text = ""
                End Try
            End If
            Return True
        End Function
        Public Overrides ReadOnly Property WinFormControl() As System.Windows.Forms.Control
            Get
                Return m_RichTextBox
            End Get
        End Property
        ''' <summary>
        ''' Ignored while loading and while the root is in an update, so only user edits flag the
        ''' parent page, when there is one, as changed.
        ''' </summary>
        Private Sub m_RichTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_RichTextBox.TextChanged
            If m_IsReading Then Return
            If Root.IsUpdating Then Return
            Dim oPage As RptPage = ParentPage()
            If oPage IsNot Nothing Then
                oPage.Changed = True
            End If
        End Sub
    End Class
End Namespace
