' Holds library-wide constants and shared settings; the Shared fields, unlike the Const ones, can
' be changed at run time.
Namespace XDbf
Public Class MyGlobal
    Public Const C_DefaultNodeCountPerBucket As Short = 200 '# of nodes per bucket
    Public Shared C_DefaultMaxBucketCount As Integer = 10007
    Public Const C_MaxKeySize As Byte = 255 '# max key size
    Public Shared MaxItemsBeforeIndexing As Integer = 20000
    Public Shared Debuging As Boolean = True
    Public Shared C_UseLogFileAsCache As Boolean = False

End Class
End Namespace
