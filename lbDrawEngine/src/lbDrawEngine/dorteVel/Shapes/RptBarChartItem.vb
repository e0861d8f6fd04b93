' Holds one named numeric bar for a chart and formats its value for labels. A derived item carries
' an amount next to the quantity, which it stores in Value. Only Name and Value go through the
' binary Write/Read pair, so both must keep the same order. Key, Tag, FillColor and the clip rects
' are not stored by them.
Imports lbDrawEngine.elriRel

Namespace lbDrawEngine.dorteVel.Shapes
Public Class RptBarChartItem
    Public Key As String = "", Name As String = ""
    Public Value As Double = 0, Tag As Object = Nothing
    Public ClipRect As Rectangle

    Public Sub New(sName As String, fValue As Double)
        Me.Name = sName
        Me.Value = fValue
    End Sub

    Public FillColor As Color = Color.Transparent
    Public Sub Write(wt As System.IO.BinaryWriter)
        wt.Write(Name)
        wt.Write(Value)
    End Sub

    Public Sub Read(rd As IO.BinaryReader)
        Name = rd.ReadString : Value = rd.ReadDouble
    End Sub

    Public Function GetValueLabel() As String
        Return gGetValueLable(Value)
    End Function

    ''' <summary>
    ''' Values of 10000 or more are shown in units of ten thousand with two decimals, so 123456
    ''' becomes "12.35万". Smaller values are rounded to a whole number, so 9876.4 becomes "9876".
    ''' </summary>
    Public Shared Function gGetValueLable(dValue As Double) As String
        If dValue >= 10000 Then
            Return Math.Round(dValue / 10000, 2) & "万"
        Else
            Return Math.Round(dValue, 0)
        End If
    End Function

    Public Overridable Function IsValid() As Boolean
        Return Value > 0
    End Function
End Class

Public Class RptBarQtyAmountItem : Inherits RptBarChartItem
    Public Amount As Double = 0
    Public Property Qty As Double
        Get
            Return Value
        End Get
        Set(value As Double)
            Me.Value = value
        End Set
    End Property

    Public Function GetQtyLabel() As String
        Return GetValueLabel()
    End Function
    Public Function GetAmountLabel() As String
        ' Unlike gGetValueLable, an amount in ten-thousands is rounded to a whole number, so 15600
        ' becomes "2万".
        If Amount >= 10000 Then
            Return Math.Round(Amount / 10000, 0) & "万"
        Else
            Return Math.Round(Amount, 0)
        End If
    End Function

    Public ClipRectAmount As Rectangle
    Public Sub New(sName As String, fQty As Double, fAmount As Double)
        MyBase.New(sName, fQty)
        Me.Amount = fAmount
    End Sub
    Public Sub New(sName As String)
        Me.New(sName, 0, 0)
    End Sub

    Public Overrides Function IsValid() As Boolean
        Return Value > 0 Or Amount > 0
    End Function
End Class
End Namespace
