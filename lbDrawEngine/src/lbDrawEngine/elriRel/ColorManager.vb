' Provides shared read-only default colors for drawing, selection, focus and hit-test marks. Two
' of them come from the Windows Forms Control defaults and are read once, when the class is first
' used; the rest are fixed colors.
Namespace lbDrawEngine.elriRel
Public Class ColorManager

    Public Shared ReadOnly DefaultBackColor As Color = Color.White
    Public Shared ReadOnly DefaultForeColor As Color = System.Windows.Forms.Control.DefaultForeColor
    Public Shared ReadOnly DefaultBorderColor As Color = Color.Black
    Public Shared ReadOnly DefaultControlBackColor As Color = System.Windows.Forms.Control.DefaultBackColor
    Public Shared ReadOnly DefaultFocusColor As Color = Color.Black
    Public Shared ReadOnly DefaultSelectionBackColor As Color = Color.FromArgb(95, 166, 210)
    Public Shared ReadOnly DefaultSelectionForeColor As Color = Color.Red
    Public Shared ReadOnly DefaultPrimaryColumnColor As Color = Color.LightCyan
    Public Shared ReadOnly DefaultSelectedMarkForeColor As Color = Color.Black
    Public Shared ReadOnly DefaultSelectedMarkBackColor As Color = Color.LightGreen
    Public Shared ReadOnly DefaultMouseHitTestBackColor As Color = Color.Red
    Public Shared ReadOnly DefaultInvisibleBackColor As Color = Color.Bisque

End Class
End Namespace
