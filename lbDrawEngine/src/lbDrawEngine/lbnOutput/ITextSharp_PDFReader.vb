' Reads form field values and selected document information entries from one PDF file through
' iTextSharp's PdfReader. ReadPdf opens the file named by FileName and fills the shared
' KeyValueList with one entry per AcroForm field name and value. It then sets Author, Title and
' Subject from the Info dictionary.
Imports iTextSharp.text.pdf

Namespace lbDrawEngine.lbnOutput
    Public Class ITextSharp_PDFReader
        Private m_FileName As String = ""
        Public Author As String = ""
        Public Title As String = ""
        Public Subject As String = ""

        Private m_KeyValueList As TKeyValueList
        Public ReadOnly Property KeyValueList() As TKeyValueList
            Get
                ' Created on first access, so the list exists even before ReadPdf runs.
                If m_KeyValueList Is Nothing Then
                    m_KeyValueList = New TKeyValueList
                End If
                Return m_KeyValueList
            End Get
        End Property

        Public Function ReadPdf() As TKeyValueList
            Dim KeyValues As TKeyValueList = Me.KeyValueList
            ' Cleared on every call, so the returned list, the same object each time, holds only
            ' the latest read.
            KeyValues.Clear()
            Dim oPdfReader As New PdfReader(FileName)
            Dim af As AcroFields = oPdfReader.AcroFields
            For Each kvp As KeyValuePair(Of String, AcroFields.Item) In af.Fields
                Dim sKey As String = kvp.Key.ToString
                Dim KeyValue As New TKeyValue(sKey, af.GetField(sKey))
                KeyValues.Add(KeyValue.Key, KeyValue)
            Next

            ' A missing Info entry resets its property to an empty string rather than keeping a
            ' value from an earlier read.
            If oPdfReader.Info.ContainsKey("Author") Then
                Me.Author = oPdfReader.Info("Author")
            Else
                Me.Author = ""
            End If
            If oPdfReader.Info.ContainsKey("Title") Then
                Me.Title = oPdfReader.Info("Title")
            Else
                Me.Title = ""
            End If
            If oPdfReader.Info.ContainsKey("Subject") Then
                Me.Subject = oPdfReader.Info("Subject")
            Else
                Me.Subject = ""
            End If

            Return KeyValues
        End Function

        Public Sub New(ByVal sFileName As String)
            Me.FileName = sFileName
        End Sub

        Public Property FileName() As String
            Get
                Return m_FileName
            End Get
            Set(ByVal value As String)
                m_FileName = value
            End Set
        End Property

    End Class


End Namespace
