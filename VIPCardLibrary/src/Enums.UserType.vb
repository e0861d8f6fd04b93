Namespace Enums
    ''' <summary>Kinds of users: at logon (registered customer, agent, visitor) and a shop's owner (HR_User.UserType).</summary>
    Public Enum lbeUserType
        eRegisteredCustomer = 0
        eRegAgentCatelog = 1
        eFreeVisitor = 2
        ecutShopOwner = 3
    End Enum
End Namespace
