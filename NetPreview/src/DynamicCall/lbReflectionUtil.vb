' Friend delegate signatures. One compares two records and returns an Integer; the other two take
' a byte array and a record and return nothing.
Imports System

Namespace DynamicCall
	Friend Delegate Function QuickCompareDelegate(ByVal record1 As Object, ByVal record2 As Object) As Integer
	Friend Delegate Sub QuickReadDelegate(ByVal bytes As Byte(), ByVal record As Object)
	Friend Delegate Sub QuickWriteDelegate(ByVal bytes As Byte(), ByVal record As Object)

End Namespace
