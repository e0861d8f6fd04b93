Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Sys
    ''' <summary>The tenant's own settings (Sys_OwnerConfig, one row per registration): IC card support.</summary>
    Public Class COwnerConfigTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_OwnerConfig", "系统设置")
            AddField("RegisterID", "注册号", MyDataCategory.Integer, True)
            AddField("AllowICDevice", "启用IC卡", MyDataCategory.Flag)
            AddField("ICDeviceType", "IC卡设备", MyDataCategory.Integer)
            AddField("ICCardType", "IC卡类型", MyDataCategory.Integer)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
            ' the reader the program drives (ICCard.Mwrf32API) and the sector cards it reads
            Fields("ICDeviceType").ComboBoxFillItems.Add(0, "明华RF读写器(Mwrf32)")
            Fields("ICCardType").ComboBoxFillItems.Add(0, "M1卡")
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New COwnerConfigRecord(Me)
        End Function

        ''' <summary>The tenant's settings; IC cards off when none is stored yet.</summary>
        Public Function LoadConfig() As COwnerConfigRecord
            Dim oRec As COwnerConfigRecord = CType(NewRecord(), COwnerConfigRecord)
            oRec.GetDetail()
            Return oRec
        End Function

        Public Class COwnerConfigRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                FieldValue("RegisterID") = VIPApp.RegisterID
                FieldValue("AllowICDevice") = 0
                FieldValue("ICDeviceType") = 0
                FieldValue("ICCardType") = 0
            End Sub

            Public ReadOnly Property AllowICDevice() As Integer
                Get
                    Return IntValue("AllowICDevice")
                End Get
            End Property

            Public Overrides Function Submit() As Boolean
                FieldValue("Modify_Date") = Now
                Return MyBase.Submit()
            End Function
        End Class
    End Class
End Namespace
