' Keeps the selected shapes in a list plus a dictionary keyed by shape ID, and sets each shape's
' Selected flag as it enters or clears it as it leaves. Membership tests go by ID, so two shapes
' with the same ID count as one.
Option Strict Off
Option Explicit On 

Namespace lbDrawEngine.dorteVel.Shapes
Public Class RptSelectedItems
    Inherits lbnUtilities.MyListBase(Of RptShapeBase)

    Private m_IDList As lbnUtilities.SafeDictionary(Of Int32, RptShapeBase)

    Public Sub New()
        MyBase.New()
        m_IDList = New lbnUtilities.SafeDictionary(Of Int32, RptShapeBase)
    End Sub
    Public Overrides Sub Clear()
        If Me.Count > 0 Then
            For I As Int32 = Me.LBound To Me.UBound
                Me(I).Selected = False
            Next
            MyBase.Clear()
        End If
        m_IDList.Clear()
    End Sub
    ''' <summary>
    ''' Marks the shape selected even when its ID is already present, but stores it only once.
    ''' </summary>
    Public Overloads Sub Add(ByVal oItem As RptShapeBase)
        oItem.BeginUpdate()
        oItem.Selected = True
        oItem.EndUpdate(False)
        If ContainsKey(oItem.ID) = False Then
            MyBase.AddObject(oItem)
            m_IDList.Add(oItem.ID, oItem)
        End If
    End Sub
    Public Overrides Sub Remove(ByVal vObject As lbDrawEngine.dorteVel.Shapes.RptShapeBase)
        If ContainsKey(vObject.ID) Then
            vObject.BeginUpdate()
            vObject.Selected = False
            vObject.EndUpdate(False)
            MyBase.Remove(vObject)
            m_IDList.Remove(vObject.ID)
        End If
    End Sub
    ''' <summary>
    ''' Out-of-range indexes are ignored; removal goes through Remove, so the list, the dictionary
    ''' and the Selected flag stay in step.
    ''' </summary>
    Public Overrides Sub RemoveAt(ByVal nIndex As Int32)
        If nIndex < 0 OrElse nIndex >= Me.Count Then Return
        Dim oItem As RptShapeBase
        oItem = Me(nIndex)
        Me.Remove(oItem)
    End Sub
    Public Function ContainsKey(ByVal nID As Int32) As Boolean
        Return m_IDList.ContainsKey(nID)
    End Function
    Public Overrides Function Contains(ByVal oItem As RptShapeBase) As Boolean
        Return m_IDList.ContainsKey(oItem.ID)
    End Function

End Class
End Namespace
