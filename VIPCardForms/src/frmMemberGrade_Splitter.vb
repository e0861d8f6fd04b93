Partial Public Class frmMemberGrade
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
End Class
