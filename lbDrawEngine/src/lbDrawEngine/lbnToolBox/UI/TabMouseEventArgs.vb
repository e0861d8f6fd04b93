Option Strict On
Imports System
Imports System.Windows.Forms

Namespace lbDrawEngine.lbnToolBox.UI
'''<summary>
'''a delegate for handling the mouse events of a ToolBoxTab.
'''</summary>
Public Delegate Sub TabMouseEventHandler(sender As ToolBoxTab, e As MouseEventArgs)
'''<summary>
'''a delegate for handling the selection-change events of a ToolBoxTab
'''</summary>
Public Delegate Sub TabSelectionChangedHandler(sender As ToolBoxTab, e As EventArgs)
End Namespace
