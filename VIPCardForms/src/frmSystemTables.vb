''' <summary>
''' Declares the public class frmSystemTables, which defines no members or behavior here.
''' </summary>
Public Class frmSystemTables

End Class
