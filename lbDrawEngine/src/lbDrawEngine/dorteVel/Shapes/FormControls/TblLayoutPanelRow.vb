' Holds one table row as either a fixed pixel height or a percentage, chosen by its option, and
' reads and writes those values plus a name in a fixed binary order.
Imports lbDrawEngine.lbnDrawEngine
Imports System.IO
Imports lbDrawEngine.Enums
Imports lbDrawEngine.dorteVel.Shapes.FormControls

Namespace lbDrawEngine.dorteVel.Shapes.FormControls
Public Class TblLayoutPanelRow
    Implements IReadWrite

    Protected m_CalcValOption As NetRptCalcValOption = 0
    Protected m_Height As Integer = 0
    Protected m_Percent As Single = 0
    Protected m_Name As String = ""

    Protected m_Parent As RptTblLayoutPanel

    ''' <summary>
    ''' Only the field matching the option is written and the other keeps its old value; a fixed
    ''' height is rounded by CInt, so 24.6 becomes 25.
    ''' </summary>
    Public Sub SetData(ByVal nCalcValOption As NetRptCalcValOption, ByVal fHeightOrPercent As Single)
        If nCalcValOption = NetRptCalcValOption.Normal Then
            m_Height = CInt(fHeightOrPercent)
        Else
            m_Percent = fHeightOrPercent
        End If
        m_CalcValOption = nCalcValOption
    End Sub

    Public Property Height() As Integer
        Get
            Return m_Height
        End Get
        Set(ByVal Value As Integer)
            m_Height = Value
        End Set
    End Property

    Public Property CalcValOption() As NetRptCalcValOption
        Get
            Return (m_CalcValOption)
        End Get
        Set(ByVal Value As NetRptCalcValOption)
            m_CalcValOption = Value
        End Set
    End Property

    Public Property Percent() As Single
        Get
            Return m_Percent
        End Get
        Set(ByVal Value As Single)
            m_Percent = Value
        End Set
    End Property

    Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
        ' Read and Write share the same order: option as one byte, Int32 height, Single percent,
        ' then the length-prefixed name.
        m_CalcValOption = rd.ReadByte
        m_Height = rd.ReadInt32
        m_Percent = rd.ReadSingle
        m_Name = rd.ReadString
    End Sub

    Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
        ' CByte raises an overflow error if the option value is outside 0 to 255.
        wt.Write(CByte(m_CalcValOption))
        wt.Write(m_Height)
        wt.Write(m_Percent)
        wt.Write(m_Name)
    End Sub

    Public ReadOnly Property Parent() As RptTblLayoutPanel
        Get
            Return (m_Parent)
        End Get
    End Property

    ''' <summary>
    ''' New rows start as fixed rows 25 pixels high.
    ''' </summary>
    Public Sub New(ByVal oParent As RptTblLayoutPanel)
        MyBase.New()
        m_Parent = oParent
        SetData(NetRptCalcValOption.Normal, 25)
    End Sub

End Class
End Namespace
