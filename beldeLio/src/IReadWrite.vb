' Contract for objects that write themselves to a BinaryWriter and read themselves back from a
' BinaryReader.
Option Explicit On
Option Strict On

Imports System.IO

Public Interface IReadWrite
    Sub Read(ByVal rd As BinaryReader)
    Sub Write(ByVal wt As BinaryWriter)

End Interface
