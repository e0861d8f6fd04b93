' Byte-backed categories starting at None 0; brackets escape VB keywords.
Option Strict Off
Namespace lbDrawEngine.lbnLanguageParser
Public Enum lbeMethodCateg As Byte
    None
    [Sub]
    [Function]
    [Property]
    IsVar
    [Structure]
    [Enum]
    [Class]
End Enum

End Namespace
