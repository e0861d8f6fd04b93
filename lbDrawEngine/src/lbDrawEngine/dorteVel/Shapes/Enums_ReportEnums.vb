' Declares enumerations for shapes, selection, paper sizes, member visibility, connectors, scale
' units and mouse actions, plus one editor enum for how editing starts.
Namespace lbDrawEngine.dorteVel.Shapes

    Public Enum NetRptShapeType As Byte
        None = 0
        WinFormControl = 1
        ''' <summary>
        ''' The members after WinFormControl continue implicitly, so IsConnector is 2 and IsList is
        ''' 6.
        ''' </summary>
        IsConnector
        IsLine
        IsEditableBox
        ScrollBar
        IsList ' For bar chart's bar items
    End Enum

    Public Enum NetRptSelectionMode As Byte
        MultiSelection
        SingleSelection
        BandRectSelect
    End Enum

    ''' <summary>
    ''' Integer-based. Custom and USER alias ptCustom (1), and DefaultPaper aliases ptA4 (4), while
    ''' ptNone stays 0.
    ''' </summary>
    Public Enum lbePaperType As Integer
        ptNone = 0
        ptCustom
        ptA3
        ptA3Transverse
        ptA4
        ptA5
        ptLetter
        ptA3Extra
        Custom = ptCustom
        USER = ptCustom
        DefaultPaper = ptA4
    End Enum

    Public Enum NetRptFieldType As Byte
        IsNormal = 0
        IsKeyPrimary
    End Enum
    ''' <summary>
    ''' The bracketed names escape Visual Basic keywords and alias the Is-prefixed members 0 to 3.
    ''' </summary>
    Public Enum NetRptVarMethodType As Byte
        IsPublic = 0
        IsPrivate
        IsProtected
        IsFriend
        [Public] = IsPublic
        [Private] = IsPrivate
        [Protected] = IsProtected
        [Friend] = IsFriend
    End Enum
    Public Enum NetRptVarOrMethod As Byte
        IsVar
        IsMethold
    End Enum
    Public Enum NetRptMethodState As Byte
        IsOverrides
        IsOverridable
        IsMustOverride
        IsOverloads
        IsShadows
    End Enum
    Public Enum NetRptConnectorType As Byte
        IsNormal = 0
        IsMessage
    End Enum

    Public Enum NetRptShapeTypeA As Byte
        Shape
        PartOfShape
        Container
        Page
        sGroup
    End Enum

    ''' <summary>
    ''' Pixel aliases smPixel (2), and smNone at 0 is what an unassigned field of this type holds.
    ''' </summary>
    Public Enum lbeScaleMode As Integer
        smNone = 0
        smTwip = 1
        smPixel = 2
        smMM = 3
        smCM = 4
        smInch = 5
        smFont = 6
        smDpi = 7
        smPoint = 8
        smPDF = 9
        Pixel = smPixel
    End Enum

    Public Enum lbeMouseSign
        None
        ResizeShape
        MoveShape
        MouseCreateShape
        MouseOPForPart
        MouseScrollShape
        ResizeRowCol
    End Enum

End Namespace
Namespace lbDrawEngine.dorteVel.Shapes.Editors
    Public Enum lbeStartEditingMethod As Byte
        NoneEditing = 0
        KeyDownEditing = 0
        MouseClickEditing = 1
        ProgramEditing = 2
    End Enum

End Namespace
