Partial Class MainForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    Friend WithEvents KRibbonGroupHomeSearch As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup
    Friend WithEvents KryptonRibbonGroupLines4 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLines
    Friend WithEvents KryptonRibbonGroupLabel3 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLabel
    Friend WithEvents KRibbonTextBoxSearch As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTextBox
    Friend WithEvents KRibbonSearchBtnSpecEraseSearch As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents KryptonRibbonGroupSeparator8 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator
    Friend WithEvents KryptonRibbonGroupTriple19 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents KRibbonAdvancedFilters As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KRibbonSearchBtnSpecSearch As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents KRibbonSearchTabDescField As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KRibbonSearchTabCommentsField As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroupLines1 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLines
    Friend WithEvents KryptonRibbonGroupLabel1 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLabel
    Friend WithEvents KRibbonTextBoxContextSearch As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTextBox
    Friend WithEvents KryptonRibbonGroupTriple21 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents KBtnRibbonSearchTabSearchNow As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KBtnRibbonSearchTabClearSearch As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroupSeparator9 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator
    Friend WithEvents KRibbonBtnToogleFilters As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents ToolStripStatusGutter As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents KryptonContextMenuHeading2 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading
    Private WithEvents KryptonContextMenuItems1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KCtxGridMenuItemAdd As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxGridMenuSepAddEdit As ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator
    Private WithEvents KCtxGridMenuItemEdit As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Private WithEvents KCtxGridMenuItemDelete As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxMenuGrid As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents KCtxGridMenuHeadingGroupRow As ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading
    Friend WithEvents KCtxGridMenuIGroupRowItems As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KCtxGridMenuItemExpand As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxGridMenuItemCollapse As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonContextMenuHeading3 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading
    Friend WithEvents KCtxtMenuItemSettings As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxtMenuItemUpdates As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxtMenuItemAbout As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KRibbonQATBtnReset As ComponentFactory.Krypton.Ribbon.KryptonRibbonQATButton
    Friend WithEvents KRibbonQATBtnBackup As ComponentFactory.Krypton.Ribbon.KryptonRibbonQATButton
    Friend WithEvents KryptonPaletteContextMenu As JDHSoftware.Krypton.Toolkit.PalettesSelector.KryptonPaletteContextMenu
    Friend WithEvents KryptonRibbonGroupSeparator10 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator
    Friend WithEvents KryptonRibbonGroupTriple14 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents KRibbonBackup As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KRibbonEraseAll As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
End Class
