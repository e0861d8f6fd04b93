Imports FirebirdSql.Data.FirebirdClient
Imports lbDataAccessHelper
Imports lbDataAccessHelper.lbnDataAccess
Imports lbDataAccessHelper.lbnUserRight

''' <summary>A fresh Firebird database with one test table, shared by the tests of a class.</summary>
Public Class FbTestDatabase
    Implements IDisposable
    Public ReadOnly File As String = "/tmp/lbdah_" & Guid.NewGuid.ToString("N") & ".fdb"
    Public ReadOnly App As New TApplicationBase
    Public Sub New()
        Dim cs As String = "DataSource=127.0.0.1;Port=3050;User=SYSDBA;Password=masterkey;Database=" & File & ";Charset=UTF8"
        FbConnection.CreateDatabase(cs, 16384, True, False)
        Using c As New FbConnection(cs)
            c.Open()
            For Each sql As String In {"create table T_Item (ItemID integer not null primary key, ItemName varchar(50), CategID integer, Price numeric(12,2) check (Price >= 0), DeleteFlag smallint default 0)", "create table T_Doc (DocID integer not null primary key, Doc blob)"}
                Using cmd As New FbCommand(sql, c)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        Dim db As New lbcDB_Firebird
        db.GenConnectString("127.0.0.1", "SYSDBA", "masterkey", File)
        Assert.True(db.Connect())
        App.DB = db
    End Sub
    Public Function Scalar(ByVal sql As String) As Object
        Return App.DB.GetDataTable(sql).Rows(0)(0)
    End Function
    Public Sub Dispose() Implements IDisposable.Dispose
        App.DB.ReleaseResouce()
        Try
            FbConnection.DropDatabase("DataSource=127.0.0.1;Port=3050;User=SYSDBA;Password=masterkey;Database=" & File)
        Catch ex As Exception
        End Try
    End Sub
End Class

''' <summary>A table class as the business library writes them.</summary>
Public Class CItemTbl
    Inherits TTableBase
    Public Sub New(ByVal oApp As TApplicationBase)
        MyBase.New(oApp, "T_Item", "商品")
        AddField("ItemID", "编号", MyDataCategory.Identity, True)
        AddField("ItemName", "名称", MyDataCategory.General).IsUnique = True
        With AddField("CategID", "类别", MyDataCategory.Integer)
            .ComboBoxFillItems.Add(1, "水果")
            .ComboBoxFillItems.Add(2, "蔬菜")
        End With
        AddField("Price", "价格", MyDataCategory.Money)
        AddField("DeleteFlag", "删除", MyDataCategory.Integer).ShowInGrid = False
    End Sub
    Protected Overrides Function OnCreateRecord() As TRecordBase
        Return New CItemRecord(Me)
    End Function
    Public Class CItemRecord
        Inherits TRecordBase
        Public Sub New(ByVal oTbl As CItemTbl)
            MyBase.New(oTbl)
        End Sub
        Public Property ItemID() As Integer
            Get
                Return CInt(FieldValue("ItemID"))
            End Get
            Set(ByVal value As Integer)
                FieldValue("ItemID") = value
            End Set
        End Property
        Public Property ItemName() As String
            Get
                Return CStr(FieldValue("ItemName"))
            End Get
            Set(ByVal value As String)
                FieldValue("ItemName") = value
            End Set
        End Property
        Public Property Price() As Decimal
            Get
                Return CDec(FieldValue("Price"))
            End Get
            Set(ByVal value As Decimal)
                FieldValue("Price") = value
            End Set
        End Property
    End Class
End Class

