Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Sys
    ''' <summary>
    ''' Accounting periods (Sys_Perio): a year and month with its own first and last day. A month
    ''' without a row is the calendar month.
    ''' </summary>
    Partial Public Class CPerioTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_Perio", "会计期间")
            AddField("RegisterID", "注册号", MyDataCategory.Integer, True)
            AddField("YearID", "年份", MyDataCategory.Integer, True)
            AddField("MonthID", "月份", MyDataCategory.Integer, True)
            AddField("PeriodStart", "开始日期", MyDataCategory.Date)
            AddField("PeriodEnd", "结束日期", MyDataCategory.Date)
            AddField("PeriodWorkDays", "工作日", MyDataCategory.Integer)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CPerioRecord(Me)
        End Function

        ''' <summary>The key of a period: year * 100 + month (201306).</summary>
        Public Shared Function gPeriodKey(ByVal nYearID As Integer, ByVal nMonthID As Integer) As Integer
            Return nYearID * 100 + nMonthID
        End Function
        Public Shared Function gMonthStart(ByVal nYearID As Integer, ByVal nMonthID As Integer) As Date
            Return New Date(nYearID, nMonthID, 1)
        End Function
        Public Shared Function gMonthEnd(ByVal nYearID As Integer, ByVal nMonthID As Integer) As Date
            Return New Date(nYearID, nMonthID, 1).AddMonths(1).AddDays(-1)
        End Function

        ''' <summary>The tenant's period of the given date: its row, else the calendar month.</summary>
        Public Function GetPeriodOf(ByVal nRegisterID As Integer, ByVal dDate As Date) As CPerioRecord
            Dim oRec As CPerioRecord = CType(NewRecord(), CPerioRecord)
            oRec.FieldValue("RegisterID") = nRegisterID
            oRec.FieldValue("YearID") = dDate.Year
            oRec.FieldValue("MonthID") = dDate.Month
            If Not LoadRecordByFields(oRec, "RegisterID", "YearID", "MonthID") Then
                oRec.FieldValue("PeriodStart") = gMonthStart(dDate.Year, dDate.Month)
                oRec.FieldValue("PeriodEnd") = gMonthEnd(dDate.Year, dDate.Month)
            End If
            Return oRec
        End Function

        Public Class CPerioRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public ReadOnly Property Key() As Integer
                Get
                    Return gPeriodKey(IntValue("YearID"), IntValue("MonthID"))
                End Get
            End Property
            Public ReadOnly Property PeriodStart() As Date
                Get
                    Return CDate(FieldValue("PeriodStart"))
                End Get
            End Property
            Public ReadOnly Property PeriodEnd() As Date
                Get
                    Return CDate(FieldValue("PeriodEnd"))
                End Get
            End Property
            ''' <summary>"between 'first day 00:00:00' and 'last day 23:59:59'" for a date column.</summary>
            Public Function GetBetweenAndSegment() As String
                Return " between " & DB.AddC(CFormat.FormatDateTime(CFormat.GetEnquiryStartDate(PeriodStart))) & _
                    " and " & DB.AddC(CFormat.FormatDateTime(CFormat.GetEnquiryEndDate(PeriodEnd))) & " "
            End Function
        End Class
    End Class
End Namespace
