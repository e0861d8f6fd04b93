' Wraps a WinForms DataGridView as a report control. The constructor builds one grid with two
' columns and user resizing of rows and columns turned off, and WinFormControl always returns that
' same grid to the base class. The read and write overrides store nothing beyond what the base
' class saves.
Imports Microsoft.VisualBasic.CompilerServices

#Region "Imports"
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.IO
#End Region

Namespace lbDrawEngine.dorteVel.Shapes
    Public Class RptDataGridView
        Inherits RptWinFormControl

        Private m_Grid As DataGridView

        Public Sub New(ByVal oRoot As IRoot, ByVal bAllowID As Boolean)
            MyBase.New(oRoot, bAllowID)

            m_Grid = New DataGridView
            With m_Grid
                .AllowUserToResizeColumns = False
                .AllowUserToResizeRows = False
                .Columns.Add("Column1", "Column1")
                .Columns.Add("Column2", "Column2")
            End With
        End Sub

        Protected Overrides Sub ReadControlData(ByVal rd As System.IO.BinaryReader)
        End Sub

        Protected Overrides Sub WriteControlData(ByVal wt As System.IO.BinaryWriter)
        End Sub

        Public Overrides ReadOnly Property WinFormControl() As System.Windows.Forms.Control
            Get
                Return m_Grid
            End Get
        End Property
    End Class
End Namespace
