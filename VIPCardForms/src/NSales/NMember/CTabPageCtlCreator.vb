' Declares an empty class in the member sales namespace, with no members.
Namespace NSales.NMember
Public Class CTabPageCtlCreator

End Class
End Namespace
