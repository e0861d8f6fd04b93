' Builds shapes, list items and packages from a type name by reflection over the executing
' assembly, and passes the root given at construction to each new shape. CreateShape is the main
' entry point and tries three sources in turn. First, CreateInnerShape builds the shape from this
' assembly. Next, CreateExtendShape lets the root supply a user-defined shape. Last, it falls back
' to a RptWinFormControl, so CreateShape never returns Nothing. Reflection failures are shown in a
' message box and returned as Nothing rather than thrown, which lets CreateShape move on to the
' next source.
Imports lbDrawEngine.lbnUtilities
Namespace lbDrawEngine.dorteVel.Shapes
''' <summary>
''' 用此类创建全部Shape。
''' </summary>
''' <remarks></remarks>
Public Class RptShapeCreator
    Private m_Root As IRoot
    Public ReadOnly Property Root() As IRoot
        Get
            Return Me.m_Root
        End Get
    End Property

    ''' <summary>
    ''' A root is required because every shape built here gets it as its first constructor argument.
    ''' </summary>
    Public Sub New(ByVal oRoot As IRoot)
        If oRoot Is Nothing Then
            Throw New Exception("oRoot is nothing")
        End If
        m_Root = oRoot

    End Sub

    Public Function GetCurrentAssembly() As System.Reflection.Assembly
        ' Reflection here always searches the assembly that holds this class, so a type defined
        ' elsewhere can only come in through CreateExtendShape.
        GetCurrentAssembly = System.Reflection.Assembly.GetExecutingAssembly
    End Function
    Friend Function CreateListItem(ByVal TypeFullName As String) As [RptListItemBase]
        Dim ls As [RptListItemBase] = Nothing
        Try
            ' The type name is matched without regard to case. A type that is not found gives
            ' Nothing. A type that is not a RptListItemBase raises a cast error, which is shown
            ' and returned as Nothing.
            ls = CType(GetCurrentAssembly().CreateInstance(TypeFullName, True), [RptListItemBase])
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
            Return Nothing
        End Try
        Return ls
    End Function


    Friend Function CreatePackage(ByVal TypeFullName As String) As [RptPackageBase]
        '=========================================================
        ' 生成一个package
        '=========================================================
        Dim oPackage As RptPackageBase = Nothing
        Try
            oPackage = CType(GetCurrentAssembly().CreateInstance(TypeFullName, True), [RptPackageBase])
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
            Return Nothing
        End Try
        Return oPackage
    End Function
    ''' <summary>
    ''' 创建一个形状
    ''' </summary>
    ''' <param name="TypeFullName">类名</param>
    ''' <param name="bAllocID">是否分分配新的ID</param>
    ''' <returns>新建立的形状，如果无法建立则返回Nothing</returns>
    ''' <remarks></remarks>
    Public Function CreateShape(ByVal TypeFullName As String, Optional ByVal bAllocID As Boolean = True) As RptShapeBase
        Dim oShape As RptShapeBase = Nothing
        If IsInnerShape(TypeFullName) Then
            oShape = CreateInnerShape(TypeFullName, bAllocID)
        End If
        ' This branch is reached when the reflection path gave Nothing, for example because the
        ' type is not in this assembly or because its constructor failed.
        If oShape Is Nothing Then
            oShape = CreateExtendShape(TypeFullName, bAllocID)
            If oShape Is Nothing Then
                ' This is the last fallback, used when neither the assembly nor the root's handler
                ' produced a shape.
                oShape = New RptWinFormControl(Me.Root, bAllocID)
            End If
        End If
        Return oShape
    End Function

    ''' <summary>
    ''' 创建库中定义的Shape
    ''' </summary>
    ''' <param name="TypeFullName"></param>
    ''' <param name="bAllocID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks> 
    Public Function CreateInnerShape(ByVal TypeFullName As String, Optional ByVal bAllocID As Boolean = True) As RptShapeBase
        '=========================================================
        ' 生成一个shape
        '=========================================================
        Dim oShape As RptShapeBase = Nothing

        Try
            Dim aa As System.Reflection.Assembly = GetCurrentAssembly()
            Dim args() As Object
            ReDim args(0 To 1)
            args(0) = Me.Root
            args(1) = bAllocID
            ' This needs a constructor taking (IRoot, Boolean), the signature that shapes such as
            ' RptShapePart declare. bAllocID is passed straight through, so the shape itself
            ' decides whether it takes a new ID.
            oShape = CType(aa.CreateInstance(TypeFullName, True, System.Reflection.BindingFlags.CreateInstance, Nothing, args, Nothing, Nothing), RptShapeBase)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
            Return Nothing
        End Try
        Return oShape
    End Function

    ''' <summary>
    ''' 创建用户自定义的形状
    ''' </summary>
    ''' <param name="TypeFullName">类名</param>
    ''' <param name="bAllocID">是否分配新的ID</param>
    ''' <returns>如果创立不了，则返回Nothing</returns>
    ''' <remarks></remarks>
    Public Function CreateExtendShape(ByVal TypeFullName As String, Optional ByVal bAllocID As Boolean = True) As RptShapeBase
        Dim args As New RptCreateShapeArgs(TypeFullName, bAllocID)
        ' Whatever the root's handler puts in args.ReturnShape is returned unchanged, and
        ' CreateShape treats Nothing as meaning the name was not handled.
        Me.Root.OnCreateUserShape(args)
        Return args.ReturnShape
    End Function

    ''' <summary>
    ''' 测试TypeFullName指定的类名所定义的类是否是本库中定义的类.
    ''' </summary>
    ''' <param name="TypeFullName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsInnerShape(ByVal TypeFullName As String) As Boolean
        ' This returns True for every name, so CreateShape always tries the reflection path first.
        Return True
    End Function
End Class
End Namespace
