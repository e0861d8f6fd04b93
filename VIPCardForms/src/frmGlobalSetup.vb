''' <summary>
''' Declares a public class that defines no fields, methods or behavior.
''' </summary>
Public Class frmGlobalSetup

End Class
