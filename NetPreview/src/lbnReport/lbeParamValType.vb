' Value kinds for report parameters, numbered 0 to 4.
Namespace lbnReport
    Public Enum lbeParamValType
        VTString
        VTNumeric
        VTDateTime
        VTAnsiString
        VTYesNo
    End Enum

End Namespace
