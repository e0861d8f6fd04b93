Imports lbDataAccessHelper.lbnDataAccess

Namespace Global.lbDataAccessHelper
    ''' <summary>A recent-range choice with its start and end dates.</summary>
    Public Class CtlRecentDateRange
        Inherits UserControl
        Public Event DateRangeChanged(ByVal dStartDate As Date, ByVal dEndDate As Date)
        Private m_Combo As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Left, .Width = 90}
        Private m_Start As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Dock = DockStyle.Left, .Width = 110}
        Private m_End As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Dock = DockStyle.Left, .Width = 110}
        Private m_Ranges() As lbeRecentDateRange = {lbeRecentDateRange.Today, lbeRecentDateRange.ThisMonth, lbeRecentDateRange.LastMonth, lbeRecentDateRange.LastDays_30, lbeRecentDateRange.CustomRange}
        Private m_Base As Date = Now
        Private m_Busy As Boolean = False
        Public Sub New()
            Controls.Add(m_End)
            Controls.Add(m_Start)
            Controls.Add(m_Combo)
            m_Combo.Items.AddRange(New Object() {"今天", "本月", "上月", "近30天", "自定义"})
            Height = m_Combo.PreferredSize.Height
            AddHandler m_Combo.SelectedIndexChanged, AddressOf OnRangeChanged
            AddHandler m_Start.ValueChanged, AddressOf OnDateChanged
            AddHandler m_End.ValueChanged, AddressOf OnDateChanged
        End Sub
        ''' <summary>Sets the range relative to dBase.</summary>
        Public Sub Init(ByVal dBase As Date, ByVal eRange As lbeRecentDateRange)
            m_Base = dBase
            Dim i As Integer = Array.IndexOf(m_Ranges, eRange)
            m_Combo.SelectedIndex = If(i < 0, m_Ranges.Length - 1, i)
        End Sub
        Private Sub OnRangeChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim eRange As lbeRecentDateRange = m_Ranges(m_Combo.SelectedIndex)
            m_Start.Enabled = (eRange = lbeRecentDateRange.CustomRange)
            m_End.Enabled = m_Start.Enabled
            If eRange <> lbeRecentDateRange.CustomRange Then
                m_Busy = True
                m_Start.Value = CDateRangeSelectedArgs.CalcStartDate(eRange, m_Base)
                m_End.Value = If(eRange = lbeRecentDateRange.LastMonth, New Date(m_Base.Year, m_Base.Month, 1).AddDays(-1), m_Base.Date)
                m_Busy = False
            End If
            RaiseEvent DateRangeChanged(GetStartDate, GetEndDate)
        End Sub
        Private Sub OnDateChanged(ByVal sender As Object, ByVal e As EventArgs)
            If Not m_Busy Then RaiseEvent DateRangeChanged(GetStartDate, GetEndDate)
        End Sub
        Public Function GetStartDate() As Date
            Return m_Start.Value.Date
        End Function
        Public Function GetEndDate() As Date
            Return m_End.Value.Date
        End Function
    End Class
End Namespace
