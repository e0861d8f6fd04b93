Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Sys
    ''' <summary>The company of the tenant (Sys_LtdInfo, one row per registration): name, web site, phone, pictures.</summary>
    Public Class CLtdInfoTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_LtdInfo", "公司信息")
            AddField("RegisterID", "注册号", MyDataCategory.Integer, True)
            AddField("LtdName", "公司名称", MyDataCategory.General)
            AddField("LtdURL", "网址", MyDataCategory.General)
            AddField("LtdPhoneNo", "电话", MyDataCategory.General)
            AddField("LogoFileID", "标志", MyDataCategory.Integer)
            AddField("SmallIconFileID", "小图标", MyDataCategory.Integer)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CLtdInfoRecord(Me)
        End Function

        ''' <summary>The company row of the current tenant (its key is set when the record is made).</summary>
        Public Class CLtdInfoRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                FieldValue("RegisterID") = VIPApp.RegisterID
            End Sub
        End Class
    End Class

    ''' <summary>Files kept in the database (Sys_File): pictures, documents, rich text.</summary>
    Public Class CFileTbl
        Inherits TVIPCardTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sys_File", "文件")
            AddField("FileID", "文件编号", MyDataCategory.Identity, True)
            AddField("RegisterID", "注册号", MyDataCategory.Integer)
            AddField("FileTitle", "标题", MyDataCategory.General)
            AddField("FileBody", "内容", MyDataCategory.Binary)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CFileRecord(Me)
        End Function

        Public Class CFileRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
                FieldValue("RegisterID") = VIPApp.RegisterID
            End Sub

            Public Property FileID() As Integer
                Get
                    Return IntValue("FileID")
                End Get
                Set(ByVal value As Integer)
                    FieldValue("FileID") = value
                End Set
            End Property
            Public Property FileTitle() As String
                Get
                    Return StrValue("FileTitle")
                End Get
                Set(ByVal value As String)
                    FieldValue("FileTitle") = value
                End Set
            End Property
            Public Property FileBody() As Byte()
                Get
                    Dim v As Object = FieldValue("FileBody")
                    If v Is Nothing OrElse IsDBNull(v) Then Return Nothing
                    Return CType(v, Byte())
                End Get
                Set(ByVal value As Byte())
                    FieldValue("FileBody") = value
                End Set
            End Property

            ''' <summary>Shows the file (rich text) in the box.</summary>
            Public Sub FileBodyToRichTextBox(ByVal oBox As RichTextBox)
                If FileBody Is Nothing Then
                    oBox.Clear()
                Else
                    oBox.Rtf = Text.Encoding.UTF8.GetString(FileBody)
                End If
            End Sub

            ''' <summary>Keeps the box's rich text as the file.</summary>
            Public Sub FileBodyFromRichTextBox(ByVal oBox As RichTextBox)
                FileBody = Text.Encoding.UTF8.GetBytes(oBox.Rtf)
            End Sub
        End Class
    End Class
End Namespace
