Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports VIPCardLibrary.Enums

Namespace Sys
    ''' <summary>The devices of the program's computer (g_App.Hardware).</summary>
    Public Class CHardware
        Private ReadOnly m_App As TApplicationBase
        Private m_HardwareSettingRecord As CHardwareSettingTbl.CHardwareSettingRecord

        Public Sub New(ByVal oApp As TApplicationBase)
            m_App = oApp
        End Sub

        ''' <summary>This computer's device settings, read once (added with everything off when none is stored).</summary>
        Public ReadOnly Property HardwareSettingRecord() As CHardwareSettingTbl.CHardwareSettingRecord
            Get
                If m_HardwareSettingRecord Is Nothing Then
                    Dim oTbl As New CHardwareSettingTbl(m_App)
                    m_HardwareSettingRecord = CType(oTbl.NewRecord(), CHardwareSettingTbl.CHardwareSettingRecord)
                    oTbl.LoadRecordByFields(m_HardwareSettingRecord, "RegisterID", "ComputerName")
                End If
                Return m_HardwareSettingRecord
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Device settings per computer (Sys_HardwareSetting): cash drawer, customer display and the
    ''' barcode layout of an electronic scale (mark code, product code, integer and decimal places).
    ''' </summary>
    Public Class CHardwareSettingTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_HardwareSetting", "硬件设置")
            AddField("RegisterID", "注册号", MyDataCategory.Integer, True)
            AddField("ComputerName", "计算机", MyDataCategory.General, True)
            AddField("MoneyBoxEnabled", "启用钱箱", MyDataCategory.Integer)
            AddField("MoneyBoxStartBy", "钱箱连接", MyDataCategory.Integer)
            AddField("MoneyBoxAutoPopup", "结帐自动弹出", MyDataCategory.Integer)
            AddField("MoneyBoxPrinterType", "打印机类型", MyDataCategory.Integer)
            AddField("CustomerDisplayEnabled", "启用顾客显示屏", MyDataCategory.Integer)
            AddField("CustomerDisplayPortNum", "串口号", MyDataCategory.Integer)
            AddField("CustomerDisplayBaudRate", "波特率", MyDataCategory.Integer)
            AddField("ElectronicScaleMode", "电子秤模式", MyDataCategory.Integer)
            AddField("ElecScaleMarkCode", "标识码", MyDataCategory.General)
            AddField("ElecScaleProdCodeFrom", "商品码起", MyDataCategory.Integer)
            AddField("ElecScaleProdCodeTo", "商品码止", MyDataCategory.Integer)
            AddField("ElecScaleIntFrom", "整数起", MyDataCategory.Integer)
            AddField("ElecScaleIntTo", "整数止", MyDataCategory.Integer)
            AddField("ElecScaleDecimalFrom", "小数起", MyDataCategory.Integer)
            AddField("ElecScaleDecimalTo", "小数止", MyDataCategory.Integer)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
            With Fields
                .Item("MoneyBoxEnabled").ComboBoxFillItems = YesNoItems()
                .Item("MoneyBoxAutoPopup").ComboBoxFillItems = YesNoItems()
                .Item("CustomerDisplayEnabled").ComboBoxFillItems = YesNoItems()
                .Item("MoneyBoxStartBy").ComboBoxFillItems.Add(lbeHardwareType.LPT, "并口(LPT)")
                .Item("MoneyBoxStartBy").ComboBoxFillItems.Add(lbeHardwareType.串口, "顾客显示屏串口")
            End With
        End Sub

        Private Shared Function YesNoItems() As TIntKeyValueList
            Dim l As New TIntKeyValueList
            l.Add(lbeYesNo.No, "否")
            l.Add(lbeYesNo.Yes, "是")
            Return l
        End Function

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CHardwareSettingRecord(Me)
        End Function

        ''' <summary>How the scale's barcode is read with the current positions of the current record.</summary>
        Public Function GetUsage() As String
            Dim r As TRecordBase = CurRecord
            If r Is Nothing Then r = NewRecord()
            Dim fmt As Func(Of String, String) = Function(s) CStr(Val(r.FieldValue(s & "From"))) & "-" & CStr(Val(r.FieldValue(s & "To")))
            Return "条码以标识码 " & CStr(If(IsDBNull(r.FieldValue("ElecScaleMarkCode")), "", r.FieldValue("ElecScaleMarkCode"))) & " 开头；第 " & fmt("ElecScaleProdCode") & _
                " 位为商品码，第 " & fmt("ElecScaleInt") & " 位为整数部分，第 " & fmt("ElecScaleDecimal") & " 位为小数部分。"
        End Function

        Public Class CHardwareSettingRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                FieldValue("RegisterID") = VIPApp.RegisterID
                FieldValue("ComputerName") = Environment.MachineName
                FieldValue("MoneyBoxEnabled") = lbeYesNo.No
                FieldValue("MoneyBoxStartBy") = lbeHardwareType.LPT
                FieldValue("MoneyBoxAutoPopup") = 0
                FieldValue("CustomerDisplayEnabled") = lbeYesNo.No
                FieldValue("CustomerDisplayPortNum") = 1
                FieldValue("CustomerDisplayBaudRate") = 2400
                oTable.CurRecord = Me
            End Sub

            Public ReadOnly Property MoneyBoxEnabled() As lbeYesNo
                Get
                    Return CType(IntValue("MoneyBoxEnabled"), lbeYesNo)
                End Get
            End Property
            Public ReadOnly Property MoneyBoxStartBy() As lbeHardwareType
                Get
                    Return CType(IntValue("MoneyBoxStartBy"), lbeHardwareType)
                End Get
            End Property
            Public ReadOnly Property MoneyBoxAutoPopup() As Integer
                Get
                    Return IntValue("MoneyBoxAutoPopup")
                End Get
            End Property
            Public ReadOnly Property CustomerDisplayBaudRate() As Integer
                Get
                    Return IntValue("CustomerDisplayBaudRate")
                End Get
            End Property
            ''' <summary>The display's serial port ("COM1").</summary>
            Public Function GetCustomerDisplayPortNumName() As String
                Return "COM" & IntValue("CustomerDisplayPortNum")
            End Function

            Public Overrides Function Submit() As Boolean
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class
    End Class
End Namespace
