Option Strict On
Imports System
Namespace lbDrawEngine.lbnToolBox.UI
    ''' <summary>
    ''' Represents the mode of representation for the toolboxitems of a toolboxtab.
    ''' </summary>
    <Serializable()> Public Enum ViewMode
        LargeIcons
        SmallIcons
        List
    End Enum
    ''' <summary>
    ''' Represents the position of the text in a listview.
    ''' </summary>
    <Serializable()> Public Enum TextPosition
        Top
        Bottom
        Hidden
    End Enum
    ''' <summary>
    ''' Represents the direction guided or caused by a scrollbutton.
    ''' </summary>
    <Serializable()> Public Enum ScrollDirection
        ''' <summary>
        ''' Numbering starts at 3, so Right is 4, Up 5 and Down 6; zero matches no member.
        ''' </summary>
        Left = 3
        Right
        Up
        Down
    End Enum
End Namespace
