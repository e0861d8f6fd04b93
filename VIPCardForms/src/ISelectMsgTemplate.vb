' Receives a chosen message template record and exposes the object that requested it.
Imports VIPCardLibrary.Sys.Msg.CMsgTemplateTbl

Public Interface ISelectMsgTemplate
    ReadOnly Property MsgTemplateCaller() As Object
    Function AddMsgTemplate(ByVal oMsgTemplateRecord As CMsgTemplateRecord) As Boolean
End Interface
