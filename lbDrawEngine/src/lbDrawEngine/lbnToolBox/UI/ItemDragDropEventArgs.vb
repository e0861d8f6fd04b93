Option Strict On
Imports System
Imports System.Windows.Forms

Namespace lbDrawEngine.lbnToolBox.UI
''' <summary>
''' a delegate for handling the XmlSerialization event of toolbox items.
''' </summary>
Public Delegate Sub XmlSerializerHandler(sender As ToolBoxItem, e As XmlSerializationEventArgs)
''' <summary>
''' a delegate for handling the selection-changed event of toolbox items.
''' </summary>
Public Delegate Sub ItemSelectionChangedHandler(sender As ToolBoxItem, e As EventArgs)
''' <summary>
''' a delegate for handling the PreDragDrop event of toolbox items.
''' </summary>
Public Delegate Sub PreDragDropHandler(sender As ToolBoxItem, e As PreDragDropEventArgs)
''' <summary>
''' a delegate for handling the DragDropFinished event of toolbox items.
''' </summary>
Public Delegate Sub DragDropFinishedHandler(sender As ToolBoxItem, e As DragDropEffects)
''' <summary>
''' a delegate for handling the RenameFinished event of toolbox items.
''' </summary>
Public Delegate Sub RenameFinishedHandler(sender As ToolBoxItem, e As RenameFinishedEventArgs)

End Namespace