Public Class DataAccessTests
    Implements IClassFixture(Of FbTestDatabase)
    Private ReadOnly m_Db As FbTestDatabase
    Public Sub New(ByVal oDb As FbTestDatabase)
        m_Db = oDb
    End Sub

    <Fact>
    Public Sub AttachedEditorsShowTheRecordAndGiveBackChanges()
        Dim tbl As New CItemTbl(m_Db.App)
        Dim r As CItemTbl.CItemRecord = tbl.NewRecord(lbeRecordState.rsAdded)
        r.ItemName = "苹果" : r.Price = 3.5D : r.FieldValue("CategID") = 1
        Assert.True(r.SubmitExtend(False))

        Dim txtName As New CtlTextEditor, txtCateg As New CtlTextEditor With {.EditorType = lbeEditorType.ComboBox}
        tbl.Fields("ItemName").AttachControl(txtName)
        tbl.Fields("CategID").AttachControl(txtCateg)
        Dim r2 As CItemTbl.CItemRecord = tbl.NewRecord(lbeRecordState.rsModified)
        r2.ItemID = r.ItemID
        Assert.True(r2.GetDetail())
        r2.SetValuesToControls()
        Assert.Equal("苹果", txtName.EditorValue)
        Assert.Equal("水果", txtCateg.EditorValue)
        Assert.Equal("类别", txtCateg.LabelText)

        txtCateg.EditorValue = "蔬菜"
        r2.GetValuesFromControls()
        Assert.True(r2.SubmitExtend(False))
        Assert.Equal(2, CInt(m_Db.Scalar("select CategID from T_Item where ItemID=" & r.ItemID)))
    End Sub

    <Fact>
    Public Sub BinaryFieldIsStoredCompressedAndReadBack()
        Dim tbl As New CDocTbl(m_Db.App)
        Dim body() As Byte = Text.Encoding.UTF8.GetBytes(New String("帮"c, 500))
        Dim r As TRecordBase = tbl.NewRecord(lbeRecordState.rsAdded)
        r.FieldValue("Doc") = body
        Assert.True(r.Submit())
        Assert.True(CType(m_Db.Scalar("select Doc from T_Doc"), Byte()).Length < body.Length)
        Dim r2 As TRecordBase = tbl.NewRecord(lbeRecordState.rsModified)
        r2.FieldValue("DocID") = r.FieldValue("DocID")
        Assert.True(r2.GetDetail())
        Assert.Equal(body, CType(r2.FieldValue("Doc"), Byte()))
    End Sub

    <Fact>
    Public Sub SoftDeleteHidesTheRowFromTheTable()
        Dim tbl As New CItemTbl(m_Db.App)
        Dim r As CItemTbl.CItemRecord = tbl.NewRecord(lbeRecordState.rsAdded)
        r.ItemName = "梨子"
        Assert.True(r.SubmitExtend(False))
        Assert.True(r.CheckExist(True))
        tbl.UserFilterWhere = "a.ItemName='梨子'"
        Assert.Equal(1, tbl.GetRecordCount())
        Assert.True(r.PutToRecycle())
        Assert.Equal(0, tbl.GetRecordCount())
        Assert.True(r.CheckExist(True))
    End Sub

    <Fact>
    Public Sub UniqueCheckSkipsTheRecordItselfAndDeletedRows()
        Dim tbl As New CItemTbl(m_Db.App)
        Dim r As CItemTbl.CItemRecord = tbl.NewRecord(lbeRecordState.rsAdded)
        r.ItemName = "橙子"
        Assert.False(r.CheckExist(False))
        Assert.True(r.SubmitExtend(False))
        r.SetModified()
        Assert.False(r.CheckExist(False))
        Dim r2 As CItemTbl.CItemRecord = tbl.NewRecord(lbeRecordState.rsAdded)
        r2.ItemName = "橙子"
        Assert.True(r2.CheckExist(False))
        Assert.True(r.PutToRecycle())
        Assert.False(r2.CheckExist(False))
    End Sub

    <Fact>
    Public Sub MenuFileWrittenByExportLoadsBack()
        Dim ur As New CRightManager
        ur.Funcs.Add(New CFunc(1, 0, "mnuSales", "销售(&S)", 1, 1))
        ur.Funcs.Add(New CFunc(2, 1, "frmMemberList", "会员资料", 2, 2) With {.MiddleIcon = "member", .IsDefault = True})
        ur.Funcs.Add(New CFunc(3, 1, "frmGift", "礼品", 2, 1))
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N"), "FuncList.mnu")
        ur.Funcs.ExportToFile(sFile)

        Dim ur2 As New CRightManager
        Assert.True(ur2.Funcs.LoadFromFile(sFile, True))
        Assert.Equal(3, ur2.Funcs.Count)
        Dim f As CFunc = ur2.Funcs.Find("frmMemberList")
        Assert.Equal(2, f.FuncID)
        Assert.Equal("member", f.MiddleIcon)
        Assert.Equal("销售", ur2.Funcs(1).GetButtonText)
        Dim subs As CFuncCollection = ur2.Funcs(1).GetSubFuncs(False)
        Assert.Equal({"frmGift", "frmMemberList"}, subs.ToSortedArray.Select(Function(x) x.KeyValue).ToArray)
        Assert.Same(f, subs.GetDefaultFunc)
    End Sub

    <Fact>
    Public Sub CheckRightRefusesAFunctionTheGroupLacks()
        Dim ur As New CRightManager
        ur.Funcs.Add(New CFunc(1, 0, "mnuSales", "销售", 1, 1))
        ur.Funcs.Add(New CFunc(2, 1, "frmMemberList", "会员资料", 2, 1))
        ur.Funcs.Add(New CFunc(3, 1, "frmGift", "礼品", 2, 2))
        Assert.False(ur.CheckUserRight(2))
        ur.SetUserRights(New Dictionary(Of Integer, Integer) From {{1, 0}, {2, 1}})
        Assert.True(ur.CheckUserRight(2))
        Assert.False(ur.CheckUserRight(3))
        Dim subs As CFuncCollection = ur.Funcs.GetSubFuncs(New CGetSubFuncsArgs(1, True, 2))
        Assert.Equal(1, subs.Count)
        Assert.True(subs.ContainsKey(2))
        ' by menu key (the main window's and the forms' buttons)
        Assert.True(ur.CheckUserRight("frmMemberList"))
        Assert.False(ur.CheckUserRight("frmGift"))
    End Sub
End Class

Public Class CDocTbl
    Inherits TTableBase
    Public Sub New(ByVal oApp As TApplicationBase)
        MyBase.New(oApp, "T_Doc", "文档")
        AddField("DocID", "编号", MyDataCategory.Identity, True)
        AddField("Doc", "文档", MyDataCategory.Binary)
    End Sub
End Class
