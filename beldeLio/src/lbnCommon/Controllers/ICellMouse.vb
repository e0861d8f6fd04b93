' Declares the per-cell mouse callbacks a controller implements, each receiving the ExportedCell
' involved along with the event arguments.
Option Strict On
Option Explicit On
Namespace lbnCommon.Controllers
    Public Interface ICellMouse

        Sub CellMouseDown(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)
        Sub CellMouseMove(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)
        Sub CellMouseUp(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)
        ''' <summary>
        ''' Enter and Hover get plain EventArgs, so unlike the other four they carry no button or
        ''' pointer position.
        ''' </summary>
        Sub CellMouseEnter(ByVal oCell As ExportedCell, ByVal e As EventArgs)
        Sub CellMouseHover(ByVal oCell As ExportedCell, ByVal e As EventArgs)
        Sub CellMouseDoubleClick(ByVal oCell As ExportedCell, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Interface
End Namespace
