' Declares binary load and save methods that each return a success flag.
Imports System.IO

Namespace valtaTia
Public Interface IReadWrite
    Function ReadAll(ByVal rd As BinaryReader) As Boolean
    Function WriteAll(ByVal wt As BinaryWriter) As Boolean

End Interface
End Namespace
