' Wraps a Dictionary and exposes only a small subset of it. Add works as add-or-replace, so a
' repeated key overwrites its value instead of throwing.
Namespace lbDrawEngine.lbnUtilities
''' <summary>
''' Add, Remove, Clear and the indexer setter lock. ContainsKey, TryGetValue, the indexer getter and enumeration do not.
''' </summary>
Public Class SafeDictionary(Of TKey,TValue)
    Private ReadOnly _Padlock As New Object
    ''' <summary>
    ''' Each constructor replaces the instance created by this initializer.
    ''' </summary>
    Private ReadOnly _Dictionary As New Dictionary(Of TKey,TValue)
    ''' <summary>
    ''' The comparer decides key equality; for example, a case-insensitive string comparer makes "A"
    ''' and "a" one key.
    ''' </summary>
    Public Sub New(ByVal capacity As Integer,ByVal comp As System.Collections.Generic.IEqualityComparer(Of TKey))
        _Dictionary=New Dictionary(Of TKey,TValue)(capacity,comp)
    End Sub
    Public Sub New()
        _Dictionary=New Dictionary(Of TKey,TValue)
    End Sub
    Public Function ContainsKey(ByVal key As TKey) As Boolean
        Return _Dictionary.ContainsKey(key)
    End Function
    Public Function TryGetValue(ByVal key As TKey,ByRef value As TValue) As Boolean
        Return _Dictionary.TryGetValue(key,value)
    End Function
    Default Public Property Item(ByVal key As TKey) As TValue
        Get
            ' A missing key raises KeyNotFoundException; TryGetValue is the lookup that does not
            ' throw.
            Return _Dictionary(key)
        End Get
        Set(ByVal value As TValue)
            SyncLock _Padlock
                _Dictionary(key)=value
            End SyncLock
        End Set
    End Property
    ''' <summary>
    ''' Hands out the Dictionary's own enumerator, which throws if the dictionary changes during
    ''' enumeration.
    ''' </summary>
    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of System.Collections.Generic.KeyValuePair(Of TKey,TValue))
        Return _Dictionary.GetEnumerator()
    End Function
    Public Sub Add(ByVal key As TKey,ByVal value As TValue)
        SyncLock _Padlock
            If Not (_Dictionary.ContainsKey(key)) Then
                _Dictionary.Add(Key,Value)
            Else
                _Dictionary(key)=value
            End If
        End SyncLock
    End Sub
    Public Sub Remove(ByVal Key As TKey)
        SyncLock _Padlock
            _Dictionary.Remove(Key)
        End SyncLock
    End Sub
    Public Sub Clear()
        SyncLock _Padlock
            _Dictionary.Clear()
        End SyncLock
    End Sub
    ''' <summary>
    ''' Returns -1 when the dictionary is empty.
    ''' </summary>
    Public Function UBound() As Integer
        Return _Dictionary.Count-1
    End Function
    Public Function Count() As Integer
        Return _Dictionary.Count
    End Function
End Class
End Namespace
