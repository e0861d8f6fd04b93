' Describes a typed column and links it to .NET type information. TColumnAttribute holds a name,
' value type, width and decimals. It resizes the width whenever Width or ValueType changes, so
' fixed-size types get a fixed byte width and text or binary types get a minimum.
' TColumnDefinition adds reflection data: Initialize reads a field or property type, unwraps
' Nullable, derives the value type and name, then copies the attribute's values in. Both classes
' save and load themselves with BinaryWriter and BinaryReader, and the derived class appends its
' fields after the base ones, so reads must follow the same order as writes.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.IO
Imports System.Reflection

Namespace DynamicCall

    ''' <summary>
    ''' CopyFrom and Read assign the fields directly and bypass the Width and ValueType setters, so
    ''' values loaded that way are not resized by InnerSetWidth.
    ''' </summary>
    Public Class TColumnAttribute
        Inherits System.Attribute
        Implements IReadWrite

        Private m_Name As String

        ''' <summary>
        ''' The value type decides how InnerSetWidth adjusts the width, and Reset starts it at
        ''' Unknown.
        ''' </summary>
        Private m_ValueType As TValueType
        Private m_Width As Integer
        Private m_Decimals As Integer

        Public Sub New()
            Reset()
        End Sub
        ''' <summary>
        ''' Reset leaves m_Name untouched; it only zeroes width and decimals and sets the type to
        ''' Unknown.
        ''' </summary>
        Private Sub Reset()
            m_Width = 0
            m_Decimals = 0
            m_ValueType = TValueType.Unknown
        End Sub

        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = value
            End Set
        End Property

        <Description("Full width of the column (including dot and decimals)")> Public Property Width() As Integer
            Get
                Return m_Width
            End Get
            Set(ByVal value As Integer)
                ' Negative widths become 0 before the comparison, and resizing runs only when the
                ' stored value changes; for example, setting 10 on an Int32 column first stores
                ' 10, and InnerSetWidth then overwrites it with 4.
                If value < 0 Then value = 0
                If m_Width <> value Then
                    m_Width = value
                    InnerSetWidth(m_Width)
                End If
            End Set
        End Property
        Public Property ValueType() As TValueType
            Get
                Return m_ValueType
            End Get
            Set(ByVal value As TValueType)
                ' Changing the type re-runs the resizing with the current width, so a 20-wide
                ' NVarchar column switched to Int64 ends with Width 8; setting the same type again
                ' does nothing.
                If value = m_ValueType Then Exit Property
                m_ValueType = value
                InnerSetWidth(Me.Width)
            End Set
        End Property

        Public Sub CopyFrom(ByVal oSource As TColumnAttribute)
            With oSource
                m_Name = .m_Name
                m_Width = .m_Width
                m_ValueType = .m_ValueType
                m_Decimals = .m_Decimals
            End With
        End Sub

        ''' <summary>
        ''' Forces the width to fit the current value type. Fixed types ignore NewWidth (Int16 2,
        ''' Int32 4, DateTime 8, Decimal 13, NChar 2). Varchar and NVarchar keep the stored width
        ''' but raise it to at least 1 or 2. Memo and ByteArray take NewWidth with a floor of 1, and
        ''' Object takes NewWidth with a floor of 0 and also zeroes Decimals. Any type not listed
        ''' throws.
        ''' </summary>
        Private Sub InnerSetWidth(ByVal NewWidth As Integer)
            Select Case m_ValueType
                Case CType(255, TValueType)
                    Reset()
                Case TValueType.Varchar
                    If m_Width < 1 Then m_Width = 1
                Case TValueType.NVarchar
                    If m_Width < 2 Then m_Width = 2
                Case TValueType.Char
                    m_Width = 1
                Case TValueType.NChar
                    m_Width = 2
                Case TValueType.Boolean
                    m_Width = 1
                Case TValueType.DateTime
                    m_Width = 8
                Case TValueType.Memo
                    m_Width = NewWidth    'default binary
                    If m_Width < 1 Then m_Width = 1
                Case TValueType.Byte
                    m_Width = 1
                Case TValueType.SByte
                    m_Width = 1
                Case TValueType.ByteArray
                    m_Width = NewWidth    'default binary
                    If m_Width < 1 Then m_Width = 1
                Case TValueType.Int16
                    m_Width = 2
                Case TValueType.UInt16
                    m_Width = 2
                Case TValueType.Int32
                    m_Width = 4
                Case TValueType.UInt32
                    m_Width = 4
                Case TValueType.Int64
                    m_Width = 8
                Case TValueType.UInt64
                    m_Width = 8
                Case TValueType.Short
                    m_Width = 2
                Case TValueType.Single
                    m_Width = 4
                Case TValueType.Double
                    m_Width = 8
                Case TValueType.Decimal
                    m_Width = 13
                Case TValueType.Object
                    m_Width = NewWidth
                    If m_Width < 0 Then m_Width = 0
                    m_Decimals = 0
                Case Else
                    Throw New Exception("Invalid User ValueType: " & m_ValueType.ToString)
            End Select
        End Sub

        ''' <summary>
        ''' Decimals is stored as given, with no range check and no effect on Width.
        ''' </summary>
        Public Property Decimals() As Integer
            Get
                Return m_Decimals
            End Get
            Set(ByVal value As Integer)
                m_Decimals = value
            End Set
        End Property

        ''' <summary>
        ''' Reads the layout produced by Write: one byte for the value type, two Int32 values for
        ''' width and decimals, then a length-prefixed name string. A stored width is kept even if
        ''' it does not match the type's size.
        ''' </summary>
        Public Overridable Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
            m_ValueType = CType(rd.ReadByte, TValueType)
            m_Width = rd.ReadInt32
            m_Decimals = rd.ReadInt32
            m_Name = rd.ReadString
        End Sub

        ''' <summary>
        ''' Name must not be Nothing here, because BinaryWriter.Write(String) rejects a null string.
        ''' </summary>
        Public Overridable Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
            wt.Write(CType(m_ValueType, Byte))
            wt.Write(m_Width)
            wt.Write(m_Decimals)
            wt.Write(m_Name)
        End Sub

    End Class

    ''' <summary>
    ''' Column bound to a reflected field or property, adding position (Index, Offset), nullability
    ''' and sort direction to the inherited attribute values.
    ''' </summary>
    Public Class TColumnDefinition
        Inherits TColumnAttribute

        Protected m_NativeTypeCode As TypeCode
        Protected m_IsNullable As Boolean
        ''' <summary>
        ''' New definitions sort ascending; Read replaces this with the stored value.
        ''' </summary>
        Protected m_Ascending As Boolean = True

        Protected m_FieldInfo As FieldInfo
        Protected m_MethodInfo As MethodInfo

        Protected m_Index As Integer
        Protected m_Offset As Integer

        Sub New()
        End Sub

        Friend Sub F_SetValues(ByVal nIndex As Integer, ByVal nOffset As Integer)
            m_Index = nIndex
            m_Offset = nOffset
        End Sub

        Friend Sub F_SetFieldInfo(ByVal value As FieldInfo)
            m_FieldInfo = value
        End Sub

        Public ReadOnly Property Index() As Integer
            Get
                Return m_Index
            End Get
        End Property

        Public Property Ascending() As Boolean
            Get
                Return m_Ascending
            End Get
            Set(ByVal value As Boolean)
                m_Ascending = value
            End Set
        End Property
        Public Property IsNullable() As Boolean
            Get
                Return m_IsNullable
            End Get
            Set(ByVal value As Boolean)
                m_IsNullable = value
            End Set
        End Property

        Public ReadOnly Property FieldInfo() As System.Reflection.FieldInfo
            Get
                Return m_FieldInfo
            End Get
        End Property
        Public ReadOnly Property Offset() As Integer
            Get
                Return m_Offset
            End Get
        End Property

        Public ReadOnly Property NativeTypeCode() As TypeCode
            Get
                Return m_NativeTypeCode
            End Get
        End Property

        ''' <summary>
        ''' Binds the column to a field. It takes the field type's TypeCode and unwraps Nullable(Of
        ''' T), so an Integer? field gives Int32 and marks the column nullable. The attribute's
        ''' ValueType is always overwritten with the derived type, which also resizes its width. A
        ''' missing attribute is created and, because the parameter is ByRef, handed back to the
        ''' caller. The final values are then copied into this definition.
        ''' </summary>
        Public Sub Initialize(ByVal oFieldInfo As FieldInfo, ByRef oColumnAttrib As TColumnAttribute)
            m_FieldInfo = oFieldInfo
            Dim oType As System.Type

            If oColumnAttrib Is Nothing Then
                oColumnAttrib = New TColumnAttribute
            End If
            oType = m_FieldInfo.FieldType
            If oType.IsGenericType AndAlso oType.GetGenericTypeDefinition Is GetType(System.Nullable(Of )) Then
                m_IsNullable = True
                m_NativeTypeCode = System.Type.GetTypeCode(oType.GetGenericArguments()(0))
            Else
                m_NativeTypeCode = System.Type.GetTypeCode(oType)
            End If

            oColumnAttrib.ValueType = ToUserValueType(m_NativeTypeCode)

            '**** if necessary derives the Name from the Property name
            If oColumnAttrib.Name Is Nothing OrElse oColumnAttrib.Name.Length = 0 Then
                oColumnAttrib.Name = oFieldInfo.Name
            Else
                oColumnAttrib.Name = oColumnAttrib.Name
            End If
            CopyFrom(oColumnAttrib)
        End Sub
        ''' <summary>
        ''' Works like the field overload, except that an attribute supplied by the caller keeps its
        ''' own ValueType; only a newly created attribute gets the type derived from the property.
        ''' This overload does not set FieldInfo.
        ''' </summary>
        Public Sub Initialize(ByVal oPropertyInfo As PropertyInfo, ByRef oColumnAttrib As TColumnAttribute)
            Dim bValueTypeIsToBeDerived As Boolean = False
            Dim oType As System.Type
            If oColumnAttrib Is Nothing Then
                oColumnAttrib = New TColumnAttribute
                bValueTypeIsToBeDerived = True
            End If
            oType = oPropertyInfo.PropertyType
            If oType.IsGenericType AndAlso oType.GetGenericTypeDefinition Is GetType(System.Nullable(Of )) Then
                m_IsNullable = True
                m_NativeTypeCode = System.Type.GetTypeCode(oType.GetGenericArguments()(0))
            Else
                m_NativeTypeCode = System.Type.GetTypeCode(oType)
            End If

            If bValueTypeIsToBeDerived Then oColumnAttrib.ValueType = ToUserValueType(m_NativeTypeCode)

            '**** if necessary derives the Name from the Property name
            If oColumnAttrib.Name Is Nothing OrElse oColumnAttrib.Name.Length = 0 Then
                oColumnAttrib.Name = oPropertyInfo.Name
            Else
                oColumnAttrib.Name = oColumnAttrib.Name
            End If
            CopyFrom(oColumnAttrib)
        End Sub
        ''' <summary>
        ''' Several value types share one TypeCode: Varchar, NVarchar and Memo give String, Short
        ''' gives Int16, and ByteArray gives Object. So ToUserValueType(ToNativeTypeCode(Varchar))
        ''' returns NVarchar, not Varchar. Values not listed give Object.
        ''' </summary>
        Public Shared Function ToNativeTypeCode(ByVal eValueType As TValueType) As System.TypeCode
            Select Case eValueType
                Case TValueType.Unknown
                    Return System.TypeCode.Empty
                Case TValueType.Varchar
                    Return System.TypeCode.String
                Case TValueType.NVarchar
                    Return System.TypeCode.String
                Case TValueType.Char
                    Return System.TypeCode.Char
                Case TValueType.NChar
                    Return System.TypeCode.Char
                Case TValueType.Boolean
                    Return System.TypeCode.Boolean
                Case TValueType.DateTime
                    Return System.TypeCode.DateTime
                Case TValueType.Memo
                    Return System.TypeCode.String
                Case TValueType.Byte
                    Return System.TypeCode.Byte
                Case TValueType.SByte
                    Return System.TypeCode.SByte
                Case TValueType.ByteArray
                    Return System.TypeCode.Object
                Case TValueType.Int16
                    Return System.TypeCode.Int16
                Case TValueType.UInt16
                    Return System.TypeCode.UInt16
                Case TValueType.Int32
                    Return System.TypeCode.Int32
                Case TValueType.UInt32
                    Return System.TypeCode.UInt32
                Case TValueType.Int64
                    Return System.TypeCode.Int64
                Case TValueType.UInt64
                    Return System.TypeCode.UInt64
                Case TValueType.Short
                    Return System.TypeCode.Int16
                Case TValueType.Single
                    Return System.TypeCode.Single
                Case TValueType.Double
                    Return System.TypeCode.Double
                Case TValueType.Decimal
                    Return System.TypeCode.Decimal
                Case TValueType.Object
                    Return System.TypeCode.Object
                Case Else
                    Return System.TypeCode.Object
            End Select
        End Function
        ''' <summary>
        ''' Strings map to NVarchar and chars to NChar, so derived text columns start at the 2-wide
        ''' minimum. Codes not listed, such as DBNull, give Unknown.
        ''' </summary>
        Public Shared Function ToUserValueType(ByVal eSystemTypeCode As System.TypeCode) As TValueType
            Select Case eSystemTypeCode
                Case System.TypeCode.Empty
                    Return TValueType.Unknown
                Case System.TypeCode.String
                    Return TValueType.NVarchar
                Case System.TypeCode.Char
                    Return TValueType.NChar
                Case System.TypeCode.Boolean
                    Return TValueType.Boolean
                Case System.TypeCode.DateTime
                    Return TValueType.DateTime
                Case System.TypeCode.Byte
                    Return TValueType.Byte
                Case System.TypeCode.SByte
                    Return TValueType.SByte
                Case System.TypeCode.Int16
                    Return TValueType.Int16
                Case System.TypeCode.UInt16
                    Return TValueType.UInt16
                Case System.TypeCode.Int32
                    Return TValueType.Int32
                Case System.TypeCode.UInt32
                    Return TValueType.UInt32
                Case System.TypeCode.Int64
                    Return TValueType.Int64
                Case System.TypeCode.UInt64
                    Return TValueType.UInt64
                Case System.TypeCode.Single
                    Return TValueType.Single
                Case System.TypeCode.Double
                    Return TValueType.Double
                Case System.TypeCode.Decimal
                    Return TValueType.Decimal
                Case System.TypeCode.Object
                    Return TValueType.Object
                Case Else
                    Return TValueType.Unknown
            End Select
        End Function

        ''' <summary>
        ''' After the base fields come the TypeCode as an Int32 and two Booleans for nullability and
        ''' sort order, matching Write. Index, offset and reflection members are not saved.
        ''' </summary>
        Public Overrides Sub Read(ByVal rd As BinaryReader)
            MyBase.Read(rd)
            m_NativeTypeCode = CType(rd.ReadInt32, System.TypeCode)
            m_IsNullable = rd.ReadBoolean
            m_Ascending = rd.ReadBoolean
        End Sub

        Public Overrides Sub Write(ByVal wt As BinaryWriter)
            MyBase.Write(wt)
            wt.Write(CInt(m_NativeTypeCode))
            wt.Write(m_IsNullable)
            wt.Write(m_Ascending)
        End Sub
    End Class


End Namespace
