' Copied from 009 lbDrawEngine/UTILITIES.vb (same project code; beldeLio may not reference 009):
' the helpers beldeLio's own files call.
Imports System.Drawing

Module MdlFunctions
        '/<summary>对a,b按小到大排列</summary>
        Public Sub SortAB(ByRef A As Integer, ByRef B As Integer)
            Dim c As Integer
            ' Equal values are left as they are. After the call A is never greater than B.
            If A > B Then
                c = A
                A = B
                B = c
            End If
        End Sub

        Public Sub SortAB(ByRef A As Double, ByRef B As Double)
            Dim c As Double
            If A > B Then
                c = A
                A = B
                B = c
            End If
        End Sub

        Public Sub SortAB(ByRef A As Single, ByRef B As Single)
            Dim c As Single
            If A > B Then
                c = A
                A = B
                B = c
            End If
        End Sub

        Public Function NZZ(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then
                Return ""
            Else
                Return CType(value, String)
            End If
        End Function
        Public Function NZD(ByVal value As Object) As Date
            If IsDate(value) Then
                Return CType(value, Date)
            Else
                ' Day and month are both 1, so this literal parses to 1 January 1900 under either
                ' date order. Callers cannot tell it apart from a real date of that day.
                Return CType("01/01/1900", Date)
            End If
        End Function

        Public Function NZN(ByVal value As Object) As Double
            If value Is Nothing OrElse IsDBNull(value) Then
                Return 0
            Else
                If IsNumeric(value) Then
                    Return CType(value, Double)
                Else
                    ' Text that is not numeric also gives 0, the same as Nothing or DBNull.
                    Return 0
                End If

            End If
        End Function
        Friend Function ZoomedRect(ByVal r As Rectangle, ByVal fZoom As Single) As Rectangle
            ' Each field is rounded separately, so the scaled right edge can be one pixel off from
            ' rounding (X + Width) * fZoom.
            Return New Rectangle(Zoomed(r.X, fZoom), Zoomed(r.Y, fZoom), Zoomed(r.Width, fZoom), Zoomed(r.Height, fZoom))
        End Function
        Public Function ToBoolean(ByVal tValue As Object) As Boolean
            If TypeOf (tValue) Is Boolean Then
                Return CBool(tValue)
            ElseIf TypeOf (tValue) Is String Then
                ' Only "yes", "true", "y" and "1" give True, in any letter case. Because strings
                ' are handled before numbers, "2" gives False.
                Dim tTemp = LCase(tValue)
                If tTemp = "yes" OrElse tTemp = "true" OrElse tTemp = "y" OrElse _
                   tTemp = "1" Then
                    Return True
                End If
                Return False
            ElseIf IsNumeric(tValue) Then
                ' A non-string numeric value is True whenever it is not zero.
                If CType(tValue, Double) <> 0 Then
                    Return True
                End If
                Return False
            Else

                Return False
            End If

        End Function

        Public Function FormatMyDate(ByVal dDate As Date, ByVal sFormat As String) As String
            Dim nYear, nMonth, nDay As Integer
            Dim nHour, nMinute, nSecond As Integer
            Dim sSeParat As String

            nYear = dDate.Year
            nMonth = dDate.Month
            nDay = dDate.Day
            nHour = dDate.Hour
            nMinute = dDate.Minute
            nSecond = dDate.Second

            sSeParat = ""

            Select Case sFormat
                Case "MM/dd/yyyy"
                    sSeParat = "/"
                    Return TwoNumText(nMonth) & sSeParat & TwoNumText(nDay) & _
                          sSeParat & CStr(nYear)
                Case "MM-dd-yyyy"
                    sSeParat = "-"
                    Return TwoNumText(nMonth) & sSeParat & TwoNumText(nDay) & _
                          sSeParat & CStr(nYear)
                Case "yyyy/MM/dd"
                    sSeParat = "/"
                    Return CStr(nYear) & sSeParat & TwoNumText(nMonth) & _
                    sSeParat & TwoNumText(nDay)
                Case "yyyy-MM-dd"
                    sSeParat = "-"
                    Return CStr(nYear) & sSeParat & TwoNumText(nMonth) & _
                    sSeParat & TwoNumText(nDay)
                Case "yyyy/MM/dd hh:mm:ss"
                    sSeParat = "/"
                    ' Hours come from Date.Hour, which runs 0 to 23, so every "hh" case here
                    ' prints a 24-hour clock.
                    Return CStr(nYear) & sSeParat & TwoNumText(nMonth) & _
                   sSeParat & TwoNumText(nDay) & " " & _
                   TwoNumText(nHour) & ":" & TwoNumText(nMinute) & ":" & TwoNumText(nSecond)
                Case "yyyy-MM-dd hh:mm:ss"
                    sSeParat = "-"
                    Return CStr(nYear) & sSeParat & TwoNumText(nMonth) & _
                   sSeParat & TwoNumText(nDay) & " " & _
                   TwoNumText(nHour) & ":" & TwoNumText(nMinute) & ":" & TwoNumText(nSecond)

                Case "yyyy/MM/dd hh:mm"
                    sSeParat = "/"
                    Return CStr(nYear) & sSeParat & TwoNumText(nMonth) & _
                   sSeParat & TwoNumText(nDay) & " " & _
                   TwoNumText(nHour) & ":" & TwoNumText(nMinute)

                Case "yyyy-MM-dd hh:mm"
                    sSeParat = "-"
                    Return CStr(nYear) & sSeParat & TwoNumText(nMonth) & _
                   sSeParat & TwoNumText(nDay) & " " & _
                   TwoNumText(nHour) & ":" & TwoNumText(nMinute)

                Case "hh:mm:ss"

                    Return TwoNumText(nHour) & ":" & TwoNumText(nMinute) & ":" & TwoNumText(nSecond)

                Case "hh:mm"

                    Return TwoNumText(nHour) & ":" & TwoNumText(nMinute)

                Case Else

                    ' Any other pattern goes to the VB Format function unchanged.
                    Return Format(dDate, sFormat)

            End Select

        End Function


        Public Function GetDateMask(ByVal sFormat As String) As String

            Select Case sFormat
                Case "MM/dd/yyyy"
                    ' Slash and dash formats share one mask that uses "-". A 0 is a required
                    ' digit, and the 9 in the hour lets its first digit be left out.
                    Return "00-00-0000"
                Case "MM-dd-yyyy"
                    Return "00-00-0000"
                Case "yyyy/MM/dd"
                    Return "0000-00-00"
                Case "yyyy-MM-dd"
                    Return "0000-00-00"
                Case "yyyy/MM/dd hh:mm:ss"
                    Return "0000-00-00 90:00:00"
                Case "yyyy-MM-dd hh:mm:ss"
                    Return "0000-00-00 90:00:00"
                Case "yyyy/MM/dd hh:mm"
                    Return "0000-00-00 90:00"
                Case "yyyy-MM-dd hh:mm"
                    Return "0000-00-00 90:00"
                Case "hh:mm:ss"
                    Return "90:00:00"
                Case "hh:mm"
                    Return "90:00"
                ' An empty format means no mask at all. Any unlisted format falls back to a plain
                ' date mask.
                Case ""
                    Return ""
                Case Else
                    Return "0000-00-00"
            End Select

        End Function

        Private Function TwoNumText(ByVal dNum As Integer) As String

            If dNum < 10 Then
                ' Only values 0 to 9 get a leading zero, so 7 gives "07". The year is not padded.
                Return "0" & CStr(dNum)
            Else
                Return CStr(dNum)
            End If

        End Function

        Public Function GlobalIsEmpty(ByVal oValue As Object) As Boolean

            If oValue Is Nothing OrElse IsDBNull(oValue) Then Return True

            Return False

        End Function

        Public Function GlobalIsNullOrEmpty(ByVal oValue As Object) As Boolean

            If oValue Is Nothing OrElse IsDBNull(oValue) Then Return True

            ' A non-null value must convert with CStr, and an empty result counts as empty.
            If Len(CStr(oValue)) < 1 Then Return True

            Return False

        End Function

        Public Function MyLeft(ByVal sText As String, ByVal iLen As Integer) As String
            If Len(sText) < iLen Then Return sText

            Return Left(sText, iLen)

        End Function

        Public Function MyRight(ByVal sText As String, ByVal iLen As Integer) As String
            If Len(sText) < iLen Then Return sText

            Return Right(sText, iLen)

        End Function
        Friend Function Zoomed(ByVal value As Integer, ByVal fZoom As Single) As Integer
            ' CInt rounds halves to even. For example, 5 * 0.5 = 2.5 gives 2, and 7 * 0.5 = 3.5
            ' gives 4.
            Return CInt(value * fZoom)
        End Function
        Public Function RightString(ByVal sText As String, ByVal SepChars As String) As String
            Dim nPos As Integer, nLen As Integer

            nLen = Len(SepChars)

            nPos = 0

            ' The scan runs backwards to find the last match, with case ignored. An empty SepChars
            ' matches at the last position, so only the last character is returned.
            For ii As Integer = Len(sText) To 1 Step -1
                If StrComp(Mid(sText, ii, nLen), SepChars, CompareMethod.Text) = 0 Then
                    nPos = ii
                    Exit For
                End If
            Next

            If nPos > 0 Then
                ' For example, "a\b\c" with "\" gives nPos 4 and 5 - 4 - 1 + 1 = 1 character,
                ' which is "c".
                Return Right(sText, Len(sText) - nPos - nLen + 1)
            Else
                Return sText
            End If


        End Function
End Module

Namespace lbnUtilities
    Public Class MyAction

        Public Shared LastActionID As Integer = 0

        Public Shared Function AllocID() As Integer
            ' The first call returns 1. The counter is a public field, so any code that sets it
            ' changes the next ID.
            LastActionID += 1
            Return LastActionID
        End Function

    End Class
End Namespace

    Public Structure MyBitArray
        Private m_ByteValue As Byte
        Public Function Count() As Byte
            Return 8
        End Function
        Public Sub New(ByVal value As Byte)
            m_ByteValue = value
        End Sub
        Public Property ByteValue() As Byte
            Get
                Return m_ByteValue
            End Get
            Set(ByVal Value As Byte)
                m_ByteValue = Value
            End Set
        End Property
        Public Sub SetValue(ByVal BitIndex As Byte, ByVal bTrue As Boolean)
            Dim b As Byte
            If bTrue Then
                ' BitIndex must be 0 to 7, because 2^8 = 256 does not fit in a Byte. For example,
                ' index 3 gives the set mask 8 and the clear mask 255 - 8 = 247.
                b = Math.Pow(2, BitIndex)
                m_ByteValue = m_ByteValue Or b
            Else
                b = 255 - Math.Pow(2, BitIndex)
                m_ByteValue = m_ByteValue And b
            End If
        End Sub

        Public Function GetValue(ByVal BitIndex As Byte) As Boolean

            ' Widening to Long keeps the And valid for any index. An index above 7 masks no stored
            ' bit and returns False. For example, byte 5 (binary 101) at index 2 gives mask 4,
            ' which is non-zero, so True.
            If (CLng(m_ByteValue) And CLng(Math.Pow(2, BitIndex))) <> 0 Then
                Return True
            Else
                Return False
            End If
        End Function
        Default Public Property BitArray(ByVal BitIndex As Byte) As Boolean
            Get
                Return GetValue(BitIndex)
            End Get
            Set(ByVal Value As Boolean)
                SetValue(BitIndex, Value)
            End Set
        End Property

        Public Shared Sub SetBitValue(ByRef BitValue As Byte, ByVal bTrue As Boolean, ByVal BitIndex As Byte)
            Dim b As Byte
            If bTrue Then
                b = Math.Pow(2, BitIndex)
                BitValue = BitValue Or b
            Else
                b = 255 - Math.Pow(2, BitIndex)
                BitValue = BitValue And b
            End If
        End Sub
        Public Shared Function GetBitValue(ByVal bValue As Byte, ByVal BitIndex As Byte) As Boolean
            If ((bValue And CLng(Math.Pow(2, BitIndex))) <> 0) Then
                Return True
            Else
                Return False
            End If
        End Function
        Public Overloads Function Equals(ByVal p_MyBitArray As MyBitArray) As [Boolean]
            Return (m_ByteValue = p_MyBitArray.m_ByteValue)
        End Function
        Public Overloads Overrides Function Equals(ByVal obj As [Object]) As [Boolean]
            ' Only a MyBitArray may be passed, because the cast throws InvalidCastException for
            ' any other type.
            Return (m_ByteValue = CType(obj, MyBitArray).m_ByteValue)
        End Function
        Public Shared Operator =(ByVal Left As MyBitArray, ByVal Right As MyBitArray) As [Boolean]
            Return Left.Equals(Right)
        End Operator
        Public Shared Operator <>(ByVal Left As MyBitArray, ByVal Right As MyBitArray) As [Boolean]
            Return Not Left.Equals(Right)
        End Operator
        Public Sub CopyFrom(ByVal oSour As MyBitArray)
            m_ByteValue = oSour.m_ByteValue
        End Sub
    End Structure

    ''' <summary>
    ''' Two maps are kept side by side: integer key to object in m_ObjectList, and name to index in
    ''' m_NameToIndex.
    ''' </summary>
    Public Class MyCollectionBase(Of TObject)

#Region "Base Data and method"

        Protected m_ObjectList As New SortedList(Of Integer, TObject)
        Protected m_NameToIndex As New lbnCommon.NameToIndex

        Public ReadOnly Property InnerCount() As Integer
            Get
                Return m_ObjectList.Count
            End Get
        End Property

        Public ReadOnly Property Values() As IList(Of TObject)
            Get
                Return m_ObjectList.Values
            End Get
        End Property

        Private Sub LoopAll()

            For Each v As KeyValuePair(Of Integer, TObject) In m_ObjectList

            Next

        End Sub

        Public Sub InnerAdd(ByVal IntKey As Integer, ByVal ObjectName As String, ByVal vObject As TObject, _
                            ByVal ObjectIndex As Integer, Optional ByVal nInsertAt As Integer = -1)

            ' The name map is told about the insert before the new name is added, and the object
            ' list is updated last.
            m_NameToIndex.CallBeforeInsert(nInsertAt, 1)
            m_NameToIndex.Add(ObjectName, ObjectIndex)
            ' IntKey must not already be present, because SortedList.Add throws ArgumentException
            ' on a duplicate key.
            m_ObjectList.Add(IntKey, vObject)

        End Sub

        '/<remarks> if vIndex is string get its index. </remarks>
        Friend Function F_GetIndex(ByVal vIndex As Object) As Integer

            ' A string is looked up by name. Any other value is cast straight to Integer.
            If TypeOf (vIndex) Is String Then
                Return m_NameToIndex.IndexOf(vIndex)
            Else
                Return CType(vIndex, Integer)
            End If

        End Function

        Friend Sub ReAttachIndex(ByVal ObjectName As String, ByVal ObjectIndex As Integer)

            ' An empty name is ignored. An existing name is pointed at the new index, and a new
            ' name is added.
            If Len(ObjectName) > 0 Then

                If m_NameToIndex.ContainsKey(ObjectName) Then
                    m_NameToIndex(ObjectName) = ObjectIndex
                Else
                    m_NameToIndex.Add(ObjectName, ObjectIndex)
                End If

            End If

        End Sub

        Public Sub Clear()
            m_ObjectList.Clear()
            m_NameToIndex.Clear()
        End Sub

        Public Sub InnerRemove(ByVal IntKey As Integer, ByVal ObjectName As String, ByVal ObjectIndex As Integer)
            m_NameToIndex.CallBeforeRemove(ObjectName, ObjectIndex)
            ' A missing IntKey is ignored, because SortedList.Remove just returns False.
            m_ObjectList.Remove(IntKey)
        End Sub

        Default Public ReadOnly Property Item(ByVal IntKey As Integer) As TObject
            Get
                ' A missing key throws KeyNotFoundException.
                Return m_ObjectList(IntKey)
            End Get
        End Property

        Public Function IndexOf(ByVal vObject As Object) As Integer

            If TypeOf (vObject) Is String Then
                Return m_NameToIndex.IndexOf(CType(vObject, String))
            Else
                Return CType(vObject, Integer)
            End If

        End Function

        Public Function ContainsKey(ByVal IntKey As Integer) As Boolean
            Return m_ObjectList.ContainsKey(IntKey)
        End Function

        Public Function ContainsName(ByVal ObjectName As String) As Boolean
            Return m_NameToIndex.ContainsKey(ObjectName)
        End Function

        Public Function Contains(ByVal vObject As TObject) As Object
            ' The value list is searched with default equality, and the Boolean result is returned
            ' boxed as Object.
            Return m_ObjectList.ContainsValue(vObject)
        End Function

        Public Function ChangeName(ByVal ObjectIndex As Integer, ByVal OldName As String, ByVal NewName As String) As Boolean
            Return m_NameToIndex.ChangeName(OldName, NewName, ObjectIndex)
        End Function

#End Region


    End Class

''' <summary>
''' Header of a saved grid stream (from 009 CollectionObjectCheck): object code, version, count.
''' </summary>
Public Class ObjectCheck
    Implements IReadWrite
    Public ObjCode As Integer = 10001
    Public Version As Integer = 1
    Private m_ObjectCount As Integer = 0

    Public Sub New()
    End Sub

    Public Sub New(ByVal nObjCode As Integer)
        ObjCode = nObjCode
    End Sub

    Public Sub Read(ByVal rd As System.IO.BinaryReader) Implements IReadWrite.Read
        ObjCode = rd.ReadInt32
        Version = rd.ReadInt32
        m_ObjectCount = rd.ReadInt32
    End Sub

    Public Sub Write(ByVal wt As System.IO.BinaryWriter) Implements IReadWrite.Write
        wt.Write(ObjCode)
        wt.Write(Version)
        wt.Write(m_ObjectCount)
    End Sub
End Class
