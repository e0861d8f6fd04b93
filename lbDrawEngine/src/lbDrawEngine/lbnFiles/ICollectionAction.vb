' Generic add, remove, use-block and undo-use-block operations that report success as Boolean.
' Without an access modifier, the interface is Friend.
Namespace lbDrawEngine.lbnFiles

    Interface ICollectionAction(Of TObject)
        Function InnerAdd(ByVal vObject As TObject) As Boolean
        Function InnerRemove(ByVal vObject As TObject) As Boolean
        Function UseBlock(ByVal oBlock As TObject) As Boolean
        Function UndoUseBlock(ByVal oBlock As TObject) As Boolean
    End Interface
End Namespace
