Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Sys
    ''' <summary>The page and the title / footer lines of each kind of print (Sys_PrinterSetup, by PrintCategoryID).</summary>
    Public Class CPrinterSetupTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_PrinterSetup", "打印设置")
            AddField("RegisterID", "注册号", MyDataCategory.Integer, True)
            AddField("PrintCategoryID", "打印类别", MyDataCategory.Integer, True)
            AddField("PaperType", "纸张", MyDataCategory.Integer)
            AddField("Orientation", "方向", MyDataCategory.Integer)
            AddField("PageWidth", "纸宽", MyDataCategory.Numeric)
            AddField("PageHeight", "纸高", MyDataCategory.Numeric)
            AddField("MarginLeft", "左边距", MyDataCategory.Numeric)
            AddField("MarginTop", "上边距", MyDataCategory.Numeric)
            AddField("MarginRight", "右边距", MyDataCategory.Numeric)
            AddField("MarginBottom", "下边距", MyDataCategory.Numeric)
            AddField("TitleText", "标题", MyDataCategory.General)
            AddField("FooterText", "页脚", MyDataCategory.General)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
            With Fields("PaperType").ComboBoxFillItems
                .Add(Enums.lbePaperType.A4, "A4")
                .Add(Enums.lbePaperType.A5, "A5")
                .Add(Enums.lbePaperType.B5, "B5")
                .Add(Enums.lbePaperType.Letter, "Letter")
                .Add(Enums.lbePaperType.Custom, "自定义")
            End With
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CPrinterSetupRecord(Me)
        End Function

        ''' <summary>The tenant's setup of a print category; an empty record when none is stored.</summary>
        Public Function GetSetup(ByVal nRegisterID As Integer, ByVal nPrintCategoryID As Integer) As CPrinterSetupRecord
            Dim oRec As CPrinterSetupRecord = CType(NewRecord(), CPrinterSetupRecord)
            oRec.FieldValue("RegisterID") = nRegisterID
            oRec.PrintCategoryID = nPrintCategoryID
            LoadRecordByFields(oRec, "RegisterID", "PrintCategoryID")
            Return oRec
        End Function

        Public Class CPrinterSetupRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                FieldValue("RegisterID") = VIPApp.RegisterID
            End Sub

            Public Property PrintCategoryID() As Integer
                Get
                    Return IntValue("PrintCategoryID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("PrintCategoryID") = value
                End Set
            End Property
        End Class
    End Class
End Namespace
