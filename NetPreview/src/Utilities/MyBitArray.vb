' Treats one byte as eight Boolean flags, either through a MyBitArray value or through shared
' helpers that work on a plain Byte. Bit n has weight 2^n, computed with Math.Pow. Setting a bit
' ORs that mask in, and clearing it ANDs with 255 minus the mask. Being a structure, a MyBitArray
' is copied on assignment, so changing a copy leaves the original byte untouched.
Imports System.Runtime.InteropServices
''' <summary>
''' Represents a value stored in 1 byte that occupy a position in a array
''' </summary>
''' <remarks></remarks>
Namespace Utilities
    Public Structure MyBitArray
        Private m_ByteValue As Byte

        ''' <summary>
        ''' Always 8, the number of bits in one byte.
        ''' </summary>
        Public Function Count() As Byte
            Return 8
        End Function

        Public Sub New(ByVal value As Byte)
            Me.m_ByteValue = value
        End Sub

        ''' <summary>
        ''' Gets or sets the value of a BitArray that occupy a position in a array
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ByteValue() As Byte
            Get
                Return m_ByteValue
            End Get
            Set(ByVal Value As Byte)
                m_ByteValue = Value
            End Set
        End Property

        Public Sub SetValue(ByVal BitIndex As Byte, ByVal bTrue As Boolean)
            Dim iRes As Byte
            If (bTrue = True) Then  'True 
                ' BitIndex must be 0 to 7. For index 3 the mask is 8, so 0101_0000 becomes
                ' 0101_1000. At index 8 the Double 256 no longer fits in a Byte, and the
                ' conversion throws.
                iRes = Math.Pow(2, BitIndex)
                m_ByteValue = m_ByteValue Or iRes

            Else  'False
                ' Clearing bit 3 uses the mask 255 - 8 = 247 (1111_0111), so 0101_1000 And 247
                ' gives 0101_0000.
                iRes = 255 - Math.Pow(2, BitIndex)
                m_ByteValue = m_ByteValue And iRes
            End If
        End Sub

        Public Function GetValue(ByVal BitIndex As Byte) As Boolean
            ' The mask is a Long, so the And result is nonzero exactly when the bit is set, and a
            ' nonzero value converts to True.
            Dim iRes As Long
            iRes = Math.Pow(2, BitIndex)
            If (m_ByteValue And iRes) Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' This is the default property, so flags(2) reads or writes bit 2.
        ''' </summary>
        Default Public Property Item(ByVal BitIndex As Byte) As Boolean
            Get
                Return Me.GetValue(BitIndex)
            End Get
            Set(ByVal value As Boolean)
                Me.SetValue(BitIndex, value)
            End Set
        End Property
        ''' <summary>
        ''' Changes the caller's byte through ByRef, so a plain Byte field can be updated without
        ''' wrapping it in a MyBitArray.
        ''' </summary>
        Public Shared Sub SetBitValue(ByRef BitValue As Byte, ByVal bTrue As Boolean, ByVal BitIndex As Byte)
            Dim iRes As Byte
            If (bTrue = True) Then  'True 
                iRes = Math.Pow(2, BitIndex)
                BitValue = BitValue Or iRes

            Else  'False
                iRes = 255 - Math.Pow(2, BitIndex)
                BitValue = BitValue And iRes
            End If
        End Sub

        Public Shared Function GetBitValue(ByVal bValue As Byte, ByVal BitIndex As Byte) As Boolean
            Dim iRes As Long
            iRes = Math.Pow(2, BitIndex)
            If (bValue And iRes) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Overloads Function Equals(ByVal p_MyBitArray As MyBitArray) As Boolean

            ' Two values are equal exactly when their whole bytes match.
            Return Me.m_ByteValue = p_MyBitArray.m_ByteValue

        End Function

        Public Overrides Function Equals(ByVal obj As Object) As Boolean

            ' obj must be a MyBitArray; any other type makes CType throw InvalidCastException.
            Return Me.m_ByteValue = CType(obj, MyBitArray).m_ByteValue

        End Function

        Public Shared Operator =(ByVal Left As MyBitArray, ByVal Right As MyBitArray) As Boolean

            Return Left.Equals(Right)

        End Operator

        Public Shared Operator <>(ByVal Left As MyBitArray, ByVal Right As MyBitArray) As Boolean

            Return (Not Left.Equals(Right))

        End Operator

        Sub CopyFrom(ByVal oSour As MyBitArray)
            Me.m_ByteValue = oSour.m_ByteValue
        End Sub
    End Structure

End Namespace
