' Grid cell type that adds nothing to TCell's width, height, text and style storage.
Option Strict On
Option Explicit On
Imports System.Windows.Forms

Imports lbDrawEngine.lbnUtilities
Imports lbDrawEngine.Attributes
Imports lbDrawEngine.elriRel
Imports lbDrawEngine.Enums
Imports lbDrawEngine.dorteVel
Imports lbDrawEngine.dorteVel.Shapes


Namespace lbDrawEngine.lbnReport.Shapes.Grid

Public Class TGridCell
    Inherits TCell


End Class

End Namespace
