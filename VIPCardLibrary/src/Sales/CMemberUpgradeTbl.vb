Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess

Namespace Sales
    ''' <summary>
    ''' Grade upgrade rules (Sales_MemberUpgrade): a member of MemberGradeIDBefore whose
    ''' accumulated points reach StoredScoreQty moves to MemberGradeIDAfter, paying DeductScoreQty
    ''' of the available points.
    ''' </summary>
    Public Class CMemberUpgradeTbl
        Inherits TSalesTable

        Public Sub New(ByVal oApp As TApplicationBase)
            MyBase.New(oApp, "Sales_MemberUpgrade", "会员升级规则")
            AddField("UpgradeID", "编号", MyDataCategory.Identity, True).ShowInGrid = False
            AddField("RegisterID", "注册号", MyDataCategory.Integer).ShowInGrid = False
            AddField("MemberGradeIDBefore", "升级前级别", MyDataCategory.Integer)
            AddField("StoredScoreQty", "累计积分达到", MyDataCategory.Numeric)
            AddField("MemberGradeIDAfter", "升级后级别", MyDataCategory.Integer)
            AddField("DeductScoreQty", "扣除积分", MyDataCategory.Numeric)
            AddField("DeleteFlag", "删除", MyDataCategory.Flag).ShowInGrid = False
            AddField("Modify_Date", "修改时间", MyDataCategory.DateTime).ShowInGrid = False
            Dim oGrades As TIntKeyValueList = New CMemberGradeTbl(oApp).GradeIDComboBoxFillItems()
            Fields("MemberGradeIDBefore").ComboBoxFillItems = oGrades
            Fields("MemberGradeIDAfter").ComboBoxFillItems = oGrades
        End Sub

        Protected Overrides Function OnCreateRecord() As TRecordBase
            Return New CMemberUpgradeTblRecord(Me)
        End Function

        Protected Overrides Function OnGetOrderBySegment(ByVal oFields As TFieldList, ByVal sTableAlias As String) As String
            Dim a As String = If(sTableAlias = "", "", sTableAlias & ".")
            Return a & "MemberGradeIDBefore," & a & "StoredScoreQty desc"
        End Function

        Public Class CMemberUpgradeTblRecord
            Inherits TSalesRecord

            Public Sub New(ByVal oTable As TTableBase)
                MyBase.New(oTable)
            End Sub

            Public ReadOnly Property MemberGradeIDBefore() As Integer
                Get
                    Return IntValue("MemberGradeIDBefore")
                End Get
            End Property
            Public ReadOnly Property MemberGradeIDAfter() As Integer
                Get
                    Return IntValue("MemberGradeIDAfter")
                End Get
            End Property
            Public ReadOnly Property StoredScoreQty() As Double
                Get
                    Return DblValue("StoredScoreQty")
                End Get
            End Property
            Public ReadOnly Property DeductScoreQty() As Double
                Get
                    Return DblValue("DeductScoreQty")
                End Get
            End Property
        End Class
    End Class
End Namespace
