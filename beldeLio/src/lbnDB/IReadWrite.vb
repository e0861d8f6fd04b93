' Contract for objects serialized through a BinaryReader and BinaryWriter.
Imports System.IO
Namespace lbnDB
	Public Interface IReadWrite
		Sub Read(ByVal rd As BinaryReader)
		Sub Write(ByVal wt As BinaryWriter)
	End Interface
End Namespace
