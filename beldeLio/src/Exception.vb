Option Strict On
Option Explicit On

''' <summary>
''' Указывает на ошибку в библиотеке beldeLio
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class NetGridException : Inherits System.ApplicationException

    ''' <summary>
    ''' Создание экземпляра объекта с указаным описанием ошибки
    ''' </summary>
    ''' <param name="p_strErrDescription">Строка, в которой содержится описание ошибки</param>
    ''' <remarks></remarks>
    Sub New(ByVal p_strErrDescription As String)
        ' Passes the description to the base class, where it becomes the Message text.
        MyBase.New(p_strErrDescription)
    End Sub

    ''' <summary>
    ''' Cоздание экземпляра объекта с указаным описанием ошибки и ссылкой на объект вызвавший ошибку
    ''' </summary>
    ''' <param name="p_strErrDescription">Строка, в которой содержится описание ошибки</param>
    ''' <param name="p_InnerException">Ссылка на объект вызвавший ошибку</param>
    ''' <remarks></remarks>
    Sub New(ByVal p_strErrDescription As String, ByVal p_InnerException As Exception)
        ' The inner exception keeps the original failure available to callers through
        ' InnerException.
        MyBase.New(p_strErrDescription, p_InnerException)
    End Sub

End Class

''' <summary>
''' Указывает, объект реадолько: независимо от запросов объект всегда возвращает только данные
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class ObjectIsReadOnlyException : Inherits NetGridException

    ''' <summary>
    ''' Создание экземпляра объекта с указаным описанием ошибки
    ''' </summary>
    ''' <param name="p_strErrDescription">Строка, в которой содержится описание ошибки</param>
    ''' <remarks></remarks>
    Sub New(ByVal p_strErrDescription As String)
        ' Deriving from NetGridException lets one handler for that type also catch this
        ' read-only case.
        MyBase.New(p_strErrDescription)
    End Sub

    ''' <summary>
    ''' Cоздание экземпляра объекта с указаным описанием ошибки и ссылкой на объект вызвавший ошибку
    ''' </summary>
    ''' <param name="p_strErrDescription">Строка, в которой содержится описание ошибки</param>
    ''' <param name="p_InnerException">Ссылка на объект вызвавший ошибку</param>
    ''' <remarks></remarks>
    Sub New(ByVal p_strErrDescription As String, ByVal p_InnerException As Exception)
        ' Same as the first constructor, with the cause kept as InnerException.
        MyBase.New(p_strErrDescription, p_InnerException)
    End Sub

End Class
