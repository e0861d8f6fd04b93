Imports WeifenLuo.WinFormsUI.Docking

''' <summary>
''' Theme of the main window's dock panel (DockMain). DockPanelSuite 3 shows no DockContent until
''' the panel has a real theme, and no theme package is to be had: this one takes the skin,
''' colours, images, painting and every factory of a new DockPanel's default theme.
''' </summary>
Public Class DockMainTheme
    Inherits ThemeBase

    Public Sub New()
        Dim oDefault As ThemeBase = New DockPanel().Theme
        Skin = oDefault.Skin
        ColorPalette = oDefault.ColorPalette
        ImageService = oDefault.ImageService
        PaintingService = oDefault.PaintingService
        With oDefault.Extender
            Extender.DockPaneFactory = .DockPaneFactory
            Extender.DockPaneSplitterControlFactory = .DockPaneSplitterControlFactory
            Extender.WindowSplitterControlFactory = .WindowSplitterControlFactory
            Extender.FloatWindowFactory = .FloatWindowFactory
            Extender.DockWindowFactory = .DockWindowFactory
            Extender.DockPaneCaptionFactory = .DockPaneCaptionFactory
            Extender.DockPaneStripFactory = .DockPaneStripFactory
            Extender.AutoHideStripFactory = .AutoHideStripFactory
            Extender.AutoHideWindowFactory = .AutoHideWindowFactory
            Extender.PaneIndicatorFactory = .PaneIndicatorFactory
            Extender.PanelIndicatorFactory = .PanelIndicatorFactory
            Extender.DockOutlineFactory = .DockOutlineFactory
            Extender.DockIndicatorFactory = .DockIndicatorFactory
        End With
    End Sub
End Class
