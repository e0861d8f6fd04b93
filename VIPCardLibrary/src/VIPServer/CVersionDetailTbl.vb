Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace VIPServer.Registry
    ''' <summary>
    ''' The files of a version (Svr_VersionDetail): FileName is the path under the client's
    ''' program folder ("VIPCardForms.exe", "Menus\FuncList.mnu"), FileBody its content.
    ''' </summary>
    Public Class CVersionDetailTbl
        Inherits TDetailTable

        Public Sub New(ByVal oApp As TApplicationBase, ByVal oVersionHeaderRecord As CVersionHeaderTbl.CVersionHeaderRecord)
            MyBase.New(oApp, "Svr_VersionDetail", "版本文件")
            AddField("VersionID", "版本ID", MyDataCategory.Integer, True)
            AddField("FileID", "文件ID", MyDataCategory.Integer, True)
            AddField("FileName", "文件", MyDataCategory.General)
            AddField("FileBody", "内容", MyDataCategory.Image)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag)
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime)
            UserFilterWhere = "VersionID=" & oVersionHeaderRecord.VersionID
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CVersionDetailRecord(Me)
        End Function

        Public Class CVersionDetailRecord
            Inherits TVIPCardRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public ReadOnly Property FileName() As String
                Get
                    Return StrValue("FileName")
                End Get
            End Property
            Public ReadOnly Property FileBody() As Byte()
                Get
                    Dim v As Object = FieldValue("FileBody")
                    If v Is Nothing OrElse IsDBNull(v) Then Return New Byte() {}
                    Return CType(v, Byte())
                End Get
            End Property

            ''' <summary>The folder of the file under sRootPath (its sub-folder in FileName), created when bCreate.</summary>
            Public Function GetDestPath(ByVal sRootPath As String, ByVal bCreate As Boolean) As String
                Dim sPath As String = lbBasicFunctions_V1.lbnFuncs.lbcIO.SafePath(sRootPath)
                Dim i As Integer = InStrRev(FileName, "\")
                If i > 0 Then sPath &= lbBasicFunctions_V1.lbnFuncs.lbcIO.SafePath(Left(FileName, i - 1))
                If bCreate AndAlso Not IO.Directory.Exists(sPath) Then IO.Directory.CreateDirectory(sPath)
                Return sPath
            End Function

            ''' <summary>The file (its name without sub-folder) in the folder sPath.</summary>
            Public Function GetDestFile(ByVal sPath As String) As String
                Return lbBasicFunctions_V1.lbnFuncs.lbcIO.SafePath(sPath) & Mid(FileName, InStrRev(FileName, "\") + 1)
            End Function
        End Class
    End Class
End Namespace
