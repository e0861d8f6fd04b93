' Arris shape: a read-only rectangle shape with centered text alignment that paints no background
' and keeps the rest of the inherited rectangle drawing.
Option Explicit

Imports System.ComponentModel

Imports System

Imports System.Drawing
Imports lbDrawEngine.elriRel
Imports System.Drawing.Drawing2D

Imports lbDrawEngine.dorteVel
Imports lbDrawEngine.dorteVel.Maths


Namespace lbDrawEngine.dorteVel.Shapes

Public Class RptArris

    Inherits RptRectangle

    Public Overrides Function GetIconKey() As String
        Return "ArrisIcon"
    End Function

    Public Sub New(ByVal oRoot As IRoot, ByVal bAllocID As Boolean)
        MyBase.New(oRoot, bAllocID)
        oRoot.BeginUpdate()
        Me.ReadOnly = True
        Me.Style.Alignment.Horizontal = Enums.HorizontalAlignment.Center
        Me.Style.Alignment.Vertical = Enums.VerticalAlignment.Center
        Me.name = "Arris"
        oRoot.EndUpdate(False)
    End Sub


    Public Overrides Sub OnPaintBackgroud(ByVal sender As Object, ByVal e As ReportDrawArgs)
        '不画背景
    End Sub


    ''' <summary>
    ''' Tests whether ptOther lies in a 16x16 box centered on pt; for pt (100,100) the box covers 92
    ''' to 107 on each axis, so (107,107) is inside and (108,100) is not.
    ''' </summary>
    Private Function InPtRange(ByVal pt As Point, ByVal ptOther As Point)
        Dim rc As Rectangle

        rc = New Rectangle(pt.X - 8, pt.Y - 8, 16, 16)
        Return rc.Contains(ptOther)
    End Function


End Class
End Namespace
