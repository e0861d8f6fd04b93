' Holds the shared default colors that grid drawing code reads as starting values: white cell
' background, black borders and focus outline, and separate fills for selection and for primary
' and read-only columns. Two of the defaults copy the WinForms Control defaults.
Namespace elriRel
    Public Class ColorManager
        Public Shared ReadOnly DefaultBackColor As Color = Color.White
        Public Shared ReadOnly DefaultForeColor As Color = Control.DefaultForeColor
        Public Shared ReadOnly DefaultBorderColor As Color = Color.Black
        Public Shared ReadOnly DefaultControlBackColor As Color = Control.DefaultBackColor
        Public Shared ReadOnly DefaultFocusColor As Color = Color.Black
        Public Shared ReadOnly DefaultSelectionBackColor As Color = Color.FromArgb(95, 166, 210)
        Public Shared ReadOnly DefaultSelectionForeColor As Color = Color.Red
        Public Shared ReadOnly DefaultPrimaryColumnFillColor As Color = Color.LightCyan
        Public Shared ReadOnly DefaultReadOnlyColumnFillColor As Color = Color.LightGray
    End Class
End Namespace
