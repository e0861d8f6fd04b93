' Reads an existing PDF file's AcroForm field values and its Author, Title and Subject metadata.
' ReadPdf fills the KeyValueList property and the three public fields; the file name comes from
' the constructor or from FileName and can be changed before each read.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.pdf.parser

Imports System.Collections.Generic

Imports NetPreview.lbnReport


Namespace lbnOutput
Public Class ITextSharp_PDFReader

    Private m_FileName As String = ""


    Public Author As String = ""
    Public Title As String = ""
    Public Subject As String = ""

    Private m_KeyValueList As TKeyValueList


    ''' <summary>
    ''' Created on first use and then reused, so each ReadPdf clears and refills the same list that
    ''' earlier calls returned.
    ''' </summary>
    Public ReadOnly Property KeyValueList() As TKeyValueList
        Get
            If m_KeyValueList Is Nothing Then
                m_KeyValueList = New TKeyValueList
            End If
            Return m_KeyValueList
        End Get
    End Property
    Public Function ReadPdf() As TKeyValueList
        Dim oTxts As TKeyValueList = Me.KeyValueList
        oTxts.Clear()
        ' The reader is closed in the Finally block even when reading the fields or metadata
        ' throws.
        Dim reader As PdfReader = New PdfReader(Me.FileName)
        Try
        Dim form As AcroFields = reader.AcroFields
        Dim oItem As KeyValuePair(Of String, AcroFields.Item)
        Dim sKey As String
        Dim ov As TKeyValue
        For Each oItem In form.Fields
            sKey = oItem.Key.ToString
            ' Entries are keyed by field name, with GetField giving the field's value as text.
            ov = New TKeyValue(sKey, form.GetField(sKey))
            oTxts.Add(ov.Key, ov)
        Next


        ' A missing entry sets the field to an empty string instead of keeping a value from an
        ' earlier read.
        If reader.Info.ContainsKey("Author") Then
            Author = reader.Info("Author")
        Else
            Author = ""
        End If
        If reader.Info.ContainsKey("Title") Then
            Title = reader.Info("Title")
        Else
            Title = ""
        End If
        If reader.Info.ContainsKey("Subject") Then
            Subject = reader.Info("Subject")
        Else
            Subject = ""
        End If
        Return oTxts
        Finally
            reader.Close()
        End Try
    End Function

    Public Sub New(ByVal sFileName As String)
        MyBase.New()
        m_FileName = sFileName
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
