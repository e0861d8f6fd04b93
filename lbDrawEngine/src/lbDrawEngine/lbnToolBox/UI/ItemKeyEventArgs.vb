Option Strict On
Imports System
Imports System.Windows.Forms

Namespace lbDrawEngine.lbnToolBox.UI
''' <summary>
''' Takes no arguments, so a handler gets neither sender nor layout details from the call and must
''' find them elsewhere.
''' </summary>
Public Delegate Sub LayoutFinished()

'''<summary>
'''a delegate for handling the key events of a ToolBoxItem.
'''</summary>
Public Delegate Sub ItemKeyEventHandler(sender As ToolBoxItem, e As KeyEventArgs)
'''<summary>
'''a delegate for handling the key events of a ToolBoxItem.
'''</summary>
Public Delegate Sub ItemKeyPressEventHandler(sender As ToolBoxItem, e As KeyPressEventArgs)
'''<summary>
'''a delegate for handling the mouse events of a ToolBoxItem.
'''</summary>
Public Delegate Sub ItemMouseEventHandler(sender As ToolBoxItem, e As MouseEventArgs)

End Namespace
