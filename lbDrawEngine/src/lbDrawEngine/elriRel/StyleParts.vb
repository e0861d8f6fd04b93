Namespace lbDrawEngine.elriRel
    Partial Public Class Style
        Public Sub SetBorders(ByVal tColor As Color, ByVal eStyle As Border.LineStyle, ByVal eWeight As Border.LineWeight)
            LeftBorder.SetValues(tColor, eStyle, eWeight)
            TopBorder.SetValues(tColor, eStyle, eWeight)
            RightBorder.SetValues(tColor, eStyle, eWeight)
            BottomBorder.SetValues(tColor, eStyle, eWeight)
        End Sub
    End Class

    Partial Public Class Interior
        Public Sub SetValues(ByVal tColor As Color, ByVal ePattern As PatternStyle, ByVal tPatternColor As Color)
            Color = tColor
            Pattern = ePattern
            PatternColor = tPatternColor
        End Sub
    End Class
End Namespace
