''' <summary>
''' Returns a System.Drawing.Icon from the embedded project resources for a requested lbeIconSize,
''' with one read-only property per icon. Each property switches on the size: Big and Middle map to
''' separate resources. ProductIcon is the default property, so an instance can be indexed directly
''' as obj(size). It is the only one that always returns an icon, because Small and any unlisted
''' size value both fall back to its small resource. ExchangeShiftIcon, ExitIcon, GoHomeIcon and
''' HelpIcon return Nothing for Small and for any other value, so callers must check for Nothing
''' before drawing. The class has no fields, so each result depends only on the size argument.
''' </summary>
Public Class CSpecialIcons

    Default Public ReadOnly Property ProductIcon(ByVal eIconSize As lbeIconSize) As System.Drawing.Icon
        Get
            Select Case eIconSize
                Case lbeIconSize.Big
                    Return My.Resources.产品大
                Case lbeIconSize.Middle
                    Return My.Resources.产品中
                Case lbeIconSize.Small
                    Return My.Resources.产品小
                Case Else
                    Return My.Resources.产品小
            End Select
        End Get
    End Property

    Public ReadOnly Property ExchangeShiftIcon(ByVal eIconSize As lbeIconSize) As System.Drawing.Icon
        Get
            Select Case eIconSize
                Case lbeIconSize.Big
                    Return My.Resources.换班
                Case lbeIconSize.Middle
                    Return My.Resources.换班中
                Case lbeIconSize.Small
                    Return Nothing
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property

    Public ReadOnly Property ExitIcon(ByVal eIconSize As lbeIconSize) As System.Drawing.Icon
        Get
            Select Case eIconSize
                Case lbeIconSize.Big
                    Return My.Resources.退出大
                Case lbeIconSize.Middle
                    Return My.Resources.退出中
                Case lbeIconSize.Small
                    Return Nothing
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property

    Public ReadOnly Property GoHomeIcon(ByVal eIconSize As lbeIconSize) As System.Drawing.Icon
        Get
            Select Case eIconSize
                Case lbeIconSize.Big
                    Return My.Resources.主页大
                Case lbeIconSize.Middle
                    Return My.Resources.主页中
                Case lbeIconSize.Small
                    Return Nothing
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property

    Public ReadOnly Property HelpIcon(ByVal eIconSize As lbeIconSize) As System.Drawing.Icon
        Get
            Select Case eIconSize
                Case lbeIconSize.Big
                    Return My.Resources.帮助大
                Case lbeIconSize.Middle
                    Return My.Resources.帮助中
                Case lbeIconSize.Small
                    Return Nothing
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property
End Class
