' Byte-backed modifiers, None 0 through Dim 5; brackets escape keywords.
Option Strict Off
Namespace lbDrawEngine.lbnLanguageParser
Public Enum lbeVarMethodType As Byte
    None
    [Public]
    [Protected]
    [Private]
    [Friend]
    [Dim]
End Enum

End Namespace
