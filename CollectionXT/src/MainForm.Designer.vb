Partial Class MainForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(MainForm))
        Dim CustomPalette1 As JDHSoftware.Krypton.Toolkit.PalettesSelector.CustomPalette = New JDHSoftware.Krypton.Toolkit.PalettesSelector.CustomPalette()
        Dim CustomPalette2 As JDHSoftware.Krypton.Toolkit.PalettesSelector.CustomPalette = New JDHSoftware.Krypton.Toolkit.PalettesSelector.CustomPalette()
        Dim CustomPalette3 As JDHSoftware.Krypton.Toolkit.PalettesSelector.CustomPalette = New JDHSoftware.Krypton.Toolkit.PalettesSelector.CustomPalette()
        Dim CustomPalette4 As JDHSoftware.Krypton.Toolkit.PalettesSelector.CustomPalette = New JDHSoftware.Krypton.Toolkit.PalettesSelector.CustomPalette()
        Dim CustomPalette5 As JDHSoftware.Krypton.Toolkit.PalettesSelector.CustomPalette = New JDHSoftware.Krypton.Toolkit.PalettesSelector.CustomPalette()
        Dim CustomPalette6 As JDHSoftware.Krypton.Toolkit.PalettesSelector.CustomPalette = New JDHSoftware.Krypton.Toolkit.PalettesSelector.CustomPalette()
        Dim CustomPalette7 As JDHSoftware.Krypton.Toolkit.PalettesSelector.CustomPalette = New JDHSoftware.Krypton.Toolkit.PalettesSelector.CustomPalette()
        Dim CustomPalette8 As JDHSoftware.Krypton.Toolkit.PalettesSelector.CustomPalette = New JDHSoftware.Krypton.Toolkit.PalettesSelector.CustomPalette()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripLblTotal = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStripSeparator1 = New JDHSoftware.Krypton.Toolkit.StatusStripSeparator()
        Me.ToolStripLblTotalDisplayed = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusGutter = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusTimeTracking = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStripSepTT = New JDHSoftware.Krypton.Toolkit.StatusStripSeparator()
        Me.ToolStripLblDLCAgr = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStripSeparatorDLCAgr = New JDHSoftware.Krypton.Toolkit.StatusStripSeparator()
        Me.ToolStripStatusFilters = New System.Windows.Forms.ToolStripStatusLabel()
        Me.KryptonRibbon = New ComponentFactory.Krypton.Ribbon.KryptonRibbon()
        Me.BtnSpecColTypeGames = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.BtnSpecColTypeBooks = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.BtnSpecTheme = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.KryptonPaletteContextMenu = New JDHSoftware.Krypton.Toolkit.PalettesSelector.KryptonPaletteContextMenu()
        Me.KryptonManager1 = New ComponentFactory.Krypton.Toolkit.KryptonManager(Me.components)
        Me.KryptonPalette1 = New ComponentFactory.Krypton.Toolkit.KryptonPalette(Me.components)
        Me.KRibbonQATBtnLang = New ComponentFactory.Krypton.Ribbon.KryptonRibbonQATButton()
        Me.KRibbonQATBtnReset = New ComponentFactory.Krypton.Ribbon.KryptonRibbonQATButton()
        Me.KRibbonQATBtnBackup = New ComponentFactory.Krypton.Ribbon.KryptonRibbonQATButton()
        Me.KryptonContextMenuHeading1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading()
        Me.KCtxtMenuItemNewGame = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonContextMenuHeading3 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading()
        Me.KCtxtMenuItemSettings = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxtMenuItemUpdates = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxtMenuItemAbout = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.BtnSpecAppMenuExit = New ComponentFactory.Krypton.Ribbon.ButtonSpecAppMenu()
        Me.KRibbonContextSearch = New ComponentFactory.Krypton.Ribbon.KryptonRibbonContext()
        Me.KRibbonContextCustomize = New ComponentFactory.Krypton.Ribbon.KryptonRibbonContext()
        Me.KRibbonTabHome = New ComponentFactory.Krypton.Ribbon.KryptonRibbonTab()
        Me.KRibbonGroupHomeNew = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupTriple5 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonAddGame = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonAddPlatform = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonGroupHomeGames = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupTriple1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonEditGame = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonDeleteGame = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupSeparator1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator()
        Me.KryptonRibbonGroupTriple6 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonCopyGame = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonPasteGame = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonRandomGame = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupTriple33 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonBtnSteamSync = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KCtxSync = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KryptonContextMenuItems6 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxSyncMISteam = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxSyncMIXbox = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonRibbonGroupSeparator2 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator()
        Me.KryptonRibbonGroupTriple4 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonGamesAll = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonGamesCollection = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonGamesWishlist = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupSeparator6 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator()
        Me.KryptonRibbonGroupTriple13 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonEditList = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KCtxMenuEditLists = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KryptonContextMenuItems3 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxEditListPlatform = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxEditListDeveloper = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxEditListStore = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxEditListPublisher = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxEditListGenre = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxEditListTag = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxEditListFormat = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KRibbonGroupHomeSearch = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupLines4 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLines()
        Me.KryptonRibbonGroupLabel3 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLabel()
        Me.KRibbonTextBoxSearch = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTextBox()
        Me.KRibbonSearchBtnSpecSearch = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.KRibbonSearchBtnSpecEraseSearch = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.KryptonRibbonGroupSeparator8 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator()
        Me.KryptonRibbonGroupTriple19 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonAdvancedFilters = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonGpTracking = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupTriple30 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonBtnAutoTimeTrack = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupButton2 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonTab1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonTab()
        Me.KRibbonGroupViewPanels = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupTriple9 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonNavigation = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonDisplay = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupSeparator4 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator()
        Me.KryptonRibbonGroupTriple10 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonDataGridView = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonThumbnails = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupSeparator5 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator()
        Me.KryptonRibbonGroupTriple11 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonDetails = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonStats = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KCtxStatistics = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KRibbonTotals = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonGroupViewActions = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupTriple2 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonHideAll = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonShowAll = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonGroupLayouts = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupTriple23 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonRestoreLastSavedLayout = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonRestoreDefaultLayout = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonChangeLayout = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KCtxLayouts = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KCtxLayoutBuiltInMenuHeading = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading()
        Me.KCtxLayoutBuiltInMenuItems = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxLayoutCustomsHeading = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading()
        Me.KCtxLayoutCustomsMenuItems = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KryptonContextMenuHeading6 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading()
        Me.KryptonContextMenuItems7 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxLayoutManage = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonRibbonGroupSeparator12 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator()
        Me.KryptonRibbonGroupTriple24 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonSaveCurrentLayout = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupSeparator13 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator()
        Me.KryptonRibbonGroupTriple25 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonCustomizeCell = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroup3 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupTriple28 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonHTMLTemplate = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KCtxMenuDetailsTemplates = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KCtxDetailsTemplatesBuiltInHeading = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading()
        Me.KCtxDetailsTemplatesItems = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KryptonRibbonTab3 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonTab()
        Me.KRibbonGroupToolsDatabase = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupTriple12 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonDatabaseOps = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupSeparator10 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator()
        Me.KryptonRibbonGroupTriple14 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonBackup = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonBtnRestore = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KCTxRestore = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KryptonContextMenuItems5 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCTxRestoreItemLocal = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCTxRestoreMenuHeadingOnline = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading()
        Me.KCTxRestoreItemOneDrive = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KRibbonEraseAll = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonGroupToolsApplication = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupTriple3 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KryptonRibbonGroupButton7 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonCloudSync = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupSeparator14 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator()
        Me.KryptonRibbonGroupTriple29 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRBtnImportConfig = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KCtxImportConfig = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KryptonContextMenuItems4 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KryptonContextMenuHeading5 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading()
        Me.KCtxImportConfigSteam = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxImportConfigXbox = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonRibbonTab4 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonTab()
        Me.KRibbonGroupHelpGameXT = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupTriple7 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonAbout = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonUpdateApp = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupSeparator3 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator()
        Me.KryptonRibbonGroupTriple8 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonHelp = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonGroupHelpSupport = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupTriple20 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonForums = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonReportBug = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonFeatures = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupSeparator11 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator()
        Me.KryptonRibbonGroupTriple22 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonContactUs = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonJDHHome = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonTwitter = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupSeparator15 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator()
        Me.KryptonRibbonGroupTriple32 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonLikeGxt = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonTabSearch = New ComponentFactory.Krypton.Ribbon.KryptonRibbonTab()
        Me.KryptonRibbonSearchTabGroupSearch = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupLines1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLines()
        Me.KryptonRibbonGroupLabel1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLabel()
        Me.KRibbonTextBoxContextSearch = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTextBox()
        Me.KryptonRibbonGroupTriple21 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KBtnRibbonSearchTabSearchNow = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KBtnRibbonSearchTabClearSearch = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupSeparator9 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator()
        Me.KryptonRibbonGroupTriple17 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonSearchTabNameField = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonSearchTabDescField = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonSearchTabCommentsField = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonSearchTabGroupFilter = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupLines3 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLines()
        Me.KryptonRibbonSearchTabLblColumn = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLabel()
        Me.KryptonRibbonSearchTabLblOp = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLabel()
        Me.KryptonRibbonSearchTabLblVal = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLabel()
        Me.KryptonRibbonGroupLines2 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLines()
        Me.KRibbonComboBoxFilterColumns = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupComboBox()
        Me.KRibbonComboBoxFilterOperations = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupComboBox()
        Me.KRibbonTextBoxFilterValue = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTextBox()
        Me.KRibbonComboBoxFilterValue = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupComboBox()
        Me.KRibbonDateTimeFilterValue = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupDateTimePicker()
        Me.KryptonRibbonGroupLines5 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLines()
        Me.KRibbonFilterPredicateAnd = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonFilterPredicateNot = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonFilterPredicateOr = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupTriple15 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonBtnAddEditFilter = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonBtnCancelEditFilter = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroupSeparator7 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupSeparator()
        Me.KryptonRibbonGroupTriple18 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonBtnToogleFilters = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonBtnClearFilters = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonBtnDisplayFilters = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonSearchTabGroupClose = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupTriple16 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KryptonRibbonGroupButton3 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KRibbonTabCustomize = New ComponentFactory.Krypton.Ribbon.KryptonRibbonTab()
        Me.KryptonRibbonGroup1 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupLines6 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLines()
        Me.KRibbonCellsLblCells = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupLabel()
        Me.KRibbonCellsComboBox = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupComboBox()
        Me.KryptonRibbonGroupTriple26 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonCellsChangeStyle = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KCtxCells = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KCtxCellsItems = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KRibbonCellsPagesAsGrid = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonRibbonGroup2 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup()
        Me.KryptonRibbonGroupTriple27 = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple()
        Me.KRibbonCellsClose = New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton()
        Me.KryptonPanel1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonDockableWorkspaceMain = New ComponentFactory.Krypton.Docking.KryptonDockableWorkspace()
        Me.KryptonDockingManager = New ComponentFactory.Krypton.Docking.KryptonDockingManager()
        Me.KryptonGalleryRange1 = New ComponentFactory.Krypton.Ribbon.KryptonGalleryRange()
        Me.KryptonGalleryRange2 = New ComponentFactory.Krypton.Ribbon.KryptonGalleryRange()
        Me.KCtxMenuGrid = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KryptonContextMenuHeading2 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading()
        Me.KryptonContextMenuItems1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxGridMenuItemAdd = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxGridMenuSepAddEdit = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator()
        Me.KCtxGridMenuItemEdit = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxGridMItemEditStatus = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxGridMenuEditStatusItems = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxGridMenuItemEditTags = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxGridMenuItemEditPH = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxGridMenuItemDelete = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxGridMenuSepAmazon = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator()
        Me.KCtxGridMenuItemAmazon = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxGridMenuHeadingGroupRow = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading()
        Me.KCtxGridMenuIGroupRowItems = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxGridMenuItemExpand = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxGridMenuItemCollapse = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonContextMenuItems2 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KryptonContextMenuHeading4 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading()
        Me.BgWorkerUpdates = New System.ComponentModel.BackgroundWorker()
        Me.KryptonContextMenuSeparator1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator()
        Me.KryptonContextMenuSeparator2 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator()
        Me.TimerTracker = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1.SuspendLayout()
        CType(Me.KryptonRibbon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel1.SuspendLayout()
        CType(Me.KryptonDockableWorkspaceMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLblTotal, Me.StatusStripSeparator1, Me.ToolStripLblTotalDisplayed, Me.ToolStripStatusGutter, Me.ToolStripStatusTimeTracking, Me.StatusStripSepTT, Me.ToolStripLblDLCAgr, Me.StatusStripSeparatorDLCAgr, Me.ToolStripStatusFilters})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        '
        'ToolStripLblTotal
        '
        Me.ToolStripLblTotal.Name = "ToolStripLblTotal"
        resources.ApplyResources(Me.ToolStripLblTotal, "ToolStripLblTotal")
        '
        'StatusStripSeparator1
        '
        Me.StatusStripSeparator1.Name = "StatusStripSeparator1"
        resources.ApplyResources(Me.StatusStripSeparator1, "StatusStripSeparator1")
        '
        'ToolStripLblTotalDisplayed
        '
        Me.ToolStripLblTotalDisplayed.Name = "ToolStripLblTotalDisplayed"
        resources.ApplyResources(Me.ToolStripLblTotalDisplayed, "ToolStripLblTotalDisplayed")
        '
        'ToolStripStatusGutter
        '
        Me.ToolStripStatusGutter.Name = "ToolStripStatusGutter"
        resources.ApplyResources(Me.ToolStripStatusGutter, "ToolStripStatusGutter")
        Me.ToolStripStatusGutter.Spring = True
        '
        'ToolStripStatusTimeTracking
        '
        Me.ToolStripStatusTimeTracking.Image = My.Resources.Resources.stopwatch_stop_16
        Me.ToolStripStatusTimeTracking.Name = "ToolStripStatusTimeTracking"
        resources.ApplyResources(Me.ToolStripStatusTimeTracking, "ToolStripStatusTimeTracking")
        '
        'StatusStripSepTT
        '
        Me.StatusStripSepTT.Name = "StatusStripSepTT"
        resources.ApplyResources(Me.StatusStripSepTT, "StatusStripSepTT")
        '
        'ToolStripLblDLCAgr
        '
        resources.ApplyResources(Me.ToolStripLblDLCAgr, "ToolStripLblDLCAgr")
        Me.ToolStripLblDLCAgr.Name = "ToolStripLblDLCAgr"
        '
        'StatusStripSeparatorDLCAgr
        '
        Me.StatusStripSeparatorDLCAgr.Name = "StatusStripSeparatorDLCAgr"
        resources.ApplyResources(Me.StatusStripSeparatorDLCAgr, "StatusStripSeparatorDLCAgr")
        '
        'ToolStripStatusFilters
        '
        Me.ToolStripStatusFilters.Name = "ToolStripStatusFilters"
        resources.ApplyResources(Me.ToolStripStatusFilters, "ToolStripStatusFilters")
        '
        'KryptonRibbon
        '
        Me.KryptonRibbon.AllowButtonSpecToolTips = True
        Me.KryptonRibbon.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.BtnSpecColTypeGames, Me.BtnSpecColTypeBooks, Me.BtnSpecTheme})
        Me.KryptonRibbon.InDesignHelperMode = True
        Me.KryptonRibbon.Name = "KryptonRibbon"
        Me.KryptonRibbon.QATButtons.AddRange(New System.ComponentModel.Component() {Me.KRibbonQATBtnLang, Me.KRibbonQATBtnReset, Me.KRibbonQATBtnBackup})
        Me.KryptonRibbon.RibbonAppButton.AppButtonBaseColorDark = System.Drawing.Color.FromArgb(CType(CType(41, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(22, Byte), Integer))
        Me.KryptonRibbon.RibbonAppButton.AppButtonBaseColorLight = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(89, Byte), Integer))
        Me.KryptonRibbon.RibbonAppButton.AppButtonImage = CType(resources.GetObject("KryptonRibbon.RibbonAppButton.AppButtonImage"), System.Drawing.Image)
        Me.KryptonRibbon.RibbonAppButton.AppButtonMenuItems.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuHeading1, Me.KCtxtMenuItemNewGame, Me.KryptonContextMenuHeading3, Me.KCtxtMenuItemSettings, Me.KCtxtMenuItemUpdates, Me.KCtxtMenuItemAbout})
        Me.KryptonRibbon.RibbonAppButton.AppButtonSpecs.AddRange(New ComponentFactory.Krypton.Ribbon.ButtonSpecAppMenu() {Me.BtnSpecAppMenuExit})
        Me.KryptonRibbon.RibbonAppButton.AppButtonToolTipBody = resources.GetString("KryptonRibbon.RibbonAppButton.AppButtonToolTipBody")
        Me.KryptonRibbon.RibbonAppButton.AppButtonToolTipTitle = resources.GetString("KryptonRibbon.RibbonAppButton.AppButtonToolTipTitle")
        Me.KryptonRibbon.RibbonContexts.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonContext() {Me.KRibbonContextSearch, Me.KRibbonContextCustomize})
        Me.KryptonRibbon.RibbonTabs.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonTab() {Me.KRibbonTabHome, Me.KryptonRibbonTab1, Me.KryptonRibbonTab3, Me.KryptonRibbonTab4, Me.KRibbonTabSearch, Me.KRibbonTabCustomize})
        Me.KryptonRibbon.SelectedContext = Nothing
        Me.KryptonRibbon.SelectedTab = Me.KRibbonTabHome
        resources.ApplyResources(Me.KryptonRibbon, "KryptonRibbon")
        '
        'BtnSpecColTypeGames
        '
        resources.ApplyResources(Me.BtnSpecColTypeGames, "BtnSpecColTypeGames")
        Me.BtnSpecColTypeGames.UniqueName = "2B180628C08A474B92B5D489A15D3108"
        '
        'BtnSpecColTypeBooks
        '
        resources.ApplyResources(Me.BtnSpecColTypeBooks, "BtnSpecColTypeBooks")
        Me.BtnSpecColTypeBooks.UniqueName = "FB52F4FB761743F20A91BE5C7C358766"
        '
        'BtnSpecTheme
        '
        resources.ApplyResources(Me.BtnSpecTheme, "BtnSpecTheme")
        Me.BtnSpecTheme.KryptonContextMenu = Me.KryptonPaletteContextMenu
        Me.BtnSpecTheme.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.BtnSpecTheme.UniqueName = "027F1FB4FBBA40F7ACBC9F6598B3A8A5"
        '
        'KryptonPaletteContextMenu
        '
        CustomPalette1.DisplayName = "McLane"
        CustomPalette1.PaletteXml = resources.GetString("CustomPalette1.PaletteXml")
        CustomPalette1.UniqueName = "60E4F93BF05842E8D39FE53D4CB5FEC8"
        CustomPalette2.DisplayName = "Asphalt"
        CustomPalette2.PaletteXml = resources.GetString("CustomPalette2.PaletteXml")
        CustomPalette2.UniqueName = "DABCA48B43C14F8956B7F129A4C2B820"
        CustomPalette3.DisplayName = "Chrome"
        CustomPalette3.PaletteXml = resources.GetString("CustomPalette3.PaletteXml")
        CustomPalette3.UniqueName = "2ADC2F9873E8484057812EF57464F423"
        CustomPalette4.DisplayName = "Plastic"
        CustomPalette4.PaletteXml = resources.GetString("CustomPalette4.PaletteXml")
        CustomPalette4.UniqueName = "ED5C28D7ACF54B69EEB23CB1BFE8C82C"
        CustomPalette5.DisplayName = "Seven"
        CustomPalette5.PaletteXml = resources.GetString("CustomPalette5.PaletteXml")
        CustomPalette5.UniqueName = "40265AFBF0CE46FA7092DFF2733C2CBC"
        CustomPalette6.DisplayName = "Hazel"
        CustomPalette6.PaletteXml = resources.GetString("CustomPalette6.PaletteXml")
        CustomPalette6.UniqueName = "5DEA8C8225B2400A1A92D39196F237C3"
        CustomPalette7.DisplayName = "Slate Silver"
        CustomPalette7.PaletteXml = resources.GetString("CustomPalette7.PaletteXml")
        CustomPalette7.UniqueName = "253CEA5DB8654BE828B7177046EE22CD"
        CustomPalette8.DisplayName = "Visual Studio Dark"
        CustomPalette8.PaletteXml = resources.GetString("CustomPalette8.PaletteXml")
        CustomPalette8.UniqueName = "CC6C115D08094C2DA3B9BBB44C2F4204"
        Me.KryptonPaletteContextMenu.CustomPalettes.Add(CustomPalette1)
        Me.KryptonPaletteContextMenu.CustomPalettes.Add(CustomPalette2)
        Me.KryptonPaletteContextMenu.CustomPalettes.Add(CustomPalette3)
        Me.KryptonPaletteContextMenu.CustomPalettes.Add(CustomPalette4)
        Me.KryptonPaletteContextMenu.CustomPalettes.Add(CustomPalette5)
        Me.KryptonPaletteContextMenu.CustomPalettes.Add(CustomPalette6)
        Me.KryptonPaletteContextMenu.CustomPalettes.Add(CustomPalette7)
        Me.KryptonPaletteContextMenu.CustomPalettes.Add(CustomPalette8)
        Me.KryptonPaletteContextMenu.KryptonManager = Me.KryptonManager1
        '
        'KryptonManager1
        '
        Me.KryptonManager1.GlobalPalette = Me.KryptonPalette1
        Me.KryptonManager1.GlobalPaletteMode = ComponentFactory.Krypton.Toolkit.PaletteModeManager.Custom
        '
        'KRibbonQATBtnLang
        '
        Me.KRibbonQATBtnLang.Image = My.Resources.Resources.flag_generic_16
        resources.ApplyResources(Me.KRibbonQATBtnLang, "KRibbonQATBtnLang")
        Me.KRibbonQATBtnLang.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        '
        'KRibbonQATBtnReset
        '
        resources.ApplyResources(Me.KRibbonQATBtnReset, "KRibbonQATBtnReset")
        Me.KRibbonQATBtnReset.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        '
        'KRibbonQATBtnBackup
        '
        resources.ApplyResources(Me.KRibbonQATBtnBackup, "KRibbonQATBtnBackup")
        Me.KRibbonQATBtnBackup.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        '
        'KryptonContextMenuHeading1
        '
        resources.ApplyResources(Me.KryptonContextMenuHeading1, "KryptonContextMenuHeading1")
        '
        'KCtxtMenuItemNewGame
        '
        resources.ApplyResources(Me.KCtxtMenuItemNewGame, "KCtxtMenuItemNewGame")
        '
        'KryptonContextMenuHeading3
        '
        resources.ApplyResources(Me.KryptonContextMenuHeading3, "KryptonContextMenuHeading3")
        '
        'KCtxtMenuItemSettings
        '
        resources.ApplyResources(Me.KCtxtMenuItemSettings, "KCtxtMenuItemSettings")
        '
        'KCtxtMenuItemUpdates
        '
        resources.ApplyResources(Me.KCtxtMenuItemUpdates, "KCtxtMenuItemUpdates")
        '
        'KCtxtMenuItemAbout
        '
        resources.ApplyResources(Me.KCtxtMenuItemAbout, "KCtxtMenuItemAbout")
        '
        'BtnSpecAppMenuExit
        '
        resources.ApplyResources(Me.BtnSpecAppMenuExit, "BtnSpecAppMenuExit")
        Me.BtnSpecAppMenuExit.UniqueName = "44C17B36780C47FA5B8BCED4C5651A0E"
        '
        'KRibbonContextSearch
        '
        resources.ApplyResources(Me.KRibbonContextSearch, "KRibbonContextSearch")
        Me.KRibbonContextSearch.ContextName = RibbonContextSearch
        '
        'KRibbonContextCustomize
        '
        resources.ApplyResources(Me.KRibbonContextCustomize, "KRibbonContextCustomize")
        Me.KRibbonContextCustomize.ContextName = RibbonContextCells
        '
        'KRibbonTabHome
        '
        Me.KRibbonTabHome.Groups.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup() {Me.KRibbonGroupHomeNew, Me.KRibbonGroupHomeGames, Me.KRibbonGroupHomeSearch, Me.KRibbonGpTracking})
        resources.ApplyResources(Me.KRibbonTabHome, "KRibbonTabHome")
        '
        'KRibbonGroupHomeNew
        '
        Me.KRibbonGroupHomeNew.DialogBoxLauncher = False
        resources.ApplyResources(Me.KRibbonGroupHomeNew, "KRibbonGroupHomeNew")
        Me.KRibbonGroupHomeNew.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple5})
        '
        'KryptonRibbonGroupTriple5
        '
        Me.KryptonRibbonGroupTriple5.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonAddGame, Me.KRibbonAddPlatform})
        '
        'KRibbonAddGame
        '
        resources.ApplyResources(Me.KRibbonAddGame, "KRibbonAddGame")
        Me.KRibbonAddGame.ToolTipImage = My.Resources.Resources.cd_add_32
        '
        'KRibbonAddPlatform
        '
        resources.ApplyResources(Me.KRibbonAddPlatform, "KRibbonAddPlatform")
        '
        'KRibbonGroupHomeGames
        '
        Me.KRibbonGroupHomeGames.DialogBoxLauncher = False
        resources.ApplyResources(Me.KRibbonGroupHomeGames, "KRibbonGroupHomeGames")
        Me.KRibbonGroupHomeGames.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple1, Me.KryptonRibbonGroupSeparator1, Me.KryptonRibbonGroupTriple6, Me.KryptonRibbonGroupTriple33, Me.KryptonRibbonGroupSeparator2, Me.KryptonRibbonGroupTriple4, Me.KryptonRibbonGroupSeparator6, Me.KryptonRibbonGroupTriple13})
        '
        'KryptonRibbonGroupTriple1
        '
        Me.KryptonRibbonGroupTriple1.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonEditGame, Me.KRibbonDeleteGame})
        '
        'KRibbonEditGame
        '
        resources.ApplyResources(Me.KRibbonEditGame, "KRibbonEditGame")
        '
        'KRibbonDeleteGame
        '
        resources.ApplyResources(Me.KRibbonDeleteGame, "KRibbonDeleteGame")
        '
        'KryptonRibbonGroupTriple6
        '
        Me.KryptonRibbonGroupTriple6.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonCopyGame, Me.KRibbonPasteGame, Me.KRibbonRandomGame})
        '
        'KRibbonCopyGame
        '
        resources.ApplyResources(Me.KRibbonCopyGame, "KRibbonCopyGame")
        '
        'KRibbonPasteGame
        '
        resources.ApplyResources(Me.KRibbonPasteGame, "KRibbonPasteGame")
        '
        'KRibbonRandomGame
        '
        resources.ApplyResources(Me.KRibbonRandomGame, "KRibbonRandomGame")
        '
        'KryptonRibbonGroupTriple33
        '
        Me.KryptonRibbonGroupTriple33.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonBtnSteamSync})
        '
        'KRibbonBtnSteamSync
        '
        Me.KRibbonBtnSteamSync.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.DropDown
        resources.ApplyResources(Me.KRibbonBtnSteamSync, "KRibbonBtnSteamSync")
        Me.KRibbonBtnSteamSync.KryptonContextMenu = Me.KCtxSync
        '
        'KCtxSync
        '
        Me.KCtxSync.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItems6})
        '
        'KryptonContextMenuItems6
        '
        Me.KryptonContextMenuItems6.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxSyncMISteam, Me.KCtxSyncMIXbox})
        '
        'KCtxSyncMISteam
        '
        resources.ApplyResources(Me.KCtxSyncMISteam, "KCtxSyncMISteam")
        '
        'KCtxSyncMIXbox
        '
        resources.ApplyResources(Me.KCtxSyncMIXbox, "KCtxSyncMIXbox")
        '
        'KryptonRibbonGroupTriple4
        '
        Me.KryptonRibbonGroupTriple4.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonGamesAll, Me.KRibbonGamesCollection, Me.KRibbonGamesWishlist})
        Me.KryptonRibbonGroupTriple4.MaximumSize = ComponentFactory.Krypton.Ribbon.GroupItemSize.Medium
        '
        'KRibbonGamesAll
        '
        resources.ApplyResources(Me.KRibbonGamesAll, "KRibbonGamesAll")
        '
        'KRibbonGamesCollection
        '
        resources.ApplyResources(Me.KRibbonGamesCollection, "KRibbonGamesCollection")
        '
        'KRibbonGamesWishlist
        '
        resources.ApplyResources(Me.KRibbonGamesWishlist, "KRibbonGamesWishlist")
        '
        'KryptonRibbonGroupTriple13
        '
        Me.KryptonRibbonGroupTriple13.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonEditList})
        '
        'KRibbonEditList
        '
        Me.KRibbonEditList.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.Split
        resources.ApplyResources(Me.KRibbonEditList, "KRibbonEditList")
        Me.KRibbonEditList.KryptonContextMenu = Me.KCtxMenuEditLists
        '
        'KCtxMenuEditLists
        '
        Me.KCtxMenuEditLists.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItems3})
        '
        'KryptonContextMenuItems3
        '
        Me.KryptonContextMenuItems3.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxEditListPlatform, Me.KCtxEditListDeveloper, Me.KCtxEditListStore, Me.KCtxEditListPublisher, Me.KCtxEditListGenre, Me.KCtxEditListTag, Me.KCtxEditListFormat})
        '
        'KCtxEditListPlatform
        '
        resources.ApplyResources(Me.KCtxEditListPlatform, "KCtxEditListPlatform")
        '
        'KCtxEditListDeveloper
        '
        resources.ApplyResources(Me.KCtxEditListDeveloper, "KCtxEditListDeveloper")
        '
        'KCtxEditListStore
        '
        resources.ApplyResources(Me.KCtxEditListStore, "KCtxEditListStore")
        '
        'KCtxEditListPublisher
        '
        resources.ApplyResources(Me.KCtxEditListPublisher, "KCtxEditListPublisher")
        '
        'KCtxEditListGenre
        '
        resources.ApplyResources(Me.KCtxEditListGenre, "KCtxEditListGenre")
        '
        'KCtxEditListTag
        '
        resources.ApplyResources(Me.KCtxEditListTag, "KCtxEditListTag")
        '
        'KCtxEditListFormat
        '
        resources.ApplyResources(Me.KCtxEditListFormat, "KCtxEditListFormat")
        '
        'KRibbonGroupHomeSearch
        '
        Me.KRibbonGroupHomeSearch.DialogBoxLauncher = False
        resources.ApplyResources(Me.KRibbonGroupHomeSearch, "KRibbonGroupHomeSearch")
        Me.KRibbonGroupHomeSearch.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupLines4, Me.KryptonRibbonGroupSeparator8, Me.KryptonRibbonGroupTriple19})
        '
        'KryptonRibbonGroupLines4
        '
        Me.KryptonRibbonGroupLines4.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KryptonRibbonGroupLabel3, Me.KRibbonTextBoxSearch})
        '
        'KryptonRibbonGroupLabel3
        '
        Me.KryptonRibbonGroupLabel3.ImageSmall = My.Resources.Resources.find
        resources.ApplyResources(Me.KryptonRibbonGroupLabel3, "KryptonRibbonGroupLabel3")
        '
        'KRibbonTextBoxSearch
        '
        Me.KRibbonTextBoxSearch.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.KRibbonSearchBtnSpecSearch, Me.KRibbonSearchBtnSpecEraseSearch})
        Me.KRibbonTextBoxSearch.MinimumSize = New System.Drawing.Size(141, 0)
        Me.KRibbonTextBoxSearch.Text = ""
        '
        'KRibbonSearchBtnSpecSearch
        '
        resources.ApplyResources(Me.KRibbonSearchBtnSpecSearch, "KRibbonSearchBtnSpecSearch")
        Me.KRibbonSearchBtnSpecSearch.UniqueName = "B6A0DA0EE7064DFAC8A36BB474706190"
        '
        'KRibbonSearchBtnSpecEraseSearch
        '
        resources.ApplyResources(Me.KRibbonSearchBtnSpecEraseSearch, "KRibbonSearchBtnSpecEraseSearch")
        Me.KRibbonSearchBtnSpecEraseSearch.UniqueName = "A4498BE60B93489367A146D809E6B319"
        '
        'KryptonRibbonGroupTriple19
        '
        Me.KryptonRibbonGroupTriple19.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonAdvancedFilters})
        '
        'KRibbonAdvancedFilters
        '
        resources.ApplyResources(Me.KRibbonAdvancedFilters, "KRibbonAdvancedFilters")
        '
        'KRibbonGpTracking
        '
        Me.KRibbonGpTracking.DialogBoxLauncher = False
        Me.KRibbonGpTracking.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple30})
        resources.ApplyResources(Me.KRibbonGpTracking, "KRibbonGpTracking")
        '
        'KryptonRibbonGroupTriple30
        '
        Me.KryptonRibbonGroupTriple30.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonBtnAutoTimeTrack, Me.KryptonRibbonGroupButton2})
        '
        'KRibbonBtnAutoTimeTrack
        '
        resources.ApplyResources(Me.KRibbonBtnAutoTimeTrack, "KRibbonBtnAutoTimeTrack")
        '
        'KryptonRibbonGroupButton2
        '
        resources.ApplyResources(Me.KryptonRibbonGroupButton2, "KryptonRibbonGroupButton2")
        '
        'KryptonRibbonTab1
        '
        Me.KryptonRibbonTab1.Groups.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup() {Me.KRibbonGroupViewPanels, Me.KRibbonGroupViewActions, Me.KRibbonGroupLayouts, Me.KryptonRibbonGroup3})
        resources.ApplyResources(Me.KryptonRibbonTab1, "KryptonRibbonTab1")
        '
        'KRibbonGroupViewPanels
        '
        Me.KRibbonGroupViewPanels.DialogBoxLauncher = False
        Me.KRibbonGroupViewPanels.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple9, Me.KryptonRibbonGroupSeparator4, Me.KryptonRibbonGroupTriple10, Me.KryptonRibbonGroupSeparator5, Me.KryptonRibbonGroupTriple11})
        resources.ApplyResources(Me.KRibbonGroupViewPanels, "KRibbonGroupViewPanels")
        '
        'KryptonRibbonGroupTriple9
        '
        Me.KryptonRibbonGroupTriple9.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonNavigation, Me.KRibbonDisplay})
        '
        'KRibbonNavigation
        '
        resources.ApplyResources(Me.KRibbonNavigation, "KRibbonNavigation")
        '
        'KRibbonDisplay
        '
        resources.ApplyResources(Me.KRibbonDisplay, "KRibbonDisplay")
        '
        'KryptonRibbonGroupTriple10
        '
        Me.KryptonRibbonGroupTriple10.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonDataGridView, Me.KRibbonThumbnails})
        '
        'KRibbonDataGridView
        '
        resources.ApplyResources(Me.KRibbonDataGridView, "KRibbonDataGridView")
        '
        'KRibbonThumbnails
        '
        resources.ApplyResources(Me.KRibbonThumbnails, "KRibbonThumbnails")
        '
        'KryptonRibbonGroupTriple11
        '
        Me.KryptonRibbonGroupTriple11.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonDetails, Me.KRibbonStats, Me.KRibbonTotals})
        '
        'KRibbonDetails
        '
        resources.ApplyResources(Me.KRibbonDetails, "KRibbonDetails")
        '
        'KRibbonStats
        '
        Me.KRibbonStats.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.DropDown
        resources.ApplyResources(Me.KRibbonStats, "KRibbonStats")
        Me.KRibbonStats.KryptonContextMenu = Me.KCtxStatistics
        '
        'KRibbonTotals
        '
        resources.ApplyResources(Me.KRibbonTotals, "KRibbonTotals")
        '
        'KRibbonGroupViewActions
        '
        Me.KRibbonGroupViewActions.DialogBoxLauncher = False
        Me.KRibbonGroupViewActions.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple2})
        resources.ApplyResources(Me.KRibbonGroupViewActions, "KRibbonGroupViewActions")
        '
        'KryptonRibbonGroupTriple2
        '
        Me.KryptonRibbonGroupTriple2.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonHideAll, Me.KRibbonShowAll})
        '
        'KRibbonHideAll
        '
        resources.ApplyResources(Me.KRibbonHideAll, "KRibbonHideAll")
        '
        'KRibbonShowAll
        '
        resources.ApplyResources(Me.KRibbonShowAll, "KRibbonShowAll")
        '
        'KRibbonGroupLayouts
        '
        Me.KRibbonGroupLayouts.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple23, Me.KryptonRibbonGroupSeparator12, Me.KryptonRibbonGroupTriple24, Me.KryptonRibbonGroupSeparator13, Me.KryptonRibbonGroupTriple25})
        resources.ApplyResources(Me.KRibbonGroupLayouts, "KRibbonGroupLayouts")
        '
        'KryptonRibbonGroupTriple23
        '
        Me.KryptonRibbonGroupTriple23.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonRestoreLastSavedLayout, Me.KRibbonRestoreDefaultLayout, Me.KRibbonChangeLayout})
        '
        'KRibbonRestoreLastSavedLayout
        '
        resources.ApplyResources(Me.KRibbonRestoreLastSavedLayout, "KRibbonRestoreLastSavedLayout")
        '
        'KRibbonRestoreDefaultLayout
        '
        resources.ApplyResources(Me.KRibbonRestoreDefaultLayout, "KRibbonRestoreDefaultLayout")
        '
        'KRibbonChangeLayout
        '
        Me.KRibbonChangeLayout.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.DropDown
        resources.ApplyResources(Me.KRibbonChangeLayout, "KRibbonChangeLayout")
        Me.KRibbonChangeLayout.KryptonContextMenu = Me.KCtxLayouts
        '
        'KCtxLayouts
        '
        Me.KCtxLayouts.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxLayoutBuiltInMenuHeading, Me.KCtxLayoutBuiltInMenuItems, Me.KCtxLayoutCustomsHeading, Me.KCtxLayoutCustomsMenuItems, Me.KryptonContextMenuHeading6, Me.KryptonContextMenuItems7})
        '
        'KCtxLayoutBuiltInMenuHeading
        '
        resources.ApplyResources(Me.KCtxLayoutBuiltInMenuHeading, "KCtxLayoutBuiltInMenuHeading")
        '
        'KCtxLayoutCustomsHeading
        '
        resources.ApplyResources(Me.KCtxLayoutCustomsHeading, "KCtxLayoutCustomsHeading")
        '
        'KryptonContextMenuHeading6
        '
        resources.ApplyResources(Me.KryptonContextMenuHeading6, "KryptonContextMenuHeading6")
        '
        'KryptonContextMenuItems7
        '
        Me.KryptonContextMenuItems7.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxLayoutManage})
        '
        'KCtxLayoutManage
        '
        resources.ApplyResources(Me.KCtxLayoutManage, "KCtxLayoutManage")
        '
        'KryptonRibbonGroupTriple24
        '
        Me.KryptonRibbonGroupTriple24.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonSaveCurrentLayout})
        '
        'KRibbonSaveCurrentLayout
        '
        resources.ApplyResources(Me.KRibbonSaveCurrentLayout, "KRibbonSaveCurrentLayout")
        '
        'KryptonRibbonGroupTriple25
        '
        Me.KryptonRibbonGroupTriple25.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonCustomizeCell})
        '
        'KRibbonCustomizeCell
        '
        resources.ApplyResources(Me.KRibbonCustomizeCell, "KRibbonCustomizeCell")
        '
        'KryptonRibbonGroup3
        '
        Me.KryptonRibbonGroup3.DialogBoxLauncher = False
        Me.KryptonRibbonGroup3.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple28})
        resources.ApplyResources(Me.KryptonRibbonGroup3, "KryptonRibbonGroup3")
        '
        'KryptonRibbonGroupTriple28
        '
        Me.KryptonRibbonGroupTriple28.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonHTMLTemplate})
        '
        'KRibbonHTMLTemplate
        '
        Me.KRibbonHTMLTemplate.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.DropDown
        resources.ApplyResources(Me.KRibbonHTMLTemplate, "KRibbonHTMLTemplate")
        Me.KRibbonHTMLTemplate.KryptonContextMenu = Me.KCtxMenuDetailsTemplates
        '
        'KCtxMenuDetailsTemplates
        '
        Me.KCtxMenuDetailsTemplates.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxDetailsTemplatesBuiltInHeading, Me.KCtxDetailsTemplatesItems})
        '
        'KCtxDetailsTemplatesBuiltInHeading
        '
        resources.ApplyResources(Me.KCtxDetailsTemplatesBuiltInHeading, "KCtxDetailsTemplatesBuiltInHeading")
        '
        'KryptonRibbonTab3
        '
        Me.KryptonRibbonTab3.Groups.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup() {Me.KRibbonGroupToolsDatabase, Me.KRibbonGroupToolsApplication})
        resources.ApplyResources(Me.KryptonRibbonTab3, "KryptonRibbonTab3")
        '
        'KRibbonGroupToolsDatabase
        '
        Me.KRibbonGroupToolsDatabase.DialogBoxLauncher = False
        Me.KRibbonGroupToolsDatabase.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple12, Me.KryptonRibbonGroupSeparator10, Me.KryptonRibbonGroupTriple14})
        resources.ApplyResources(Me.KRibbonGroupToolsDatabase, "KRibbonGroupToolsDatabase")
        '
        'KryptonRibbonGroupTriple12
        '
        Me.KryptonRibbonGroupTriple12.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonDatabaseOps})
        '
        'KRibbonDatabaseOps
        '
        resources.ApplyResources(Me.KRibbonDatabaseOps, "KRibbonDatabaseOps")
        '
        'KryptonRibbonGroupTriple14
        '
        Me.KryptonRibbonGroupTriple14.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonBackup, Me.KRibbonBtnRestore, Me.KRibbonEraseAll})
        '
        'KRibbonBackup
        '
        resources.ApplyResources(Me.KRibbonBackup, "KRibbonBackup")
        '
        'KRibbonBtnRestore
        '
        Me.KRibbonBtnRestore.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.DropDown
        resources.ApplyResources(Me.KRibbonBtnRestore, "KRibbonBtnRestore")
        Me.KRibbonBtnRestore.KryptonContextMenu = Me.KCTxRestore
        '
        'KCTxRestore
        '
        Me.KCTxRestore.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItems5})
        '
        'KryptonContextMenuItems5
        '
        Me.KryptonContextMenuItems5.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCTxRestoreItemLocal, Me.KCTxRestoreMenuHeadingOnline, Me.KCTxRestoreItemOneDrive})
        '
        'KCTxRestoreItemLocal
        '
        resources.ApplyResources(Me.KCTxRestoreItemLocal, "KCTxRestoreItemLocal")
        '
        'KCTxRestoreMenuHeadingOnline
        '
        resources.ApplyResources(Me.KCTxRestoreMenuHeadingOnline, "KCTxRestoreMenuHeadingOnline")
        '
        'KCTxRestoreItemOneDrive
        '
        resources.ApplyResources(Me.KCTxRestoreItemOneDrive, "KCTxRestoreItemOneDrive")
        '
        'KRibbonEraseAll
        '
        resources.ApplyResources(Me.KRibbonEraseAll, "KRibbonEraseAll")
        '
        'KRibbonGroupToolsApplication
        '
        Me.KRibbonGroupToolsApplication.DialogBoxLauncher = False
        Me.KRibbonGroupToolsApplication.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple3, Me.KryptonRibbonGroupSeparator14, Me.KryptonRibbonGroupTriple29})
        resources.ApplyResources(Me.KRibbonGroupToolsApplication, "KRibbonGroupToolsApplication")
        '
        'KryptonRibbonGroupTriple3
        '
        Me.KryptonRibbonGroupTriple3.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KryptonRibbonGroupButton7, Me.KRibbonCloudSync})
        '
        'KryptonRibbonGroupButton7
        '
        resources.ApplyResources(Me.KryptonRibbonGroupButton7, "KryptonRibbonGroupButton7")
        '
        'KRibbonCloudSync
        '
        resources.ApplyResources(Me.KRibbonCloudSync, "KRibbonCloudSync")
        '
        'KryptonRibbonGroupTriple29
        '
        Me.KryptonRibbonGroupTriple29.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRBtnImportConfig})
        '
        'KRBtnImportConfig
        '
        Me.KRBtnImportConfig.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.DropDown
        resources.ApplyResources(Me.KRBtnImportConfig, "KRBtnImportConfig")
        Me.KRBtnImportConfig.KryptonContextMenu = Me.KCtxImportConfig
        '
        'KCtxImportConfig
        '
        Me.KCtxImportConfig.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItems4})
        '
        'KryptonContextMenuItems4
        '
        Me.KryptonContextMenuItems4.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuHeading5, Me.KCtxImportConfigSteam, Me.KCtxImportConfigXbox})
        '
        'KryptonContextMenuHeading5
        '
        resources.ApplyResources(Me.KryptonContextMenuHeading5, "KryptonContextMenuHeading5")
        '
        'KCtxImportConfigSteam
        '
        resources.ApplyResources(Me.KCtxImportConfigSteam, "KCtxImportConfigSteam")
        '
        'KCtxImportConfigXbox
        '
        resources.ApplyResources(Me.KCtxImportConfigXbox, "KCtxImportConfigXbox")
        '
        'KryptonRibbonTab4
        '
        Me.KryptonRibbonTab4.Groups.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup() {Me.KRibbonGroupHelpGameXT, Me.KRibbonGroupHelpSupport})
        resources.ApplyResources(Me.KryptonRibbonTab4, "KryptonRibbonTab4")
        '
        'KRibbonGroupHelpGameXT
        '
        Me.KRibbonGroupHelpGameXT.DialogBoxLauncher = False
        Me.KRibbonGroupHelpGameXT.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple7, Me.KryptonRibbonGroupSeparator3, Me.KryptonRibbonGroupTriple8})
        resources.ApplyResources(Me.KRibbonGroupHelpGameXT, "KRibbonGroupHelpGameXT")
        '
        'KryptonRibbonGroupTriple7
        '
        Me.KryptonRibbonGroupTriple7.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonAbout, Me.KRibbonUpdateApp})
        '
        'KRibbonAbout
        '
        resources.ApplyResources(Me.KRibbonAbout, "KRibbonAbout")
        '
        'KRibbonUpdateApp
        '
        resources.ApplyResources(Me.KRibbonUpdateApp, "KRibbonUpdateApp")
        '
        'KryptonRibbonGroupTriple8
        '
        Me.KryptonRibbonGroupTriple8.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonHelp})
        '
        'KRibbonHelp
        '
        resources.ApplyResources(Me.KRibbonHelp, "KRibbonHelp")
        '
        'KRibbonGroupHelpSupport
        '
        Me.KRibbonGroupHelpSupport.DialogBoxLauncher = False
        Me.KRibbonGroupHelpSupport.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple20, Me.KryptonRibbonGroupSeparator11, Me.KryptonRibbonGroupTriple22, Me.KryptonRibbonGroupSeparator15, Me.KryptonRibbonGroupTriple32})
        resources.ApplyResources(Me.KRibbonGroupHelpSupport, "KRibbonGroupHelpSupport")
        '
        'KryptonRibbonGroupTriple20
        '
        Me.KryptonRibbonGroupTriple20.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonForums, Me.KRibbonReportBug, Me.KRibbonFeatures})
        '
        'KRibbonForums
        '
        resources.ApplyResources(Me.KRibbonForums, "KRibbonForums")
        '
        'KRibbonReportBug
        '
        resources.ApplyResources(Me.KRibbonReportBug, "KRibbonReportBug")
        '
        'KRibbonFeatures
        '
        resources.ApplyResources(Me.KRibbonFeatures, "KRibbonFeatures")
        '
        'KryptonRibbonGroupTriple22
        '
        Me.KryptonRibbonGroupTriple22.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonContactUs, Me.KRibbonJDHHome, Me.KRibbonTwitter})
        '
        'KRibbonContactUs
        '
        resources.ApplyResources(Me.KRibbonContactUs, "KRibbonContactUs")
        '
        'KRibbonJDHHome
        '
        resources.ApplyResources(Me.KRibbonJDHHome, "KRibbonJDHHome")
        '
        'KRibbonTwitter
        '
        resources.ApplyResources(Me.KRibbonTwitter, "KRibbonTwitter")
        '
        'KryptonRibbonGroupTriple32
        '
        Me.KryptonRibbonGroupTriple32.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonLikeGxt})
        '
        'KRibbonLikeGxt
        '
        resources.ApplyResources(Me.KRibbonLikeGxt, "KRibbonLikeGxt")
        '
        'KRibbonTabSearch
        '
        resources.ApplyResources(Me.KRibbonTabSearch, "KRibbonTabSearch")
        Me.KRibbonTabSearch.Groups.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup() {Me.KryptonRibbonSearchTabGroupSearch, Me.KryptonRibbonSearchTabGroupFilter, Me.KryptonRibbonSearchTabGroupClose})
        '
        'KryptonRibbonSearchTabGroupSearch
        '
        Me.KryptonRibbonSearchTabGroupSearch.DialogBoxLauncher = False
        Me.KryptonRibbonSearchTabGroupSearch.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupLines1, Me.KryptonRibbonGroupTriple21, Me.KryptonRibbonGroupSeparator9, Me.KryptonRibbonGroupTriple17})
        resources.ApplyResources(Me.KryptonRibbonSearchTabGroupSearch, "KryptonRibbonSearchTabGroupSearch")
        '
        'KryptonRibbonGroupLines1
        '
        Me.KryptonRibbonGroupLines1.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KryptonRibbonGroupLabel1, Me.KRibbonTextBoxContextSearch})
        '
        'KryptonRibbonGroupLabel1
        '
        resources.ApplyResources(Me.KryptonRibbonGroupLabel1, "KryptonRibbonGroupLabel1")
        '
        'KRibbonTextBoxContextSearch
        '
        Me.KRibbonTextBoxContextSearch.Text = ""
        '
        'KryptonRibbonGroupTriple21
        '
        Me.KryptonRibbonGroupTriple21.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KBtnRibbonSearchTabSearchNow, Me.KBtnRibbonSearchTabClearSearch})
        '
        'KBtnRibbonSearchTabSearchNow
        '
        resources.ApplyResources(Me.KBtnRibbonSearchTabSearchNow, "KBtnRibbonSearchTabSearchNow")
        '
        'KBtnRibbonSearchTabClearSearch
        '
        resources.ApplyResources(Me.KBtnRibbonSearchTabClearSearch, "KBtnRibbonSearchTabClearSearch")
        '
        'KryptonRibbonGroupTriple17
        '
        Me.KryptonRibbonGroupTriple17.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonSearchTabNameField, Me.KRibbonSearchTabDescField, Me.KRibbonSearchTabCommentsField})
        Me.KryptonRibbonGroupTriple17.MaximumSize = ComponentFactory.Krypton.Ribbon.GroupItemSize.Medium
        '
        'KRibbonSearchTabNameField
        '
        Me.KRibbonSearchTabNameField.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.Check
        Me.KRibbonSearchTabNameField.Checked = True
        resources.ApplyResources(Me.KRibbonSearchTabNameField, "KRibbonSearchTabNameField")
        '
        'KRibbonSearchTabDescField
        '
        Me.KRibbonSearchTabDescField.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.Check
        resources.ApplyResources(Me.KRibbonSearchTabDescField, "KRibbonSearchTabDescField")
        '
        'KRibbonSearchTabCommentsField
        '
        Me.KRibbonSearchTabCommentsField.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.Check
        resources.ApplyResources(Me.KRibbonSearchTabCommentsField, "KRibbonSearchTabCommentsField")
        '
        'KryptonRibbonSearchTabGroupFilter
        '
        Me.KryptonRibbonSearchTabGroupFilter.DialogBoxLauncher = False
        Me.KryptonRibbonSearchTabGroupFilter.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupLines3, Me.KryptonRibbonGroupLines2, Me.KryptonRibbonGroupLines5, Me.KryptonRibbonGroupTriple15, Me.KryptonRibbonGroupSeparator7, Me.KryptonRibbonGroupTriple18})
        resources.ApplyResources(Me.KryptonRibbonSearchTabGroupFilter, "KryptonRibbonSearchTabGroupFilter")
        '
        'KryptonRibbonGroupLines3
        '
        Me.KryptonRibbonGroupLines3.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KryptonRibbonSearchTabLblColumn, Me.KryptonRibbonSearchTabLblOp, Me.KryptonRibbonSearchTabLblVal})
        Me.KryptonRibbonGroupLines3.MaximumSize = ComponentFactory.Krypton.Ribbon.GroupItemSize.Small
        '
        'KryptonRibbonSearchTabLblColumn
        '
        resources.ApplyResources(Me.KryptonRibbonSearchTabLblColumn, "KryptonRibbonSearchTabLblColumn")
        '
        'KryptonRibbonSearchTabLblOp
        '
        resources.ApplyResources(Me.KryptonRibbonSearchTabLblOp, "KryptonRibbonSearchTabLblOp")
        '
        'KryptonRibbonSearchTabLblVal
        '
        resources.ApplyResources(Me.KryptonRibbonSearchTabLblVal, "KryptonRibbonSearchTabLblVal")
        '
        'KryptonRibbonGroupLines2
        '
        Me.KryptonRibbonGroupLines2.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonComboBoxFilterColumns, Me.KRibbonComboBoxFilterOperations, Me.KRibbonTextBoxFilterValue, Me.KRibbonComboBoxFilterValue, Me.KRibbonDateTimeFilterValue})
        Me.KryptonRibbonGroupLines2.MaximumSize = ComponentFactory.Krypton.Ribbon.GroupItemSize.Small
        '
        'KRibbonComboBoxFilterColumns
        '
        Me.KRibbonComboBoxFilterColumns.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KRibbonComboBoxFilterColumns.DropDownWidth = 150
        Me.KRibbonComboBoxFilterColumns.FormattingEnabled = False
        resources.ApplyResources(Me.KRibbonComboBoxFilterColumns, "KRibbonComboBoxFilterColumns")
        Me.KRibbonComboBoxFilterColumns.MinimumSize = New System.Drawing.Size(150, 0)
        Me.KRibbonComboBoxFilterColumns.Text = ""
        '
        'KRibbonComboBoxFilterOperations
        '
        Me.KRibbonComboBoxFilterOperations.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KRibbonComboBoxFilterOperations.DropDownWidth = 150
        Me.KRibbonComboBoxFilterOperations.FormattingEnabled = False
        resources.ApplyResources(Me.KRibbonComboBoxFilterOperations, "KRibbonComboBoxFilterOperations")
        Me.KRibbonComboBoxFilterOperations.MinimumSize = New System.Drawing.Size(150, 0)
        Me.KRibbonComboBoxFilterOperations.Text = ""
        '
        'KRibbonTextBoxFilterValue
        '
        Me.KRibbonTextBoxFilterValue.MinimumSize = New System.Drawing.Size(150, 0)
        Me.KRibbonTextBoxFilterValue.Text = ""
        '
        'KRibbonComboBoxFilterValue
        '
        Me.KRibbonComboBoxFilterValue.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.KRibbonComboBoxFilterValue.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.KRibbonComboBoxFilterValue.DropDownWidth = 150
        Me.KRibbonComboBoxFilterValue.FormattingEnabled = False
        resources.ApplyResources(Me.KRibbonComboBoxFilterValue, "KRibbonComboBoxFilterValue")
        Me.KRibbonComboBoxFilterValue.MaximumSize = New System.Drawing.Size(150, 0)
        Me.KRibbonComboBoxFilterValue.MinimumSize = New System.Drawing.Size(150, 0)
        Me.KRibbonComboBoxFilterValue.Text = ""
        '
        'KRibbonDateTimeFilterValue
        '
        Me.KRibbonDateTimeFilterValue.CalendarTodayDate = New Date(CType(0, Long))
        Me.KRibbonDateTimeFilterValue.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.KRibbonDateTimeFilterValue.MaximumSize = New System.Drawing.Size(150, 0)
        Me.KRibbonDateTimeFilterValue.MinimumSize = New System.Drawing.Size(150, 0)
        '
        'KryptonRibbonGroupLines5
        '
        Me.KryptonRibbonGroupLines5.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonFilterPredicateAnd, Me.KRibbonFilterPredicateNot, Me.KRibbonFilterPredicateOr})
        '
        'KRibbonFilterPredicateAnd
        '
        Me.KRibbonFilterPredicateAnd.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.Check
        resources.ApplyResources(Me.KRibbonFilterPredicateAnd, "KRibbonFilterPredicateAnd")
        '
        'KRibbonFilterPredicateNot
        '
        Me.KRibbonFilterPredicateNot.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.Check
        resources.ApplyResources(Me.KRibbonFilterPredicateNot, "KRibbonFilterPredicateNot")
        '
        'KRibbonFilterPredicateOr
        '
        Me.KRibbonFilterPredicateOr.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.Check
        resources.ApplyResources(Me.KRibbonFilterPredicateOr, "KRibbonFilterPredicateOr")
        '
        'KryptonRibbonGroupTriple15
        '
        Me.KryptonRibbonGroupTriple15.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonBtnAddEditFilter, Me.KRibbonBtnCancelEditFilter})
        '
        'KRibbonBtnAddEditFilter
        '
        resources.ApplyResources(Me.KRibbonBtnAddEditFilter, "KRibbonBtnAddEditFilter")
        '
        'KRibbonBtnCancelEditFilter
        '
        resources.ApplyResources(Me.KRibbonBtnCancelEditFilter, "KRibbonBtnCancelEditFilter")
        Me.KRibbonBtnCancelEditFilter.Visible = False
        '
        'KryptonRibbonGroupTriple18
        '
        Me.KryptonRibbonGroupTriple18.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonBtnToogleFilters, Me.KRibbonBtnClearFilters, Me.KRibbonBtnDisplayFilters})
        '
        'KRibbonBtnToogleFilters
        '
        resources.ApplyResources(Me.KRibbonBtnToogleFilters, "KRibbonBtnToogleFilters")
        '
        'KRibbonBtnClearFilters
        '
        resources.ApplyResources(Me.KRibbonBtnClearFilters, "KRibbonBtnClearFilters")
        '
        'KRibbonBtnDisplayFilters
        '
        resources.ApplyResources(Me.KRibbonBtnDisplayFilters, "KRibbonBtnDisplayFilters")
        '
        'KryptonRibbonSearchTabGroupClose
        '
        Me.KryptonRibbonSearchTabGroupClose.DialogBoxLauncher = False
        Me.KryptonRibbonSearchTabGroupClose.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple16})
        resources.ApplyResources(Me.KryptonRibbonSearchTabGroupClose, "KryptonRibbonSearchTabGroupClose")
        '
        'KryptonRibbonGroupTriple16
        '
        Me.KryptonRibbonGroupTriple16.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KryptonRibbonGroupButton3})
        '
        'KryptonRibbonGroupButton3
        '
        resources.ApplyResources(Me.KryptonRibbonGroupButton3, "KryptonRibbonGroupButton3")
        '
        'KRibbonTabCustomize
        '
        resources.ApplyResources(Me.KRibbonTabCustomize, "KRibbonTabCustomize")
        Me.KRibbonTabCustomize.Groups.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroup() {Me.KryptonRibbonGroup1, Me.KryptonRibbonGroup2})
        '
        'KryptonRibbonGroup1
        '
        Me.KryptonRibbonGroup1.DialogBoxLauncher = False
        Me.KryptonRibbonGroup1.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupLines6, Me.KryptonRibbonGroupTriple26})
        resources.ApplyResources(Me.KryptonRibbonGroup1, "KryptonRibbonGroup1")
        '
        'KryptonRibbonGroupLines6
        '
        Me.KryptonRibbonGroupLines6.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonCellsLblCells, Me.KRibbonCellsComboBox})
        '
        'KRibbonCellsLblCells
        '
        resources.ApplyResources(Me.KRibbonCellsLblCells, "KRibbonCellsLblCells")
        '
        'KRibbonCellsComboBox
        '
        Me.KRibbonCellsComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KRibbonCellsComboBox.DropDownWidth = 170
        Me.KRibbonCellsComboBox.FormattingEnabled = False
        resources.ApplyResources(Me.KRibbonCellsComboBox, "KRibbonCellsComboBox")
        Me.KRibbonCellsComboBox.MinimumSize = New System.Drawing.Size(170, 0)
        Me.KRibbonCellsComboBox.Text = ""
        '
        'KryptonRibbonGroupTriple26
        '
        Me.KryptonRibbonGroupTriple26.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonCellsChangeStyle, Me.KRibbonCellsPagesAsGrid})
        '
        'KRibbonCellsChangeStyle
        '
        Me.KRibbonCellsChangeStyle.ButtonType = ComponentFactory.Krypton.Ribbon.GroupButtonType.DropDown
        resources.ApplyResources(Me.KRibbonCellsChangeStyle, "KRibbonCellsChangeStyle")
        Me.KRibbonCellsChangeStyle.KryptonContextMenu = Me.KCtxCells
        '
        'KCtxCells
        '
        Me.KCtxCells.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxCellsItems})
        '
        'KRibbonCellsPagesAsGrid
        '
        resources.ApplyResources(Me.KRibbonCellsPagesAsGrid, "KRibbonCellsPagesAsGrid")
        '
        'KryptonRibbonGroup2
        '
        Me.KryptonRibbonGroup2.DialogBoxLauncher = False
        Me.KryptonRibbonGroup2.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupContainer() {Me.KryptonRibbonGroupTriple27})
        resources.ApplyResources(Me.KryptonRibbonGroup2, "KryptonRibbonGroup2")
        '
        'KryptonRibbonGroupTriple27
        '
        Me.KryptonRibbonGroupTriple27.Items.AddRange(New ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupItem() {Me.KRibbonCellsClose})
        '
        'KRibbonCellsClose
        '
        resources.ApplyResources(Me.KRibbonCellsClose, "KRibbonCellsClose")
        '
        'KryptonPanel1
        '
        Me.KryptonPanel1.Controls.Add(Me.KryptonDockableWorkspaceMain)
        resources.ApplyResources(Me.KryptonPanel1, "KryptonPanel1")
        Me.KryptonPanel1.Name = "KryptonPanel1"
        '
        'KryptonDockableWorkspaceMain
        '
        Me.KryptonDockableWorkspaceMain.AutoHiddenHost = False
        Me.KryptonDockableWorkspaceMain.CompactFlags = CType(((ComponentFactory.Krypton.Workspace.CompactFlags.RemoveEmptyCells Or ComponentFactory.Krypton.Workspace.CompactFlags.RemoveEmptySequences) _
            Or ComponentFactory.Krypton.Workspace.CompactFlags.PromoteLeafs), ComponentFactory.Krypton.Workspace.CompactFlags)
        resources.ApplyResources(Me.KryptonDockableWorkspaceMain, "KryptonDockableWorkspaceMain")
        Me.KryptonDockableWorkspaceMain.Name = "KryptonDockableWorkspaceMain"
        Me.KryptonDockableWorkspaceMain.Root.UniqueName = "9579EF8E62E147EECFBDCCD574ADEA5C"
        Me.KryptonDockableWorkspaceMain.Root.WorkspaceControl = Me.KryptonDockableWorkspaceMain
        Me.KryptonDockableWorkspaceMain.ShowMaximizeButton = False
        Me.KryptonDockableWorkspaceMain.TabStop = True
        Me.KryptonDockableWorkspaceMain.ToolTipValues.EnableToolTips = True
        '
        'KryptonDockingManager
        '
        Me.KryptonDockingManager.Strings.TextFloat = resources.GetString("KryptonDockingManager.Strings.TextFloat")
        '
        'KCtxMenuGrid
        '
        Me.KCtxMenuGrid.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuHeading2, Me.KryptonContextMenuItems1, Me.KCtxGridMenuHeadingGroupRow, Me.KCtxGridMenuIGroupRowItems})
        '
        'KryptonContextMenuHeading2
        '
        resources.ApplyResources(Me.KryptonContextMenuHeading2, "KryptonContextMenuHeading2")
        '
        'KryptonContextMenuItems1
        '
        Me.KryptonContextMenuItems1.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxGridMenuItemAdd, Me.KCtxGridMenuSepAddEdit, Me.KCtxGridMenuItemEdit, Me.KCtxGridMItemEditStatus, Me.KCtxGridMenuItemEditTags, Me.KCtxGridMenuItemEditPH, Me.KCtxGridMenuItemDelete, Me.KCtxGridMenuSepAmazon, Me.KCtxGridMenuItemAmazon})
        '
        'KCtxGridMenuItemAdd
        '
        resources.ApplyResources(Me.KCtxGridMenuItemAdd, "KCtxGridMenuItemAdd")
        '
        'KCtxGridMenuItemEdit
        '
        resources.ApplyResources(Me.KCtxGridMenuItemEdit, "KCtxGridMenuItemEdit")
        '
        'KCtxGridMItemEditStatus
        '
        Me.KCtxGridMItemEditStatus.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxGridMenuEditStatusItems})
        resources.ApplyResources(Me.KCtxGridMItemEditStatus, "KCtxGridMItemEditStatus")
        '
        'KCtxGridMenuItemEditTags
        '
        resources.ApplyResources(Me.KCtxGridMenuItemEditTags, "KCtxGridMenuItemEditTags")
        '
        'KCtxGridMenuItemEditPH
        '
        resources.ApplyResources(Me.KCtxGridMenuItemEditPH, "KCtxGridMenuItemEditPH")
        '
        'KCtxGridMenuItemDelete
        '
        resources.ApplyResources(Me.KCtxGridMenuItemDelete, "KCtxGridMenuItemDelete")
        '
        'KCtxGridMenuItemAmazon
        '
        resources.ApplyResources(Me.KCtxGridMenuItemAmazon, "KCtxGridMenuItemAmazon")
        '
        'KCtxGridMenuHeadingGroupRow
        '
        resources.ApplyResources(Me.KCtxGridMenuHeadingGroupRow, "KCtxGridMenuHeadingGroupRow")
        '
        'KCtxGridMenuIGroupRowItems
        '
        Me.KCtxGridMenuIGroupRowItems.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxGridMenuItemExpand, Me.KCtxGridMenuItemCollapse})
        '
        'KCtxGridMenuItemExpand
        '
        resources.ApplyResources(Me.KCtxGridMenuItemExpand, "KCtxGridMenuItemExpand")
        '
        'KCtxGridMenuItemCollapse
        '
        resources.ApplyResources(Me.KCtxGridMenuItemCollapse, "KCtxGridMenuItemCollapse")
        '
        'KryptonContextMenuHeading4
        '
        resources.ApplyResources(Me.KryptonContextMenuHeading4, "KryptonContextMenuHeading4")
        '
        'TimerTracker
        '
        Me.TimerTracker.Interval = 5000
        '
        'MainForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.KryptonPanel1)
        Me.Controls.Add(Me.KryptonRibbon)
        Me.Controls.Add(Me.StatusStrip1)
        Me.KeyPreview = True
        Me.Name = "MainForm"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.KryptonRibbon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel1.ResumeLayout(False)
        CType(Me.KryptonDockableWorkspaceMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
