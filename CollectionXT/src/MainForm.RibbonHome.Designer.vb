Partial Class MainForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents KryptonRibbon As ComponentFactory.Krypton.Ribbon.KryptonRibbon
    Friend WithEvents KryptonPanel1 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonManager1 As ComponentFactory.Krypton.Toolkit.KryptonManager
    Friend WithEvents KRibbonTabHome As ComponentFactory.Krypton.Ribbon.KryptonRibbonTab
    Friend WithEvents KRibbonGroupHomeGames As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupTriple1 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents KRibbonEditGame As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KRibbonDeleteGame As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents BtnSpecTheme As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents KryptonDockingManager As ComponentFactory.Krypton.Docking.KryptonDockingManager
    Friend WithEvents KryptonDockableWorkspaceMain As ComponentFactory.Krypton.Docking.KryptonDockableWorkspace
    Friend WithEvents KryptonRibbonTab3 As ComponentFactory.Krypton.Ribbon.KryptonRibbonTab
    Friend WithEvents KRibbonGroupToolsApplication As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupTriple3 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents KryptonRibbonGroupButton7 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KRibbonCloudSync As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents ToolStripLblTotal As ToolStripStatusLabel
    Friend WithEvents KRibbonGroupHomeNew As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupTriple5 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents KRibbonAddPlatform As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KRibbonAddGame As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroupSeparator1 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator
    Friend WithEvents KryptonRibbonGroupTriple6 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents KRibbonCopyGame As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KRibbonPasteGame As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonTab1 As ComponentFactory.Krypton.Ribbon.KryptonRibbonTab
    Friend WithEvents KryptonRibbonGroupSeparator2 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator
    Friend WithEvents KryptonRibbonGroupTriple4 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents KRibbonGamesWishlist As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KRibbonGamesCollection As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KRibbonGamesAll As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonTab4 As ComponentFactory.Krypton.Ribbon.KryptonRibbonTab
    Friend WithEvents KRibbonGroupHelpGameXT As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupTriple7 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents KRibbonAbout As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KRibbonUpdateApp As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroupSeparator3 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator
    Friend WithEvents KryptonRibbonGroupTriple8 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents KRibbonHelp As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KRibbonGroupViewPanels As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupTriple9 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
End Class
