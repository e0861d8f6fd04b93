' Defines the package tree of a drawing model and how it is stored. RptPackageManager builds a
' fixed default set (a root, four system view packages and a recycle package) and holds the
' packages in an RptPackageList. On save, the list writes a header with code 1001 and a count,
' then for each package a type tag and the package's ID, parent ID, one byte holding the flags and
' Type1, and its name. Loading reverses this by recreating each package through the shape creator,
' and falls back to the default set when nothing is read. Changed tracks list edits since the last
' load or save.
#Region "Imports NameSpace"
Imports System.Collections.Generic
Imports lbDrawEngine.lbnUtilities
Imports lbDrawEngine.Enums
#End Region

Namespace lbDrawEngine.dorteVel.Shapes


    'NetRptObj模型对象
    Public Class RptRootPackage
        Inherits RptPackageBase
        Public Shared ReadOnly RootIcon As System.Drawing.Icon = My.Resources.ResIcons.RootIcon

        Public Overrides Function GetIcon() As System.Drawing.Icon
            Return RootIcon
        End Function

        Public Overrides Function GetIconKey() As String
            Return "RootIcon"
        End Function

        Public Sub New()
            MyBase.New(0, False)
            Me.CanChangePosition = False
            Me.CanDelete = False
            Me.CanModify = False
            Name = "Root"
        End Sub

        ''' <summary>
        ''' Other packages point at the root through this fixed ID, and RptSystemPackage uses it as
        ''' its parent.
        ''' </summary>
        Public Shared Function RootID() As Integer
            Return 0
        End Function

    End Class

    'System
    Public Class RptSystemPackage
        Inherits RptPackageBase
        Public Shared ReadOnly SystemPKIcon As System.Drawing.Icon = My.Resources.ResIcons.SysPackageIcon

        Public Overrides Function GetIcon() As System.Drawing.Icon
            Return SystemPKIcon
        End Function

        ''' <summary>
        ''' Leaves fields as the base parameterless constructor sets them; Read fills ID, parent,
        ''' flags, view type and name.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' The view type goes to the base constructor as a byte and is stored again through
        ''' ViewType below.
        ''' </summary>
        Public Sub New(ByVal eViewtype As Enums.NetRptViewType)
            MyBase.New(CByte(eViewtype), False)
            ' ParentID must be assigned before CanModify is cleared, because its setter ignores
            ' writes while CanModify is False.
            Me.ParentID = RptRootPackage.RootID
            Me.CanChangePosition = False
            Me.CanDelete = False
            Me.CanModify = False
            ' The default name uses the shared LastID counter as it stands, without advancing it.
            ' CreateDefaultPackages then replaces it with a view name.
            Name = "SPackage " & CStr(LastID)
            Me.ViewType = eViewtype
        End Sub

        Public Property ViewType() As Enums.NetRptViewType
            Get
                ' The view type lives in Type1, which Write and Read keep above the flag bits.
                Return CType(Type1, Enums.NetRptViewType)
            End Get
            Set(ByVal value As Enums.NetRptViewType)
                Type1 = CByte(value)
            End Set
        End Property

        Public Overrides Function GetIconKey() As String
            Return "SPackageIcon"
        End Function

    End Class

    'Recycle 回收站
    Public Class RptRecyclePackage
        Inherits RptSystemPackage
        Public Shared ReadOnly RecycleIcon As System.Drawing.Icon = My.Resources.ResIcons.Recycle

        Public Overrides Function GetIcon() As System.Drawing.Icon
            Return RecycleIcon
        End Function

        Public Overrides Function GetIconKey() As String
            Return "RecycleIcon"
        End Function

        Public Sub New()
            MyBase.New(Enums.NetRptViewType.Recycle)
        End Sub

        Public Shadows Shared Function RootID() As Integer
            Return 0
        End Function


    End Class

    'UserPackage
    Public Class RptUserPackage
        Inherits RptPackageBase
        Public Shared ReadOnly PackageIcon As System.Drawing.Icon = My.Resources.ResIcons.PackageIcon

        Public Sub New(ByVal bAllocID As Boolean)
            MyBase.New(10, bAllocID)
            Me.CanChangePosition = True
            Me.CanDelete = True
            Me.CanModify = True
            ' Only a package that got an ID gets a default name, numbered one past its ID: ID 1005
            ' gives "UPackage 1006". The parameterless constructor leaves the name for Read to
            ' fill.
            If bAllocID Then Name = "UPackage " & CStr(Me.ID + 1)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overrides Function GetIcon() As System.Drawing.Icon
            Return PackageIcon
        End Function

        Public Overrides Function GetIconKey() As String
            Return "UPackageIcon"
        End Function
    End Class


    'Package 类
    Partial Public MustInherit Class RptPackageBase
        Implements IReadWrite

        'Package ID 类
        Protected m_ID As Integer
        Public MustOverride Function GetIcon() As System.Drawing.Icon
        Public MustOverride Function GetIconKey() As String

        ''' <summary>
        ''' Bit 0 is CanModify, bit 1 CanDelete and bit 2 CanChangePosition. All three are saved as
        ''' one byte, with Type1 in the bits above them.
        ''' </summary>
        Protected m_StateArray As MyBitArray
        Protected m_ParentID As Integer
        Protected m_Name As String

        ''' <summary>
        ''' Saved in the bits above the three flags, so only values 0 to 31 survive a write and
        ''' read, because shifting a Byte left by 3 drops its top bits.
        ''' </summary>
        Public Type1 As Byte

        ''' <summary>
        ''' Shared by every package instance, so IDs are allocated from one counter across all
        ''' package types.
        ''' </summary>
        Public Shared LastID As Integer = 1000

        ''' <summary>
        ''' The package ID prefixed with P: ID 12 gives "P12".
        ''' </summary>
        Public Function UniqueKey() As String
            Return "P" & CStr(Me.ID)
        End Function


        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                If m_Name = value Then Exit Property
                m_Name = value
            End Set
        End Property


        Public Property ParentID() As Integer
            Get
                Return m_ParentID
            End Get
            Set(ByVal value As Integer)
                ' Writes are ignored while CanModify is False, so a locked package's parent can
                ' change only through Read, which sets the field directly.
                If Not Me.CanModify Then Exit Property
                If m_ParentID = value Then Exit Property
                m_ParentID = value
            End Set
        End Property


        ''' <summary>
        ''' Advances the counter before returning it, so with the initial value the first call
        ''' returns 1001 and the next 1002.
        ''' </summary>
        Friend Function AllowControlID() As Integer
            LastID += 1
            Return LastID
        End Function


        Protected Sub F_UpdateID(ByVal newID As Integer)
            m_ID = newID
        End Sub

        Public ReadOnly Property ID() As Integer
            Get
                Return m_ID
            End Get
        End Property

        Public Property CanDelete() As Boolean
            Get
                Return m_StateArray(1)
            End Get
            Set(ByVal value As Boolean)
                If m_StateArray(1) = value Then Exit Property
                m_StateArray(1) = value
            End Set
        End Property

        Public Property CanModify() As Boolean
            Get
                Return m_StateArray(0)
            End Get
            Set(ByVal value As Boolean)
                If m_StateArray(0) = value Then Exit Property
                m_StateArray(0) = value
            End Set
        End Property

        Public Property CanChangePosition() As Boolean
            Get
                Return m_StateArray(2)
            End Get
            Set(ByVal value As Boolean)
                If m_StateArray(2) = value Then Exit Property
                m_StateArray(2) = value
            End Set
        End Property

        Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
            m_ID = rd.ReadInt32
            m_ParentID = rd.ReadInt32
            m_StateArray.ByteValue = rd.ReadByte
            ' A byte with nothing above the flag bits leaves Type1 as the constructor set it.
            If m_StateArray.ByteValue > 7 Then Type1 = CByte(m_StateArray.ByteValue >> 3)
            ' Masking to the low three bits keeps only the flags in the bit array once Type1 has
            ' been taken out.
            m_StateArray.ByteValue = CByte(m_StateArray.ByteValue And 7)
            m_Name = rd.ReadString
            ' Raising LastID to the highest loaded ID keeps later AllowControlID calls from
            ' handing out an ID already in use.
            If LastID < m_ID Then LastID = m_ID
        End Sub

        Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
            wt.Write(m_ID)
            wt.Write(m_ParentID)
            ' Flags fill bits 0 to 2 and Type1 the bits above. With all three flags set (7) and
            ' Type1 = 2, the byte is 7 Or 16 = 23, and Read turns 23 back into Type1 = 2 with
            ' flags 7.
            wt.Write(CByte(m_StateArray.ByteValue Or (Type1 << 3)))
            wt.Write(m_Name)
        End Sub

    End Class


    '图元包 工具箱
    Public Class RptPackageList
        Inherits MyListBase(Of RptPackageBase)
        Implements IReadWrite

        Private m_PackageManager As RptPackageManager
        ''' <summary>
        ''' Set by every add, remove and clear, and reset by Read and Write.
        ''' </summary>
        Public [Changed] As Boolean = False

        Public Overrides Sub AddObject(ByVal vObject As RptPackageBase, Optional ByVal nInsertAt As Integer = -1)
            MyBase.AddObject(vObject, nInsertAt)
            [Changed] = True
        End Sub

        Public Overrides Sub Clear()
            MyBase.Clear()
            [Changed] = True
        End Sub

        Public Overrides Sub Remove(ByVal vObject As RptPackageBase)
            MyBase.Remove(vObject)
            [Changed] = True
        End Sub

        Public Overrides Sub RemoveAt(ByVal nIndex As Integer)
            MyBase.RemoveAt(nIndex)
            [Changed] = True
        End Sub

        Public Sub New(ByVal oPackageManager As RptPackageManager)
            m_PackageManager = oPackageManager
        End Sub

        Public ReadOnly Property PackageManager() As RptPackageManager
            Get
                Return m_PackageManager
            End Get
        End Property

        Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
            ' The list is emptied first, so a stream whose header code is not 1001 leaves it
            ' empty.
            Clear()

            Dim oCheck As New CollectionObjectCheck
            oCheck.Read(rd)

            If oCheck.ObjCode = 1001 Then  '读取Package列表

                Dim oPackage As RptPackageBase

                With m_PackageManager.ObjectManager.ShapeCreator
                    Dim oShapeCheck As New ShapeCheck

                    Dim I As Integer

                    For I = 0 To oCheck.ObjectCount - 1
                        oShapeCheck.Read(rd)

                        ' An entry whose ShapeCheck is not valid is neither created nor added.
                        If oShapeCheck.IsValid Then

                            ' The package type is recreated from the name stored by Write, and the
                            ' package then fills itself from the stream.
                            oPackage = .CreatePackage(oShapeCheck.ShapeFullName)

                            oPackage.Read(rd)
                            AddObject(oPackage)
                        End If
                    Next
                End With
            End If
            ' Reset after loading because the AddObject calls above set Changed.
            Changed = False
        End Sub

        Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
            Dim oCheck As New CollectionObjectCheck(1001, Count)
            oCheck.Write(wt)

            Dim oPackage As RptPackageBase
            Dim oShapeCheck As ShapeCheck
            For I As Integer = 0 To Count - 1
                oPackage = Me(I)

                ' Each package is tagged with its ToString text, and Read hands that stored name
                ' to CreatePackage, so the two must match for the package to come back as the same
                ' type.
                oShapeCheck = New ShapeCheck(oPackage.ToString)
                oShapeCheck.Write(wt)

                oPackage.Write(wt)
            Next
            Changed = False
        End Sub
    End Class

    '图元包管理
    Public Class RptPackageManager
        Implements IReadWrite

        Private m_ObjectManager As RptObjectManager
        Private m_Packages As RptPackageList

        ''' <summary>
        ''' The unsaved-changes state lives in the package list, and this property only forwards it.
        ''' </summary>
        Public Property [Changed]() As Boolean
            Get
                Return Packages.Changed
            End Get
            Set(ByVal value As Boolean)
                Packages.Changed = value
            End Set
        End Property

        Private m_SelectedIndex As Integer = 0
        Public Property [SelectedIndex]() As Integer
            Get
                Return m_SelectedIndex
            End Get
            Set(ByVal value As Integer)
                If value = m_SelectedIndex Then Exit Property
                m_SelectedIndex = value
            End Set
        End Property

        Public Function IndexIsValid(ByVal nIndex As Integer) As Boolean
            ' Valid indexes run from 0 to Count - 1, so -1, which the SelectedItem setter uses for
            ' no selection, fails.
            Return Not (nIndex < 0 OrElse nIndex >= Me.Packages.Count)
        End Function

        Public Function IndexIsValid() As Boolean
            Return IndexIsValid(Me.m_SelectedIndex)
        End Function

        Public Property [SelectedItem]() As RptPackageBase
            Get
                ' An out-of-range selection yields Nothing rather than an error.
                If IndexIsValid() Then
                    Return Me.m_Packages(m_SelectedIndex)
                End If
                Return Nothing
            End Get
            Set(ByVal value As RptPackageBase)
                If value Is Nothing Then
                    SelectedIndex = -1
                Else
                    SelectedIndex = Me.Packages.IndexOf(value)
                End If
            End Set
        End Property

        Public Sub New(ByVal oObjectManager As RptObjectManager)
            m_ObjectManager = oObjectManager
            ' The list is created before CreateDefaultPackages runs, because that method fills it.
            m_Packages = New RptPackageList(Me)
            CreateDefaultPackages()
        End Sub

        Public ReadOnly Property Packages() As RptPackageList
            Get
                Return m_Packages
            End Get
        End Property

        Public ReadOnly Property ObjectManager() As RptObjectManager
            Get
                Return m_ObjectManager
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds the list as six packages in a fixed order: the root at index 0, then the Use
        ''' Case, Logical, Component and Deployment views, then the recycle package. Any packages
        ''' already present are discarded.
        ''' </summary>
        Friend Sub CreateDefaultPackages()

            Dim oPackages = Me.Packages
            Dim oPackage As RptPackageBase

            oPackages.Clear()

            'Root
            oPackage = New RptRootPackage()
            ' The root takes the model's text as its name, falling back to "Root" when that text
            ' is empty.
            oPackage.Name = ObjectManager.Text
            If Len(oPackage.Name) < 1 Then
                oPackage.Name = "Root"
            End If
            oPackages.AddObject(oPackage)

            '系统设定
            ' Root
            ' Use Case View
            ' Logical View
            ' Component View
            ' Deployment View

            '无层次结构
            oPackage = New RptSystemPackage(Enums.NetRptViewType.Usecase)
            oPackage.Name = "Use Case View"
            oPackages.AddObject(oPackage)

            oPackage = New RptSystemPackage(Enums.NetRptViewType.Logical)
            oPackage.Name = "Logical View"
            oPackages.AddObject(oPackage)

            oPackage = New RptSystemPackage(Enums.NetRptViewType.Component)
            oPackage.Name = "Component View"
            oPackages.AddObject(oPackage)

            oPackage = New RptSystemPackage(Enums.NetRptViewType.Deployment)
            oPackage.Name = "Deployment View"
            oPackages.AddObject(oPackage)

            oPackage = New RptRecyclePackage()
            oPackage.Name = "回收站"
            oPackages.AddObject(oPackage)

            oPackages = Nothing
        End Sub

        Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
            Me.Packages.Read(rd)
            ' A stream that yields no packages gets the default set instead. Changed is cleared
            ' afterwards because building the defaults sets it.
            If Packages.Count < 1 Then CreateDefaultPackages()
            Packages.Changed = False
        End Sub

        Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
            Packages.Write(wt)
            Packages.Changed = False
        End Sub

        Private Function GetSubfileName() As String
            Return "Packages.Pkg"
        End Function

        Private Function ToBuffer() As Byte()
            Dim oSubfile As New RptSubfileW_R(Me, GetSubfileName, True)
            Return oSubfile.ToBuffer
        End Function

        Public Sub WriteToSubfile(ByVal oRootFile As priraRex.lbnFiles.FRootFile)
            Dim oSubfile As New RptSubfileW_R(Me, GetSubfileName, True)
            ' The current Changed state is passed to the subfile writer and cleared after the
            ' write.
            oSubfile.WriteToSubfile(oRootFile, [Changed])

            [Changed] = False
        End Sub

        Public Sub ReadFromSubfile(ByVal oRootFile As priraRex.lbnFiles.FRootFile)

            Dim oSubfile As New RptSubfileW_R(Me, GetSubfileName, True)
            oSubfile.ReadFromSubfile(oRootFile)

            [Changed] = False
        End Sub

    End Class
End Namespace
