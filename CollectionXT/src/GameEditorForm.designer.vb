Partial Class GameEditorForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GameEditorForm))
        Me.KryptonGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonGroup()
        Me.KryptonPanel1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonNavigatorMode = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.ButtonSpecBulk = New ComponentFactory.Krypton.Navigator.ButtonSpecNavigator()
        Me.KryptonPageSimple = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KLblSimpleDescription = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KLblSimpleRelDate = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KSimpleCover = New JDHSoftware.Krypton.Toolkit.KryptonPictureBox.KryptonPictureBox(Me.components)
        Me.KlblSimpleTitle = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.PictureBoxProvider = New System.Windows.Forms.PictureBox()
        Me.KBtnPSimpleProvider = New ComponentFactory.Krypton.Toolkit.KryptonDropButton()
        Me.KCtxMenuWebUpdate = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KryptonContextMenuItems1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KryptonContextMenuItem2 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonContextMenuItems3 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxMenuItemGiantBomb = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxMenuItemIGDB = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxMenuItemTheGamesDB = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KLinkLblSeeGame = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.KTextBoxTitleSimple = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KBtnSearchSimple = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonPageDetailed = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KNavigatorDetailed = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KDetailsPageMain = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KBtnSetLastPrice = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.RemoveIGDBLink = New System.Windows.Forms.PictureBox()
        Me.KLinkSeeGameIGDB = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.PictureBoxLinkSteam = New System.Windows.Forms.PictureBox()
        Me.KLinkIsthereAnyDeal = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.RemoveSteamLink = New System.Windows.Forms.PictureBox()
        Me.KLinkSeeGameSteam = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.RemoveGiantBombLink = New System.Windows.Forms.PictureBox()
        Me.RemoveGamesDBLink = New System.Windows.Forms.PictureBox()
        Me.KLblWebLinks = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KLinkSeeGameAmazon = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.KLinkSeeGameGiantBomb = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.KLinkSeeGameGamesDB = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.KTextBoxDesc = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KCheckListGenres = New ComponentFactory.Krypton.Toolkit.KryptonCheckedListBox()
        Me.LockGenre = New CollectionXT.UCLock()
        Me.KLblGenre = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KDateTimeRelease = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KLblParentGame = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KComboBoxDLCParent = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KCheckBoxDLC = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.LockCurrentPrice = New CollectionXT.UCLock()
        Me.LockInitialPrice = New CollectionXT.UCLock()
        Me.LockPlatform = New CollectionXT.UCLock()
        Me.LockPublisher = New CollectionXT.UCLock()
        Me.LockDeveloper = New CollectionXT.UCLock()
        Me.LockReleaseDate = New CollectionXT.UCLock()
        Me.LockDescription = New CollectionXT.UCLock()
        Me.LockName = New CollectionXT.UCLock()
        Me.KComboBoxPublishers = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KNumericUpDownInitPrice = New ComponentFactory.Krypton.Toolkit.KryptonNumericUpDown()
        Me.KryptonLabel18 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KLblInitialPrice = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KNumericUpDownLowestPrice = New ComponentFactory.Krypton.Toolkit.KryptonNumericUpDown()
        Me.KryptonLabel15 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KLblCurrentLowestPrice = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KLblReleaseDate = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KLblDescription = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KComboboxDevelopers = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KLblDeveloper = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KLblPublisher = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KLblPlatform = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KComboboxPlatforms = New JDHSoftware.Krypton.Toolkit.KryptonUltraComboBox.KryptonUltraComboBox()
        Me.KLblName = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KTextBoxName = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.BtnSpecUpdate = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.KPageBook = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.KryptonLabel6 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel5 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel4 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox1 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.ButtonSpecAny2 = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.KryptonTextBox2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonDateTimePicker1 = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KDetailsPersonalPage = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KDateTimeEndPlay = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KDateTimeStartPlay = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KLblEndPlay = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KLblStartPlay = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KLblGameStatus = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KComboBoxStatus = New JDHSoftware.Krypton.Toolkit.KryptonUltraComboBox.KryptonUltraComboBox()
        Me.KTextBoxExecutable = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.BtnSpecExecutableFind = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.KLblExecPath = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KLblTags = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KCheckedListBoxTags = New ComponentFactory.Krypton.Toolkit.KryptonCheckedListBox()
        Me.KLblMin = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KLblCollection = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KRadioCollection = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KRadioWishlist = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KTimePlayedMinutes = New ComponentFactory.Krypton.Toolkit.KryptonNumericUpDown()
        Me.LockTimePlayed = New CollectionXT.UCLock()
        Me.KTimePlayedHours = New ComponentFactory.Krypton.Toolkit.KryptonNumericUpDown()
        Me.KryptonLabel16 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KLblTimePlayed = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.LockPurchasePrice = New CollectionXT.UCLock()
        Me.KNumericUpDownPurchasePrice = New ComponentFactory.Krypton.Toolkit.KryptonNumericUpDown()
        Me.KryptonLabel14 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KLblPurchasePrice = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KComboBoxFormat = New JDHSoftware.Krypton.Toolkit.KryptonUltraComboBox.KryptonUltraComboBox()
        Me.KLblFormat = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.LockRating = New CollectionXT.UCLock()
        Me.KComboBoxESD = New JDHSoftware.Krypton.Toolkit.KryptonUltraComboBox.KryptonUltraComboBox()
        Me.KLblESD = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KTextBoxCDKey = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.LockPurchaseDate = New CollectionXT.UCLock()
        Me.KLblRate = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.RatingBar1 = New JDHSoftware.Krypton.Toolkit.RatingBar.RatingBar()
        Me.KLblRating = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KDateTimePurchase = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KLblPurchaseDate = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.LockStore = New CollectionXT.UCLock()
        Me.KComboBoxStore = New JDHSoftware.Krypton.Toolkit.KryptonUltraComboBox.KryptonUltraComboBox()
        Me.KLblStore = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KComboBoxWishlistPriority = New JDHSoftware.Krypton.Toolkit.KryptonUltraComboBox.KryptonUltraComboBox()
        Me.KLblWishlistPriority = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonPage1 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.PictureBoxZoomPfCover = New System.Windows.Forms.PictureBox()
        Me.PictureBoxZoomBackDrop = New System.Windows.Forms.PictureBox()
        Me.LockBackdrop = New CollectionXT.UCLock()
        Me.KPictBoxBackdrop = New JDHSoftware.Krypton.Toolkit.KryptonPictureBox.KryptonPictureBox(Me.components)
        Me.KryptonLabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KLblFrontCover = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.LockCover = New CollectionXT.UCLock()
        Me.PictureBoxReset = New System.Windows.Forms.PictureBox()
        Me.PictureBoxZoom = New System.Windows.Forms.PictureBox()
        Me.KPictureBoxFrontCover = New JDHSoftware.Krypton.Toolkit.KryptonPictureBox.KryptonPictureBox(Me.components)
        Me.KryptonHeader4 = New ComponentFactory.Krypton.Toolkit.KryptonHeader()
        Me.KPictureBoxPfDep = New JDHSoftware.Krypton.Toolkit.KryptonPictureBox.KryptonPictureBox(Me.components)
        Me.KryptonHeader2 = New ComponentFactory.Krypton.Toolkit.KryptonHeader()
        Me.KDetailsPageComments = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KRichTextBoxComments = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.KDetailedPriceHistory = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonGroup2 = New ComponentFactory.Krypton.Toolkit.KryptonGroup()
        Me.KDGWPriceHistory = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.PHDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PHPrice = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewTextBoxColumn()
        Me.PHStore = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PHWebsite = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KryptonHeader1 = New ComponentFactory.Krypton.Toolkit.KryptonHeader()
        Me.BtnSpecDeletePH = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.BtnSpecEditPH = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.BtnSpecAddPH = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.KryptonPanel5 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KlblStatus = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonBtnAllLocks = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.LoadingCircle1 = New MRG.Controls.UI.LoadingCircle()
        Me.KryptonBorderEdge1 = New ComponentFactory.Krypton.Toolkit.KryptonBorderEdge()
        Me.KBtnSave = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KBtnCancel = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KDropBtnWebUpdate = New ComponentFactory.Krypton.Toolkit.KryptonDropButton()
        Me.KryptonHeaderForm1 = New JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm()
        Me.KryptonCommand1 = New ComponentFactory.Krypton.Toolkit.KryptonCommand()
        Me.KryptonContextMenuItem1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonContextMenuItems2 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.ButtonSpecAny1 = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.KCtxMenuCover = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KCtxMenuHeadCover = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading()
        Me.KryptonContextMenuItems5 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxMenuCoverCopy = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxMenuCoverPaste = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonContextMenuSeparator1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator()
        Me.KCtxMenuCoverClear = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        Me.KryptonGroup1.SuspendLayout()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel1.SuspendLayout()
        CType(Me.KryptonNavigatorMode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonNavigatorMode.SuspendLayout()
        CType(Me.KryptonPageSimple, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPageSimple.SuspendLayout()
        CType(Me.KSimpleCover, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonPageDetailed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPageDetailed.SuspendLayout()
        CType(Me.KNavigatorDetailed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KNavigatorDetailed.SuspendLayout()
        CType(Me.KDetailsPageMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KDetailsPageMain.SuspendLayout()
        CType(Me.RemoveIGDBLink, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxLinkSteam, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoveSteamLink, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoveGiantBombLink, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RemoveGamesDBLink, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KComboBoxDLCParent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KComboBoxPublishers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KComboboxDevelopers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KComboboxPlatforms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KPageBook, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KPageBook.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.KDetailsPersonalPage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KDetailsPersonalPage.SuspendLayout()
        CType(Me.KComboBoxStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KComboBoxFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KComboBoxESD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KComboBoxStore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KComboBoxWishlistPriority, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonPage1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPage1.SuspendLayout()
        CType(Me.PictureBoxZoomPfCover, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxZoomBackDrop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KPictBoxBackdrop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxReset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KPictureBoxFrontCover, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KPictureBoxPfDep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KDetailsPageComments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KDetailsPageComments.SuspendLayout()
        CType(Me.KDetailedPriceHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KDetailedPriceHistory.SuspendLayout()
        CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup2.Panel.SuspendLayout()
        Me.KryptonGroup2.SuspendLayout()
        CType(Me.KDGWPriceHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonPanel5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'KryptonGroup1
        '
        resources.ApplyResources(Me.KryptonGroup1, "KryptonGroup1")
        Me.KryptonGroup1.GroupBackStyle = CType(57, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonPanel1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonPanel5)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonHeaderForm1)
        '
        'KryptonPanel1
        '
        Me.KryptonPanel1.Controls.Add(Me.KryptonNavigatorMode)
        resources.ApplyResources(Me.KryptonPanel1, "KryptonPanel1")
        Me.KryptonPanel1.Name = "KryptonPanel1"
        '
        'KryptonNavigatorMode
        '
        Me.KryptonNavigatorMode.AllowTabFocus = False
        Me.KryptonNavigatorMode.Bar.BarOrientation = ComponentFactory.Krypton.Toolkit.VisualOrientation.Left
        Me.KryptonNavigatorMode.Bar.ItemSizing = CType(2, ComponentFactory.Krypton.Navigator.BarItemSizing)
        Me.KryptonNavigatorMode.Button.ButtonDisplayLogic = ComponentFactory.Krypton.Navigator.ButtonDisplayLogic.None
        Me.KryptonNavigatorMode.Button.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Navigator.ButtonSpecNavigator() {Me.ButtonSpecBulk})
        Me.KryptonNavigatorMode.Button.CloseButtonAction = ComponentFactory.Krypton.Navigator.CloseButtonAction.None
        Me.KryptonNavigatorMode.Button.CloseButtonDisplay = ComponentFactory.Krypton.Navigator.ButtonDisplay.Hide
        resources.ApplyResources(Me.KryptonNavigatorMode, "KryptonNavigatorMode")
        Me.KryptonNavigatorMode.Name = "KryptonNavigatorMode"
        Me.KryptonNavigatorMode.PageBackStyle = CType(57, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.KryptonNavigatorMode.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KryptonPageSimple, Me.KryptonPageDetailed})
        Me.KryptonNavigatorMode.SelectedIndex = 0
        Me.KryptonNavigatorMode.ToolTips.AllowButtonSpecToolTips = True
        '
        'ButtonSpecBulk
        '
        resources.ApplyResources(Me.ButtonSpecBulk, "ButtonSpecBulk")
        Me.ButtonSpecBulk.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.ButtonSpecBulk.UniqueName = "81BAE38AAA1E42DC76860A8477902E4C"
        '
        'KryptonPageSimple
        '
        Me.KryptonPageSimple.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        resources.ApplyResources(Me.KryptonPageSimple, "KryptonPageSimple")
        Me.KryptonPageSimple.Controls.Add(Me.KLblSimpleDescription)
        Me.KryptonPageSimple.Controls.Add(Me.KLblSimpleRelDate)
        Me.KryptonPageSimple.Controls.Add(Me.KSimpleCover)
        Me.KryptonPageSimple.Controls.Add(Me.KlblSimpleTitle)
        Me.KryptonPageSimple.Controls.Add(Me.PictureBoxProvider)
        Me.KryptonPageSimple.Controls.Add(Me.KBtnPSimpleProvider)
        Me.KryptonPageSimple.Controls.Add(Me.KLinkLblSeeGame)
        Me.KryptonPageSimple.Controls.Add(Me.KTextBoxTitleSimple)
        Me.KryptonPageSimple.Controls.Add(Me.KBtnSearchSimple)
        Me.KryptonPageSimple.Controls.Add(Me.KryptonLabel1)
        Me.KryptonPageSimple.Flags = 65534
        Me.KryptonPageSimple.LastVisibleSet = True
        Me.KryptonPageSimple.Name = "KryptonPageSimple"
        Me.KryptonPageSimple.UniqueName = "BD8DE89053AB431A08899461A7BA1F99"
        '
        'KLblSimpleDescription
        '
        Me.KLblSimpleDescription.AutoEllipsis = True
        resources.ApplyResources(Me.KLblSimpleDescription, "KLblSimpleDescription")
        Me.KLblSimpleDescription.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KLblSimpleDescription.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KLblSimpleDescription.Name = "KLblSimpleDescription"
        Me.KLblSimpleDescription.UseCompatibleTextRendering = True
        '
        'KLblSimpleRelDate
        '
        Me.KLblSimpleRelDate.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblSimpleRelDate, "KLblSimpleRelDate")
        Me.KLblSimpleRelDate.Name = "KLblSimpleRelDate"
        Me.KLblSimpleRelDate.Values.Image = CType(resources.GetObject("KLblSimpleRelDate.Values.Image"), System.Drawing.Image)
        Me.KLblSimpleRelDate.Values.Text = resources.GetString("KLblSimpleRelDate.Values.Text")
        '
        'KSimpleCover
        '
        Me.KSimpleCover.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.KSimpleCover, "KSimpleCover")
        Me.KSimpleCover.Name = "KSimpleCover"
        Me.KSimpleCover.TabStop = False
        '
        'KlblSimpleTitle
        '
        Me.KlblSimpleTitle.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.TitlePanel
        resources.ApplyResources(Me.KlblSimpleTitle, "KlblSimpleTitle")
        Me.KlblSimpleTitle.Name = "KlblSimpleTitle"
        Me.KlblSimpleTitle.Values.Text = resources.GetString("KlblSimpleTitle.Values.Text")
        '
        'PictureBoxProvider
        '
        Me.PictureBoxProvider.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBoxProvider, "PictureBoxProvider")
        Me.PictureBoxProvider.Name = "PictureBoxProvider"
        Me.PictureBoxProvider.TabStop = False
        '
        'KBtnPSimpleProvider
        '
        resources.ApplyResources(Me.KBtnPSimpleProvider, "KBtnPSimpleProvider")
        Me.KBtnPSimpleProvider.KryptonContextMenu = Me.KCtxMenuWebUpdate
        Me.KBtnPSimpleProvider.Name = "KBtnPSimpleProvider"
        Me.KBtnPSimpleProvider.Splitter = False
        Me.KBtnPSimpleProvider.Values.Text = resources.GetString("KBtnPSimpleProvider.Values.Text")
        '
        'KCtxMenuWebUpdate
        '
        Me.KCtxMenuWebUpdate.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItems1})
        '
        'KryptonContextMenuItems1
        '
        Me.KryptonContextMenuItems1.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItem2})
        '
        'KryptonContextMenuItem2
        '
        resources.ApplyResources(Me.KryptonContextMenuItem2, "KryptonContextMenuItem2")
        Me.KryptonContextMenuItem2.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItems3})
        '
        'KryptonContextMenuItems3
        '
        Me.KryptonContextMenuItems3.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxMenuItemGiantBomb, Me.KCtxMenuItemIGDB, Me.KCtxMenuItemTheGamesDB})
        '
        'KCtxMenuItemGiantBomb
        '
        resources.ApplyResources(Me.KCtxMenuItemGiantBomb, "KCtxMenuItemGiantBomb")
        '
        'KCtxMenuItemIGDB
        '
        resources.ApplyResources(Me.KCtxMenuItemIGDB, "KCtxMenuItemIGDB")
        '
        'KCtxMenuItemTheGamesDB
        '
        resources.ApplyResources(Me.KCtxMenuItemTheGamesDB, "KCtxMenuItemTheGamesDB")
        '
        'KLinkLblSeeGame
        '
        Me.KLinkLblSeeGame.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLinkLblSeeGame, "KLinkLblSeeGame")
        Me.KLinkLblSeeGame.Name = "KLinkLblSeeGame"
        Me.KLinkLblSeeGame.Values.Text = resources.GetString("KLinkLblSeeGame.Values.Text")
        '
        'KTextBoxTitleSimple
        '
        resources.ApplyResources(Me.KTextBoxTitleSimple, "KTextBoxTitleSimple")
        Me.KTextBoxTitleSimple.Name = "KTextBoxTitleSimple"
        '
        'KBtnSearchSimple
        '
        resources.ApplyResources(Me.KBtnSearchSimple, "KBtnSearchSimple")
        Me.KBtnSearchSimple.Name = "KBtnSearchSimple"
        Me.KBtnSearchSimple.ToolTipValues.Description = resources.GetString("KBtnSearchSimple.ToolTipValues.Description")
        Me.KBtnSearchSimple.ToolTipValues.EnableToolTips = True
        Me.KBtnSearchSimple.ToolTipValues.Heading = resources.GetString("KBtnSearchSimple.ToolTipValues.Heading")
        Me.KBtnSearchSimple.Values.Image = CType(resources.GetObject("KBtnSearchSimple.Values.Image"), System.Drawing.Image)
        Me.KBtnSearchSimple.Values.Text = resources.GetString("KBtnSearchSimple.Values.Text")
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KryptonLabel1, "KryptonLabel1")
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Values.Text = resources.GetString("KryptonLabel1.Values.Text")
        '
        'KryptonPageDetailed
        '
        Me.KryptonPageDetailed.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.KryptonPageDetailed.Controls.Add(Me.KNavigatorDetailed)
        Me.KryptonPageDetailed.Flags = 65534
        Me.KryptonPageDetailed.LastVisibleSet = True
        resources.ApplyResources(Me.KryptonPageDetailed, "KryptonPageDetailed")
        Me.KryptonPageDetailed.Name = "KryptonPageDetailed"
        Me.KryptonPageDetailed.UniqueName = "3EA314F044A749FC608954373849ADB5"
        '
        'KNavigatorDetailed
        '
        Me.KNavigatorDetailed.AllowDrop = True
        Me.KNavigatorDetailed.AllowTabFocus = False
        Me.KNavigatorDetailed.Button.CloseButtonDisplay = ComponentFactory.Krypton.Navigator.ButtonDisplay.Hide
        resources.ApplyResources(Me.KNavigatorDetailed, "KNavigatorDetailed")
        Me.KNavigatorDetailed.Name = "KNavigatorDetailed"
        Me.KNavigatorDetailed.PageBackStyle = CType(57, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.KNavigatorDetailed.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KDetailsPageMain, Me.KPageBook, Me.KDetailsPersonalPage, Me.KryptonPage1, Me.KDetailsPageComments, Me.KDetailedPriceHistory})
        Me.KNavigatorDetailed.SelectedIndex = 0
        Me.KNavigatorDetailed.ToolTips.AllowPageToolTips = True
        '
        'KDetailsPageMain
        '
        Me.KDetailsPageMain.AllowDrop = True
        Me.KDetailsPageMain.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        resources.ApplyResources(Me.KDetailsPageMain, "KDetailsPageMain")
        Me.KDetailsPageMain.Controls.Add(Me.KBtnSetLastPrice)
        Me.KDetailsPageMain.Controls.Add(Me.RemoveIGDBLink)
        Me.KDetailsPageMain.Controls.Add(Me.KLinkSeeGameIGDB)
        Me.KDetailsPageMain.Controls.Add(Me.PictureBoxLinkSteam)
        Me.KDetailsPageMain.Controls.Add(Me.KLinkIsthereAnyDeal)
        Me.KDetailsPageMain.Controls.Add(Me.RemoveSteamLink)
        Me.KDetailsPageMain.Controls.Add(Me.KLinkSeeGameSteam)
        Me.KDetailsPageMain.Controls.Add(Me.RemoveGiantBombLink)
        Me.KDetailsPageMain.Controls.Add(Me.RemoveGamesDBLink)
        Me.KDetailsPageMain.Controls.Add(Me.KLblWebLinks)
        Me.KDetailsPageMain.Controls.Add(Me.KLinkSeeGameAmazon)
        Me.KDetailsPageMain.Controls.Add(Me.KLinkSeeGameGiantBomb)
        Me.KDetailsPageMain.Controls.Add(Me.KLinkSeeGameGamesDB)
        Me.KDetailsPageMain.Controls.Add(Me.KTextBoxDesc)
        Me.KDetailsPageMain.Controls.Add(Me.KCheckListGenres)
        Me.KDetailsPageMain.Controls.Add(Me.LockGenre)
        Me.KDetailsPageMain.Controls.Add(Me.KLblGenre)
        Me.KDetailsPageMain.Controls.Add(Me.KDateTimeRelease)
        Me.KDetailsPageMain.Controls.Add(Me.KLblParentGame)
        Me.KDetailsPageMain.Controls.Add(Me.KComboBoxDLCParent)
        Me.KDetailsPageMain.Controls.Add(Me.KCheckBoxDLC)
        Me.KDetailsPageMain.Controls.Add(Me.LockCurrentPrice)
        Me.KDetailsPageMain.Controls.Add(Me.LockInitialPrice)
        Me.KDetailsPageMain.Controls.Add(Me.LockPlatform)
        Me.KDetailsPageMain.Controls.Add(Me.LockPublisher)
        Me.KDetailsPageMain.Controls.Add(Me.LockDeveloper)
        Me.KDetailsPageMain.Controls.Add(Me.LockReleaseDate)
        Me.KDetailsPageMain.Controls.Add(Me.LockDescription)
        Me.KDetailsPageMain.Controls.Add(Me.LockName)
        Me.KDetailsPageMain.Controls.Add(Me.KComboBoxPublishers)
        Me.KDetailsPageMain.Controls.Add(Me.KNumericUpDownInitPrice)
        Me.KDetailsPageMain.Controls.Add(Me.KryptonLabel18)
        Me.KDetailsPageMain.Controls.Add(Me.KLblInitialPrice)
        Me.KDetailsPageMain.Controls.Add(Me.KNumericUpDownLowestPrice)
        Me.KDetailsPageMain.Controls.Add(Me.KryptonLabel15)
        Me.KDetailsPageMain.Controls.Add(Me.KLblCurrentLowestPrice)
        Me.KDetailsPageMain.Controls.Add(Me.KLblReleaseDate)
        Me.KDetailsPageMain.Controls.Add(Me.KLblDescription)
        Me.KDetailsPageMain.Controls.Add(Me.KComboboxDevelopers)
        Me.KDetailsPageMain.Controls.Add(Me.KLblDeveloper)
        Me.KDetailsPageMain.Controls.Add(Me.KLblPublisher)
        Me.KDetailsPageMain.Controls.Add(Me.KLblPlatform)
        Me.KDetailsPageMain.Controls.Add(Me.KComboboxPlatforms)
        Me.KDetailsPageMain.Controls.Add(Me.KLblName)
        Me.KDetailsPageMain.Controls.Add(Me.KTextBoxName)
        Me.KDetailsPageMain.Flags = 65534
        Me.KDetailsPageMain.ImageSmall = My.Resources.Resources.cd
        Me.KDetailsPageMain.LastVisibleSet = True
        Me.KDetailsPageMain.Name = "KDetailsPageMain"
        Me.KDetailsPageMain.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.KeyTip
        Me.KDetailsPageMain.UniqueName = "02807FC72D154A3F52BB27507BAB2307"
        '
        'KBtnSetLastPrice
        '
        resources.ApplyResources(Me.KBtnSetLastPrice, "KBtnSetLastPrice")
        Me.KBtnSetLastPrice.Name = "KBtnSetLastPrice"
        Me.KBtnSetLastPrice.Values.Text = resources.GetString("KBtnSetLastPrice.Values.Text")
        '
        'RemoveIGDBLink
        '
        Me.RemoveIGDBLink.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.RemoveIGDBLink, "RemoveIGDBLink")
        Me.RemoveIGDBLink.Name = "RemoveIGDBLink"
        Me.RemoveIGDBLink.TabStop = False
        '
        'KLinkSeeGameIGDB
        '
        resources.ApplyResources(Me.KLinkSeeGameIGDB, "KLinkSeeGameIGDB")
        Me.KLinkSeeGameIGDB.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KLinkSeeGameIGDB.Name = "KLinkSeeGameIGDB"
        Me.KLinkSeeGameIGDB.TabStop = False
        Me.KLinkSeeGameIGDB.Values.Text = resources.GetString("KLinkSeeGameIGDB.Values.Text")
        '
        'PictureBoxLinkSteam
        '
        Me.PictureBoxLinkSteam.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBoxLinkSteam, "PictureBoxLinkSteam")
        Me.PictureBoxLinkSteam.Name = "PictureBoxLinkSteam"
        Me.PictureBoxLinkSteam.TabStop = False
        '
        'KLinkIsthereAnyDeal
        '
        Me.KLinkIsthereAnyDeal.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLinkIsthereAnyDeal, "KLinkIsthereAnyDeal")
        Me.KLinkIsthereAnyDeal.Name = "KLinkIsthereAnyDeal"
        Me.KLinkIsthereAnyDeal.TabStop = False
        Me.KLinkIsthereAnyDeal.Values.Text = resources.GetString("KLinkIsthereAnyDeal.Values.Text")
        '
        'RemoveSteamLink
        '
        Me.RemoveSteamLink.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.RemoveSteamLink, "RemoveSteamLink")
        Me.RemoveSteamLink.Name = "RemoveSteamLink"
        Me.RemoveSteamLink.TabStop = False
        '
        'KLinkSeeGameSteam
        '
        resources.ApplyResources(Me.KLinkSeeGameSteam, "KLinkSeeGameSteam")
        Me.KLinkSeeGameSteam.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KLinkSeeGameSteam.Name = "KLinkSeeGameSteam"
        Me.KLinkSeeGameSteam.TabStop = False
        Me.KLinkSeeGameSteam.Values.Text = resources.GetString("KLinkSeeGameSteam.Values.Text")
        '
        'RemoveGiantBombLink
        '
        Me.RemoveGiantBombLink.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.RemoveGiantBombLink, "RemoveGiantBombLink")
        Me.RemoveGiantBombLink.Name = "RemoveGiantBombLink"
        Me.RemoveGiantBombLink.TabStop = False
        '
        'RemoveGamesDBLink
        '
        Me.RemoveGamesDBLink.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.RemoveGamesDBLink, "RemoveGamesDBLink")
        Me.RemoveGamesDBLink.Name = "RemoveGamesDBLink"
        Me.RemoveGamesDBLink.TabStop = False
        '
        'KLblWebLinks
        '
        Me.KLblWebLinks.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblWebLinks, "KLblWebLinks")
        Me.KLblWebLinks.Name = "KLblWebLinks"
        Me.KLblWebLinks.Values.Text = resources.GetString("KLblWebLinks.Values.Text")
        '
        'KLinkSeeGameAmazon
        '
        Me.KLinkSeeGameAmazon.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLinkSeeGameAmazon, "KLinkSeeGameAmazon")
        Me.KLinkSeeGameAmazon.Name = "KLinkSeeGameAmazon"
        Me.KLinkSeeGameAmazon.Values.Text = resources.GetString("KLinkSeeGameAmazon.Values.Text")
        '
        'KLinkSeeGameGiantBomb
        '
        resources.ApplyResources(Me.KLinkSeeGameGiantBomb, "KLinkSeeGameGiantBomb")
        Me.KLinkSeeGameGiantBomb.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KLinkSeeGameGiantBomb.Name = "KLinkSeeGameGiantBomb"
        Me.KLinkSeeGameGiantBomb.TabStop = False
        Me.KLinkSeeGameGiantBomb.Values.Text = resources.GetString("KLinkSeeGameGiantBomb.Values.Text")
        '
        'KLinkSeeGameGamesDB
        '
        resources.ApplyResources(Me.KLinkSeeGameGamesDB, "KLinkSeeGameGamesDB")
        Me.KLinkSeeGameGamesDB.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KLinkSeeGameGamesDB.Name = "KLinkSeeGameGamesDB"
        Me.KLinkSeeGameGamesDB.TabStop = False
        Me.KLinkSeeGameGamesDB.Values.Text = resources.GetString("KLinkSeeGameGamesDB.Values.Text")
        '
        'KTextBoxDesc
        '
        resources.ApplyResources(Me.KTextBoxDesc, "KTextBoxDesc")
        Me.KTextBoxDesc.Name = "KTextBoxDesc"
        '
        'KCheckListGenres
        '
        Me.KCheckListGenres.CheckOnClick = True
        resources.ApplyResources(Me.KCheckListGenres, "KCheckListGenres")
        Me.KCheckListGenres.Name = "KCheckListGenres"
        '
        'LockGenre
        '
        Me.LockGenre.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LockGenre, "LockGenre")
        Me.LockGenre.Name = "LockGenre"
        Me.LockGenre.State = CollectionXT.LockState.Open
        '
        'KLblGenre
        '
        Me.KLblGenre.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblGenre, "KLblGenre")
        Me.KLblGenre.Name = "KLblGenre"
        Me.KLblGenre.Values.Text = resources.GetString("KLblGenre.Values.Text")
        '
        'KDateTimeRelease
        '
        Me.KDateTimeRelease.AutoShift = True
        Me.KDateTimeRelease.CalendarTodayDate = New Date(2015, 1, 11, 18, 6, 7, 532)
        Me.KDateTimeRelease.Checked = False
        resources.ApplyResources(Me.KDateTimeRelease, "KDateTimeRelease")
        Me.KDateTimeRelease.Name = "KDateTimeRelease"
        Me.KDateTimeRelease.ShowCheckBox = True
        '
        'KLblParentGame
        '
        Me.KLblParentGame.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblParentGame, "KLblParentGame")
        Me.KLblParentGame.Name = "KLblParentGame"
        Me.KLblParentGame.Values.Text = resources.GetString("KLblParentGame.Values.Text")
        '
        'KComboBoxDLCParent
        '
        Me.KComboBoxDLCParent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KComboBoxDLCParent.DropDownWidth = 293
        resources.ApplyResources(Me.KComboBoxDLCParent, "KComboBoxDLCParent")
        Me.KComboBoxDLCParent.Name = "KComboBoxDLCParent"
        '
        'KCheckBoxDLC
        '
        Me.KCheckBoxDLC.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KCheckBoxDLC, "KCheckBoxDLC")
        Me.KCheckBoxDLC.Name = "KCheckBoxDLC"
        Me.KCheckBoxDLC.Values.Text = resources.GetString("KCheckBoxDLC.Values.Text")
        '
        'LockCurrentPrice
        '
        Me.LockCurrentPrice.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LockCurrentPrice, "LockCurrentPrice")
        Me.LockCurrentPrice.Name = "LockCurrentPrice"
        Me.LockCurrentPrice.State = CollectionXT.LockState.Open
        '
        'LockInitialPrice
        '
        Me.LockInitialPrice.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LockInitialPrice, "LockInitialPrice")
        Me.LockInitialPrice.Name = "LockInitialPrice"
        Me.LockInitialPrice.State = CollectionXT.LockState.Open
        '
        'LockPlatform
        '
        Me.LockPlatform.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LockPlatform, "LockPlatform")
        Me.LockPlatform.Name = "LockPlatform"
        Me.LockPlatform.State = CollectionXT.LockState.Open
        '
        'LockPublisher
        '
        Me.LockPublisher.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LockPublisher, "LockPublisher")
        Me.LockPublisher.Name = "LockPublisher"
        Me.LockPublisher.State = CollectionXT.LockState.Open
        '
        'LockDeveloper
        '
        Me.LockDeveloper.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LockDeveloper, "LockDeveloper")
        Me.LockDeveloper.Name = "LockDeveloper"
        Me.LockDeveloper.State = CollectionXT.LockState.Open
        '
        'LockReleaseDate
        '
        Me.LockReleaseDate.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LockReleaseDate, "LockReleaseDate")
        Me.LockReleaseDate.Name = "LockReleaseDate"
        Me.LockReleaseDate.State = CollectionXT.LockState.Open
        '
        'LockDescription
        '
        Me.LockDescription.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LockDescription, "LockDescription")
        Me.LockDescription.Name = "LockDescription"
        Me.LockDescription.State = CollectionXT.LockState.Open
        '
        'LockName
        '
        Me.LockName.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LockName, "LockName")
        Me.LockName.Name = "LockName"
        Me.LockName.State = CollectionXT.LockState.Open
        '
        'KComboBoxPublishers
        '
        Me.KComboBoxPublishers.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.KComboBoxPublishers.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.KComboBoxPublishers.DropDownWidth = 121
        resources.ApplyResources(Me.KComboBoxPublishers, "KComboBoxPublishers")
        Me.KComboBoxPublishers.Name = "KComboBoxPublishers"
        '
        'KNumericUpDownInitPrice
        '
        Me.KNumericUpDownInitPrice.DecimalPlaces = 2
        resources.ApplyResources(Me.KNumericUpDownInitPrice, "KNumericUpDownInitPrice")
        Me.KNumericUpDownInitPrice.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.KNumericUpDownInitPrice.Name = "KNumericUpDownInitPrice"
        '
        'KryptonLabel18
        '
        Me.KryptonLabel18.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KryptonLabel18, "KryptonLabel18")
        Me.KryptonLabel18.Name = "KryptonLabel18"
        Me.KryptonLabel18.Values.Text = resources.GetString("KryptonLabel18.Values.Text")
        '
        'KLblInitialPrice
        '
        Me.KLblInitialPrice.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblInitialPrice, "KLblInitialPrice")
        Me.KLblInitialPrice.Name = "KLblInitialPrice"
        Me.KLblInitialPrice.Values.Text = resources.GetString("KLblInitialPrice.Values.Text")
        '
        'KNumericUpDownLowestPrice
        '
        Me.KNumericUpDownLowestPrice.DecimalPlaces = 2
        resources.ApplyResources(Me.KNumericUpDownLowestPrice, "KNumericUpDownLowestPrice")
        Me.KNumericUpDownLowestPrice.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.KNumericUpDownLowestPrice.Name = "KNumericUpDownLowestPrice"
        '
        'KryptonLabel15
        '
        Me.KryptonLabel15.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KryptonLabel15, "KryptonLabel15")
        Me.KryptonLabel15.Name = "KryptonLabel15"
        Me.KryptonLabel15.Values.Text = resources.GetString("KryptonLabel15.Values.Text")
        '
        'KLblCurrentLowestPrice
        '
        Me.KLblCurrentLowestPrice.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblCurrentLowestPrice, "KLblCurrentLowestPrice")
        Me.KLblCurrentLowestPrice.Name = "KLblCurrentLowestPrice"
        Me.KLblCurrentLowestPrice.Values.Text = resources.GetString("KLblCurrentLowestPrice.Values.Text")
        '
        'KLblReleaseDate
        '
        Me.KLblReleaseDate.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblReleaseDate, "KLblReleaseDate")
        Me.KLblReleaseDate.Name = "KLblReleaseDate"
        Me.KLblReleaseDate.Values.Text = resources.GetString("KLblReleaseDate.Values.Text")
        '
        'KLblDescription
        '
        Me.KLblDescription.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblDescription, "KLblDescription")
        Me.KLblDescription.Name = "KLblDescription"
        Me.KLblDescription.Values.Text = resources.GetString("KLblDescription.Values.Text")
        '
        'KComboboxDevelopers
        '
        Me.KComboboxDevelopers.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.KComboboxDevelopers.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.KComboboxDevelopers.DropDownWidth = 121
        resources.ApplyResources(Me.KComboboxDevelopers, "KComboboxDevelopers")
        Me.KComboboxDevelopers.Name = "KComboboxDevelopers"
        '
        'KLblDeveloper
        '
        Me.KLblDeveloper.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblDeveloper, "KLblDeveloper")
        Me.KLblDeveloper.Name = "KLblDeveloper"
        Me.KLblDeveloper.Values.Text = resources.GetString("KLblDeveloper.Values.Text")
        '
        'KLblPublisher
        '
        Me.KLblPublisher.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblPublisher, "KLblPublisher")
        Me.KLblPublisher.Name = "KLblPublisher"
        Me.KLblPublisher.Values.Text = resources.GetString("KLblPublisher.Values.Text")
        '
        'KLblPlatform
        '
        Me.KLblPlatform.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblPlatform, "KLblPlatform")
        Me.KLblPlatform.Name = "KLblPlatform"
        Me.KLblPlatform.Values.Text = resources.GetString("KLblPlatform.Values.Text")
        '
        'KComboboxPlatforms
        '
        Me.KComboboxPlatforms.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.KComboboxPlatforms.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.KComboboxPlatforms.DropDownWidth = 121
        resources.ApplyResources(Me.KComboboxPlatforms, "KComboboxPlatforms")
        Me.KComboboxPlatforms.Name = "KComboboxPlatforms"
        '
        'KLblName
        '
        Me.KLblName.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblName, "KLblName")
        Me.KLblName.Name = "KLblName"
        Me.KLblName.Values.Text = resources.GetString("KLblName.Values.Text")
        '
        'KTextBoxName
        '
        Me.KTextBoxName.AllowButtonSpecToolTipPriority = True
        Me.KTextBoxName.AllowButtonSpecToolTips = True
        Me.KTextBoxName.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.BtnSpecUpdate})
        resources.ApplyResources(Me.KTextBoxName, "KTextBoxName")
        Me.KTextBoxName.Name = "KTextBoxName"
        Me.KTextBoxName.ToolTipValues.Description = resources.GetString("KTextBoxName.ToolTipValues.Description")
        Me.KTextBoxName.ToolTipValues.EnableToolTips = True
        Me.KTextBoxName.ToolTipValues.Heading = resources.GetString("KTextBoxName.ToolTipValues.Heading")
        Me.KTextBoxName.ToolTipValues.Image = My.Resources.Resources.information2
        '
        'BtnSpecUpdate
        '
        resources.ApplyResources(Me.BtnSpecUpdate, "BtnSpecUpdate")
        Me.BtnSpecUpdate.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.BtnSpecUpdate.UniqueName = "5420B06C30C34C6D83AFDA9F668F9D28"
        '
        'KPageBook
        '
        Me.KPageBook.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        resources.ApplyResources(Me.KPageBook, "KPageBook")
        Me.KPageBook.Controls.Add(Me.TableLayoutPanel1)
        Me.KPageBook.Flags = 65534
        Me.KPageBook.LastVisibleSet = True
        Me.KPageBook.Name = "KPageBook"
        Me.KPageBook.UniqueName = "C0C30BB9B4194BFE7F82EBFF57DC1B3A"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.KryptonLabel6, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.KryptonLabel5, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.KryptonLabel4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.KryptonTextBox1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.KryptonTextBox2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.KryptonDateTimePicker1, 1, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'KryptonLabel6
        '
        Me.KryptonLabel6.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KryptonLabel6, "KryptonLabel6")
        Me.KryptonLabel6.Name = "KryptonLabel6"
        Me.KryptonLabel6.Values.Text = resources.GetString("KryptonLabel6.Values.Text")
        '
        'KryptonLabel5
        '
        Me.KryptonLabel5.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KryptonLabel5, "KryptonLabel5")
        Me.KryptonLabel5.Name = "KryptonLabel5"
        Me.KryptonLabel5.Values.Text = resources.GetString("KryptonLabel5.Values.Text")
        '
        'KryptonLabel4
        '
        Me.KryptonLabel4.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KryptonLabel4, "KryptonLabel4")
        Me.KryptonLabel4.Name = "KryptonLabel4"
        Me.KryptonLabel4.Values.Text = resources.GetString("KryptonLabel4.Values.Text")
        '
        'KryptonTextBox1
        '
        Me.KryptonTextBox1.AllowButtonSpecToolTipPriority = True
        Me.KryptonTextBox1.AllowButtonSpecToolTips = True
        Me.KryptonTextBox1.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.ButtonSpecAny2})
        resources.ApplyResources(Me.KryptonTextBox1, "KryptonTextBox1")
        Me.KryptonTextBox1.Name = "KryptonTextBox1"
        Me.KryptonTextBox1.ToolTipValues.Description = resources.GetString("KryptonTextBox1.ToolTipValues.Description")
        Me.KryptonTextBox1.ToolTipValues.EnableToolTips = True
        Me.KryptonTextBox1.ToolTipValues.Heading = resources.GetString("KryptonTextBox1.ToolTipValues.Heading")
        Me.KryptonTextBox1.ToolTipValues.Image = My.Resources.Resources.information2
        '
        'ButtonSpecAny2
        '
        resources.ApplyResources(Me.ButtonSpecAny2, "ButtonSpecAny2")
        Me.ButtonSpecAny2.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.ButtonSpecAny2.UniqueName = "5420B06C30C34C6D83AFDA9F668F9D28"
        '
        'KryptonTextBox2
        '
        resources.ApplyResources(Me.KryptonTextBox2, "KryptonTextBox2")
        Me.KryptonTextBox2.Name = "KryptonTextBox2"
        '
        'KryptonDateTimePicker1
        '
        Me.KryptonDateTimePicker1.AutoShift = True
        Me.KryptonDateTimePicker1.CalendarTodayDate = New Date(2015, 1, 11, 18, 6, 7, 532)
        Me.KryptonDateTimePicker1.Checked = False
        resources.ApplyResources(Me.KryptonDateTimePicker1, "KryptonDateTimePicker1")
        Me.KryptonDateTimePicker1.Name = "KryptonDateTimePicker1"
        Me.KryptonDateTimePicker1.ShowCheckBox = True
        '
        'KDetailsPersonalPage
        '
        Me.KDetailsPersonalPage.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        resources.ApplyResources(Me.KDetailsPersonalPage, "KDetailsPersonalPage")
        Me.KDetailsPersonalPage.Controls.Add(Me.KDateTimeEndPlay)
        Me.KDetailsPersonalPage.Controls.Add(Me.KDateTimeStartPlay)
        Me.KDetailsPersonalPage.Controls.Add(Me.KLblEndPlay)
        Me.KDetailsPersonalPage.Controls.Add(Me.KLblStartPlay)
        Me.KDetailsPersonalPage.Controls.Add(Me.KLblGameStatus)
        Me.KDetailsPersonalPage.Controls.Add(Me.KComboBoxStatus)
        Me.KDetailsPersonalPage.Controls.Add(Me.KTextBoxExecutable)
        Me.KDetailsPersonalPage.Controls.Add(Me.KLblExecPath)
        Me.KDetailsPersonalPage.Controls.Add(Me.KLblTags)
        Me.KDetailsPersonalPage.Controls.Add(Me.KCheckedListBoxTags)
        Me.KDetailsPersonalPage.Controls.Add(Me.KLblMin)
        Me.KDetailsPersonalPage.Controls.Add(Me.KLblCollection)
        Me.KDetailsPersonalPage.Controls.Add(Me.KRadioCollection)
        Me.KDetailsPersonalPage.Controls.Add(Me.KRadioWishlist)
        Me.KDetailsPersonalPage.Controls.Add(Me.KTimePlayedMinutes)
        Me.KDetailsPersonalPage.Controls.Add(Me.LockTimePlayed)
        Me.KDetailsPersonalPage.Controls.Add(Me.KTimePlayedHours)
        Me.KDetailsPersonalPage.Controls.Add(Me.KryptonLabel16)
        Me.KDetailsPersonalPage.Controls.Add(Me.KLblTimePlayed)
        Me.KDetailsPersonalPage.Controls.Add(Me.LockPurchasePrice)
        Me.KDetailsPersonalPage.Controls.Add(Me.KNumericUpDownPurchasePrice)
        Me.KDetailsPersonalPage.Controls.Add(Me.KryptonLabel14)
        Me.KDetailsPersonalPage.Controls.Add(Me.KLblPurchasePrice)
        Me.KDetailsPersonalPage.Controls.Add(Me.KComboBoxFormat)
        Me.KDetailsPersonalPage.Controls.Add(Me.KLblFormat)
        Me.KDetailsPersonalPage.Controls.Add(Me.LockRating)
        Me.KDetailsPersonalPage.Controls.Add(Me.KComboBoxESD)
        Me.KDetailsPersonalPage.Controls.Add(Me.KLblESD)
        Me.KDetailsPersonalPage.Controls.Add(Me.KTextBoxCDKey)
        Me.KDetailsPersonalPage.Controls.Add(Me.KryptonLabel3)
        Me.KDetailsPersonalPage.Controls.Add(Me.LockPurchaseDate)
        Me.KDetailsPersonalPage.Controls.Add(Me.KLblRate)
        Me.KDetailsPersonalPage.Controls.Add(Me.RatingBar1)
        Me.KDetailsPersonalPage.Controls.Add(Me.KLblRating)
        Me.KDetailsPersonalPage.Controls.Add(Me.KDateTimePurchase)
        Me.KDetailsPersonalPage.Controls.Add(Me.KLblPurchaseDate)
        Me.KDetailsPersonalPage.Controls.Add(Me.LockStore)
        Me.KDetailsPersonalPage.Controls.Add(Me.KComboBoxStore)
        Me.KDetailsPersonalPage.Controls.Add(Me.KLblStore)
        Me.KDetailsPersonalPage.Controls.Add(Me.KComboBoxWishlistPriority)
        Me.KDetailsPersonalPage.Controls.Add(Me.KLblWishlistPriority)
        Me.KDetailsPersonalPage.Flags = 65534
        Me.KDetailsPersonalPage.LastVisibleSet = True
        Me.KDetailsPersonalPage.Name = "KDetailsPersonalPage"
        Me.KDetailsPersonalPage.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.KDetailsPersonalPage.UniqueName = "6A4930E3CE21466EA983BD04678210FC"
        '
        'KDateTimeEndPlay
        '
        Me.KDateTimeEndPlay.AutoShift = True
        Me.KDateTimeEndPlay.Checked = False
        resources.ApplyResources(Me.KDateTimeEndPlay, "KDateTimeEndPlay")
        Me.KDateTimeEndPlay.Name = "KDateTimeEndPlay"
        Me.KDateTimeEndPlay.ShowCheckBox = True
        '
        'KDateTimeStartPlay
        '
        Me.KDateTimeStartPlay.AutoShift = True
        Me.KDateTimeStartPlay.Checked = False
        resources.ApplyResources(Me.KDateTimeStartPlay, "KDateTimeStartPlay")
        Me.KDateTimeStartPlay.Name = "KDateTimeStartPlay"
        Me.KDateTimeStartPlay.ShowCheckBox = True
        '
        'KLblEndPlay
        '
        Me.KLblEndPlay.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblEndPlay, "KLblEndPlay")
        Me.KLblEndPlay.Name = "KLblEndPlay"
        Me.KLblEndPlay.Values.Text = resources.GetString("KLblEndPlay.Values.Text")
        '
        'KLblStartPlay
        '
        Me.KLblStartPlay.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblStartPlay, "KLblStartPlay")
        Me.KLblStartPlay.Name = "KLblStartPlay"
        Me.KLblStartPlay.Values.Text = resources.GetString("KLblStartPlay.Values.Text")
        '
        'KLblGameStatus
        '
        Me.KLblGameStatus.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblGameStatus, "KLblGameStatus")
        Me.KLblGameStatus.Name = "KLblGameStatus"
        Me.KLblGameStatus.Values.Text = resources.GetString("KLblGameStatus.Values.Text")
        '
        'KComboBoxStatus
        '
        Me.KComboBoxStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KComboBoxStatus.DropDownWidth = 293
        resources.ApplyResources(Me.KComboBoxStatus, "KComboBoxStatus")
        Me.KComboBoxStatus.Name = "KComboBoxStatus"
        '
        'KTextBoxExecutable
        '
        Me.KTextBoxExecutable.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.BtnSpecExecutableFind})
        resources.ApplyResources(Me.KTextBoxExecutable, "KTextBoxExecutable")
        Me.KTextBoxExecutable.Name = "KTextBoxExecutable"
        '
        'BtnSpecExecutableFind
        '
        resources.ApplyResources(Me.BtnSpecExecutableFind, "BtnSpecExecutableFind")
        Me.BtnSpecExecutableFind.UniqueName = "E74BC088AD1444B9639880AD6884BD9A"
        '
        'KLblExecPath
        '
        Me.KLblExecPath.AutoEllipsis = True
        resources.ApplyResources(Me.KLblExecPath, "KLblExecPath")
        Me.KLblExecPath.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KLblExecPath.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KLblExecPath.Name = "KLblExecPath"
        Me.KLblExecPath.UseCompatibleTextRendering = True
        '
        'KLblTags
        '
        Me.KLblTags.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblTags, "KLblTags")
        Me.KLblTags.Name = "KLblTags"
        Me.KLblTags.Values.Text = resources.GetString("KLblTags.Values.Text")
        '
        'KCheckedListBoxTags
        '
        Me.KCheckedListBoxTags.CheckOnClick = True
        resources.ApplyResources(Me.KCheckedListBoxTags, "KCheckedListBoxTags")
        Me.KCheckedListBoxTags.Name = "KCheckedListBoxTags"
        '
        'KLblMin
        '
        Me.KLblMin.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblMin, "KLblMin")
        Me.KLblMin.Name = "KLblMin"
        Me.KLblMin.Values.Text = resources.GetString("KLblMin.Values.Text")
        '
        'KLblCollection
        '
        Me.KLblCollection.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblCollection, "KLblCollection")
        Me.KLblCollection.Name = "KLblCollection"
        Me.KLblCollection.Values.Text = resources.GetString("KLblCollection.Values.Text")
        '
        'KRadioCollection
        '
        Me.KRadioCollection.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KRadioCollection, "KRadioCollection")
        Me.KRadioCollection.Name = "KRadioCollection"
        Me.KRadioCollection.Values.Text = resources.GetString("KRadioCollection.Values.Text")
        '
        'KRadioWishlist
        '
        Me.KRadioWishlist.Checked = True
        Me.KRadioWishlist.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KRadioWishlist, "KRadioWishlist")
        Me.KRadioWishlist.Name = "KRadioWishlist"
        Me.KRadioWishlist.Values.Text = resources.GetString("KRadioWishlist.Values.Text")
        '
        'KTimePlayedMinutes
        '
        resources.ApplyResources(Me.KTimePlayedMinutes, "KTimePlayedMinutes")
        Me.KTimePlayedMinutes.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.KTimePlayedMinutes.Name = "KTimePlayedMinutes"
        '
        'LockTimePlayed
        '
        Me.LockTimePlayed.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LockTimePlayed, "LockTimePlayed")
        Me.LockTimePlayed.Name = "LockTimePlayed"
        Me.LockTimePlayed.State = CollectionXT.LockState.Open
        '
        'KTimePlayedHours
        '
        resources.ApplyResources(Me.KTimePlayedHours, "KTimePlayedHours")
        Me.KTimePlayedHours.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.KTimePlayedHours.Name = "KTimePlayedHours"
        '
        'KryptonLabel16
        '
        Me.KryptonLabel16.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KryptonLabel16, "KryptonLabel16")
        Me.KryptonLabel16.Name = "KryptonLabel16"
        Me.KryptonLabel16.Values.Text = resources.GetString("KryptonLabel16.Values.Text")
        '
        'KLblTimePlayed
        '
        Me.KLblTimePlayed.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblTimePlayed, "KLblTimePlayed")
        Me.KLblTimePlayed.Name = "KLblTimePlayed"
        Me.KLblTimePlayed.Values.Text = resources.GetString("KLblTimePlayed.Values.Text")
        '
        'LockPurchasePrice
        '
        Me.LockPurchasePrice.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LockPurchasePrice, "LockPurchasePrice")
        Me.LockPurchasePrice.Name = "LockPurchasePrice"
        Me.LockPurchasePrice.State = CollectionXT.LockState.Open
        '
        'KNumericUpDownPurchasePrice
        '
        Me.KNumericUpDownPurchasePrice.DecimalPlaces = 2
        resources.ApplyResources(Me.KNumericUpDownPurchasePrice, "KNumericUpDownPurchasePrice")
        Me.KNumericUpDownPurchasePrice.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.KNumericUpDownPurchasePrice.Name = "KNumericUpDownPurchasePrice"
        '
        'KryptonLabel14
        '
        resources.ApplyResources(Me.KryptonLabel14, "KryptonLabel14")
        Me.KryptonLabel14.Name = "KryptonLabel14"
        Me.KryptonLabel14.Values.Text = resources.GetString("KryptonLabel14.Values.Text")
        '
        'KLblPurchasePrice
        '
        Me.KLblPurchasePrice.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblPurchasePrice, "KLblPurchasePrice")
        Me.KLblPurchasePrice.Name = "KLblPurchasePrice"
        Me.KLblPurchasePrice.Values.Text = resources.GetString("KLblPurchasePrice.Values.Text")
        '
        'KComboBoxFormat
        '
        Me.KComboBoxFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KComboBoxFormat.DropDownWidth = 260
        resources.ApplyResources(Me.KComboBoxFormat, "KComboBoxFormat")
        Me.KComboBoxFormat.Name = "KComboBoxFormat"
        '
        'KLblFormat
        '
        Me.KLblFormat.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblFormat, "KLblFormat")
        Me.KLblFormat.Name = "KLblFormat"
        Me.KLblFormat.Values.Text = resources.GetString("KLblFormat.Values.Text")
        '
        'LockRating
        '
        Me.LockRating.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LockRating, "LockRating")
        Me.LockRating.Name = "LockRating"
        Me.LockRating.State = CollectionXT.LockState.Open
        '
        'KComboBoxESD
        '
        Me.KComboBoxESD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KComboBoxESD.DropDownWidth = 260
        resources.ApplyResources(Me.KComboBoxESD, "KComboBoxESD")
        Me.KComboBoxESD.Name = "KComboBoxESD"
        '
        'KLblESD
        '
        Me.KLblESD.AutoEllipsis = True
        resources.ApplyResources(Me.KLblESD, "KLblESD")
        Me.KLblESD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KLblESD.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KLblESD.Name = "KLblESD"
        Me.KLblESD.UseCompatibleTextRendering = True
        '
        'KTextBoxCDKey
        '
        resources.ApplyResources(Me.KTextBoxCDKey, "KTextBoxCDKey")
        Me.KTextBoxCDKey.Name = "KTextBoxCDKey"
        '
        'KryptonLabel3
        '
        Me.KryptonLabel3.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KryptonLabel3, "KryptonLabel3")
        Me.KryptonLabel3.Name = "KryptonLabel3"
        Me.KryptonLabel3.Values.Text = resources.GetString("KryptonLabel3.Values.Text")
        '
        'LockPurchaseDate
        '
        Me.LockPurchaseDate.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LockPurchaseDate, "LockPurchaseDate")
        Me.LockPurchaseDate.Name = "LockPurchaseDate"
        Me.LockPurchaseDate.State = CollectionXT.LockState.Open
        '
        'KLblRate
        '
        Me.KLblRate.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblRate, "KLblRate")
        Me.KLblRate.Name = "KLblRate"
        Me.KLblRate.Values.Text = resources.GetString("KLblRate.Values.Text")
        '
        'RatingBar1
        '
        Me.RatingBar1.BackColor = System.Drawing.Color.Transparent
        Me.RatingBar1.BarBackColor = System.Drawing.Color.Transparent
        Me.RatingBar1.Gap = CType(1, Byte)
        Me.RatingBar1.IconEmpty = CType(resources.GetObject("RatingBar1.IconEmpty"), System.Drawing.Image)
        Me.RatingBar1.IconFull = CType(resources.GetObject("RatingBar1.IconFull"), System.Drawing.Image)
        Me.RatingBar1.IconHalf = CType(resources.GetObject("RatingBar1.IconHalf"), System.Drawing.Image)
        Me.RatingBar1.IconsCount = CType(10, Byte)
        resources.ApplyResources(Me.RatingBar1, "RatingBar1")
        Me.RatingBar1.Name = "RatingBar1"
        Me.RatingBar1.Rate = 0!
        '
        'KLblRating
        '
        Me.KLblRating.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblRating, "KLblRating")
        Me.KLblRating.Name = "KLblRating"
        Me.KLblRating.Values.Text = resources.GetString("KLblRating.Values.Text")
        '
        'KDateTimePurchase
        '
        Me.KDateTimePurchase.AutoShift = True
        Me.KDateTimePurchase.CalendarTodayDate = New Date(2015, 1, 11, 18, 6, 7, 532)
        Me.KDateTimePurchase.Checked = False
        resources.ApplyResources(Me.KDateTimePurchase, "KDateTimePurchase")
        Me.KDateTimePurchase.Name = "KDateTimePurchase"
        Me.KDateTimePurchase.ShowCheckBox = True
        '
        'KLblPurchaseDate
        '
        Me.KLblPurchaseDate.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblPurchaseDate, "KLblPurchaseDate")
        Me.KLblPurchaseDate.Name = "KLblPurchaseDate"
        Me.KLblPurchaseDate.Values.Text = resources.GetString("KLblPurchaseDate.Values.Text")
        '
        'LockStore
        '
        Me.LockStore.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LockStore, "LockStore")
        Me.LockStore.Name = "LockStore"
        Me.LockStore.State = CollectionXT.LockState.Open
        '
        'KComboBoxStore
        '
        Me.KComboBoxStore.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.KComboBoxStore.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.KComboBoxStore.DropDownWidth = 121
        resources.ApplyResources(Me.KComboBoxStore, "KComboBoxStore")
        Me.KComboBoxStore.Name = "KComboBoxStore"
        '
        'KLblStore
        '
        Me.KLblStore.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblStore, "KLblStore")
        Me.KLblStore.Name = "KLblStore"
        Me.KLblStore.Values.Text = resources.GetString("KLblStore.Values.Text")
        '
        'KComboBoxWishlistPriority
        '
        Me.KComboBoxWishlistPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KComboBoxWishlistPriority.DropDownWidth = 121
        resources.ApplyResources(Me.KComboBoxWishlistPriority, "KComboBoxWishlistPriority")
        Me.KComboBoxWishlistPriority.Name = "KComboBoxWishlistPriority"
        '
        'KLblWishlistPriority
        '
        Me.KLblWishlistPriority.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblWishlistPriority, "KLblWishlistPriority")
        Me.KLblWishlistPriority.Name = "KLblWishlistPriority"
        Me.KLblWishlistPriority.Values.Text = resources.GetString("KLblWishlistPriority.Values.Text")
        '
        'KryptonPage1
        '
        Me.KryptonPage1.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.KryptonPage1.Controls.Add(Me.PictureBoxZoomPfCover)
        Me.KryptonPage1.Controls.Add(Me.PictureBoxZoomBackDrop)
        Me.KryptonPage1.Controls.Add(Me.LockBackdrop)
        Me.KryptonPage1.Controls.Add(Me.KPictBoxBackdrop)
        Me.KryptonPage1.Controls.Add(Me.KryptonLabel2)
        Me.KryptonPage1.Controls.Add(Me.KLblFrontCover)
        Me.KryptonPage1.Controls.Add(Me.LockCover)
        Me.KryptonPage1.Controls.Add(Me.PictureBoxReset)
        Me.KryptonPage1.Controls.Add(Me.PictureBoxZoom)
        Me.KryptonPage1.Controls.Add(Me.KPictureBoxFrontCover)
        Me.KryptonPage1.Controls.Add(Me.KryptonHeader4)
        Me.KryptonPage1.Controls.Add(Me.KPictureBoxPfDep)
        Me.KryptonPage1.Controls.Add(Me.KryptonHeader2)
        Me.KryptonPage1.Flags = 65534
        resources.ApplyResources(Me.KryptonPage1, "KryptonPage1")
        Me.KryptonPage1.LastVisibleSet = True
        Me.KryptonPage1.Name = "KryptonPage1"
        Me.KryptonPage1.UniqueName = "60CD4354D33644BC8D9E374D435C92B5"
        '
        'PictureBoxZoomPfCover
        '
        Me.PictureBoxZoomPfCover.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBoxZoomPfCover, "PictureBoxZoomPfCover")
        Me.PictureBoxZoomPfCover.Name = "PictureBoxZoomPfCover"
        Me.PictureBoxZoomPfCover.TabStop = False
        '
        'PictureBoxZoomBackDrop
        '
        Me.PictureBoxZoomBackDrop.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBoxZoomBackDrop, "PictureBoxZoomBackDrop")
        Me.PictureBoxZoomBackDrop.Name = "PictureBoxZoomBackDrop"
        Me.PictureBoxZoomBackDrop.TabStop = False
        '
        'LockBackdrop
        '
        Me.LockBackdrop.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LockBackdrop, "LockBackdrop")
        Me.LockBackdrop.Name = "LockBackdrop"
        Me.LockBackdrop.State = CollectionXT.LockState.Open
        '
        'KPictBoxBackdrop
        '
        Me.KPictBoxBackdrop.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.KPictBoxBackdrop, "KPictBoxBackdrop")
        Me.KPictBoxBackdrop.Name = "KPictBoxBackdrop"
        Me.KPictBoxBackdrop.TabStop = False
        '
        'KryptonLabel2
        '
        Me.KryptonLabel2.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.ItalicPanel
        resources.ApplyResources(Me.KryptonLabel2, "KryptonLabel2")
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Values.Text = resources.GetString("KryptonLabel2.Values.Text")
        '
        'KLblFrontCover
        '
        Me.KLblFrontCover.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.ItalicPanel
        resources.ApplyResources(Me.KLblFrontCover, "KLblFrontCover")
        Me.KLblFrontCover.Name = "KLblFrontCover"
        Me.KLblFrontCover.Values.Text = resources.GetString("KLblFrontCover.Values.Text")
        '
        'LockCover
        '
        Me.LockCover.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LockCover, "LockCover")
        Me.LockCover.Name = "LockCover"
        Me.LockCover.State = CollectionXT.LockState.Open
        '
        'PictureBoxReset
        '
        Me.PictureBoxReset.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBoxReset, "PictureBoxReset")
        Me.PictureBoxReset.Name = "PictureBoxReset"
        Me.PictureBoxReset.TabStop = False
        '
        'PictureBoxZoom
        '
        Me.PictureBoxZoom.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBoxZoom, "PictureBoxZoom")
        Me.PictureBoxZoom.Name = "PictureBoxZoom"
        Me.PictureBoxZoom.TabStop = False
        '
        'KPictureBoxFrontCover
        '
        Me.KPictureBoxFrontCover.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.KPictureBoxFrontCover, "KPictureBoxFrontCover")
        Me.KPictureBoxFrontCover.Name = "KPictureBoxFrontCover"
        Me.KPictureBoxFrontCover.TabStop = False
        '
        'KryptonHeader4
        '
        resources.ApplyResources(Me.KryptonHeader4, "KryptonHeader4")
        Me.KryptonHeader4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowOnly
        Me.KryptonHeader4.HeaderStyle = ComponentFactory.Krypton.Toolkit.HeaderStyle.Secondary
        Me.KryptonHeader4.Name = "KryptonHeader4"
        Me.KryptonHeader4.Values.Description = resources.GetString("KryptonHeader4.Values.Description")
        Me.KryptonHeader4.Values.Heading = resources.GetString("KryptonHeader4.Values.Heading")
        Me.KryptonHeader4.Values.Image = CType(resources.GetObject("KryptonHeader4.Values.Image"), System.Drawing.Image)
        '
        'KPictureBoxPfDep
        '
        Me.KPictureBoxPfDep.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.KPictureBoxPfDep, "KPictureBoxPfDep")
        Me.KPictureBoxPfDep.Name = "KPictureBoxPfDep"
        Me.KPictureBoxPfDep.TabStop = False
        '
        'KryptonHeader2
        '
        resources.ApplyResources(Me.KryptonHeader2, "KryptonHeader2")
        Me.KryptonHeader2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowOnly
        Me.KryptonHeader2.HeaderStyle = ComponentFactory.Krypton.Toolkit.HeaderStyle.Secondary
        Me.KryptonHeader2.Name = "KryptonHeader2"
        Me.KryptonHeader2.Values.Description = resources.GetString("KryptonHeader2.Values.Description")
        Me.KryptonHeader2.Values.Heading = resources.GetString("KryptonHeader2.Values.Heading")
        Me.KryptonHeader2.Values.Image = CType(resources.GetObject("KryptonHeader2.Values.Image"), System.Drawing.Image)
        '
        'KDetailsPageComments
        '
        Me.KDetailsPageComments.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.KDetailsPageComments.Controls.Add(Me.KRichTextBoxComments)
        Me.KDetailsPageComments.Flags = 65534
        resources.ApplyResources(Me.KDetailsPageComments, "KDetailsPageComments")
        Me.KDetailsPageComments.LastVisibleSet = True
        Me.KDetailsPageComments.Name = "KDetailsPageComments"
        Me.KDetailsPageComments.UniqueName = "5CD90644F14B439586AB10015799B094"
        '
        'KRichTextBoxComments
        '
        resources.ApplyResources(Me.KRichTextBoxComments, "KRichTextBoxComments")
        Me.KRichTextBoxComments.Name = "KRichTextBoxComments"
        '
        'KDetailedPriceHistory
        '
        Me.KDetailedPriceHistory.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.KDetailedPriceHistory.Controls.Add(Me.KryptonGroup2)
        Me.KDetailedPriceHistory.Flags = 65534
        resources.ApplyResources(Me.KDetailedPriceHistory, "KDetailedPriceHistory")
        Me.KDetailedPriceHistory.LastVisibleSet = True
        Me.KDetailedPriceHistory.Name = "KDetailedPriceHistory"
        Me.KDetailedPriceHistory.UniqueName = "F31EB95733FE4C9971901C21F666ED2B"
        '
        'KryptonGroup2
        '
        resources.ApplyResources(Me.KryptonGroup2, "KryptonGroup2")
        Me.KryptonGroup2.Name = "KryptonGroup2"
        '
        'KryptonGroup2.Panel
        '
        Me.KryptonGroup2.Panel.Controls.Add(Me.KDGWPriceHistory)
        Me.KryptonGroup2.Panel.Controls.Add(Me.KryptonHeader1)
        '
        'KDGWPriceHistory
        '
        Me.KDGWPriceHistory.AllowUserToAddRows = False
        Me.KDGWPriceHistory.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        resources.ApplyResources(Me.KDGWPriceHistory, "KDGWPriceHistory")
        Me.KDGWPriceHistory.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PHDate, Me.PHPrice, Me.PHStore, Me.PHWebsite})
        Me.KDGWPriceHistory.HideOuterBorders = True
        Me.KDGWPriceHistory.Name = "KDGWPriceHistory"
        Me.KDGWPriceHistory.RowHeadersVisible = False
        Me.KDGWPriceHistory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'PHDate
        '
        resources.ApplyResources(Me.PHDate, "PHDate")
        Me.PHDate.Name = "PHDate"
        '
        'PHPrice
        '
        resources.ApplyResources(Me.PHPrice, "PHPrice")
        Me.PHPrice.Name = "PHPrice"
        Me.PHPrice.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'PHStore
        '
        resources.ApplyResources(Me.PHStore, "PHStore")
        Me.PHStore.Name = "PHStore"
        '
        'PHWebsite
        '
        resources.ApplyResources(Me.PHWebsite, "PHWebsite")
        Me.PHWebsite.Name = "PHWebsite"
        '
        'KryptonHeader1
        '
        Me.KryptonHeader1.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.BtnSpecDeletePH, Me.BtnSpecEditPH, Me.BtnSpecAddPH})
        resources.ApplyResources(Me.KryptonHeader1, "KryptonHeader1")
        Me.KryptonHeader1.Name = "KryptonHeader1"
        Me.KryptonHeader1.StateCommon.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom
        Me.KryptonHeader1.Values.Description = resources.GetString("KryptonHeader1.Values.Description")
        Me.KryptonHeader1.Values.Heading = resources.GetString("KryptonHeader1.Values.Heading")
        Me.KryptonHeader1.Values.Image = CType(resources.GetObject("KryptonHeader1.Values.Image"), System.Drawing.Image)
        '
        'BtnSpecDeletePH
        '
        resources.ApplyResources(Me.BtnSpecDeletePH, "BtnSpecDeletePH")
        Me.BtnSpecDeletePH.UniqueName = "CE90E25B41A3448F28A7476144ECE70E"
        '
        'BtnSpecEditPH
        '
        resources.ApplyResources(Me.BtnSpecEditPH, "BtnSpecEditPH")
        Me.BtnSpecEditPH.UniqueName = "8C669B51693245FDD4B65CC8BCB890EB"
        '
        'BtnSpecAddPH
        '
        resources.ApplyResources(Me.BtnSpecAddPH, "BtnSpecAddPH")
        Me.BtnSpecAddPH.UniqueName = "A34E19825A0040DACEAEA09A5493F66E"
        '
        'KryptonPanel5
        '
        Me.KryptonPanel5.Controls.Add(Me.KlblStatus)
        Me.KryptonPanel5.Controls.Add(Me.KryptonBtnAllLocks)
        Me.KryptonPanel5.Controls.Add(Me.LoadingCircle1)
        Me.KryptonPanel5.Controls.Add(Me.KryptonBorderEdge1)
        Me.KryptonPanel5.Controls.Add(Me.KBtnSave)
        Me.KryptonPanel5.Controls.Add(Me.KBtnCancel)
        Me.KryptonPanel5.Controls.Add(Me.KDropBtnWebUpdate)
        resources.ApplyResources(Me.KryptonPanel5, "KryptonPanel5")
        Me.KryptonPanel5.Name = "KryptonPanel5"
        '
        'KlblStatus
        '
        Me.KlblStatus.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KlblStatus, "KlblStatus")
        Me.KlblStatus.Name = "KlblStatus"
        Me.KlblStatus.Values.Text = resources.GetString("KlblStatus.Values.Text")
        '
        'KryptonBtnAllLocks
        '
        resources.ApplyResources(Me.KryptonBtnAllLocks, "KryptonBtnAllLocks")
        Me.KryptonBtnAllLocks.Name = "KryptonBtnAllLocks"
        Me.KryptonBtnAllLocks.Values.Image = My.Resources.Resources.lock
        Me.KryptonBtnAllLocks.Values.Text = resources.GetString("KryptonBtnAllLocks.Values.Text")
        '
        'LoadingCircle1
        '
        Me.LoadingCircle1.Active = False
        Me.LoadingCircle1.BackColor = System.Drawing.Color.Transparent
        Me.LoadingCircle1.Color = System.Drawing.Color.Maroon
        Me.LoadingCircle1.InnerCircleRadius = 8
        resources.ApplyResources(Me.LoadingCircle1, "LoadingCircle1")
        Me.LoadingCircle1.Name = "LoadingCircle1"
        Me.LoadingCircle1.NumberSpoke = 24
        Me.LoadingCircle1.OuterCircleRadius = 9
        Me.LoadingCircle1.RotationSpeed = 100
        Me.LoadingCircle1.SpokeThickness = 4
        Me.LoadingCircle1.StylePreset = MRG.Controls.UI.LoadingCircle.StylePresets.IE7
        '
        'KryptonBorderEdge1
        '
        resources.ApplyResources(Me.KryptonBorderEdge1, "KryptonBorderEdge1")
        Me.KryptonBorderEdge1.Name = "KryptonBorderEdge1"
        '
        'KBtnSave
        '
        resources.ApplyResources(Me.KBtnSave, "KBtnSave")
        Me.KBtnSave.Name = "KBtnSave"
        Me.KBtnSave.Values.Image = CType(resources.GetObject("KBtnSave.Values.Image"), System.Drawing.Image)
        Me.KBtnSave.Values.Text = resources.GetString("KBtnSave.Values.Text")
        '
        'KBtnCancel
        '
        resources.ApplyResources(Me.KBtnCancel, "KBtnCancel")
        Me.KBtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.KBtnCancel.Name = "KBtnCancel"
        Me.KBtnCancel.Values.Image = CType(resources.GetObject("KBtnCancel.Values.Image"), System.Drawing.Image)
        Me.KBtnCancel.Values.Text = resources.GetString("KBtnCancel.Values.Text")
        '
        'KDropBtnWebUpdate
        '
        resources.ApplyResources(Me.KDropBtnWebUpdate, "KDropBtnWebUpdate")
        Me.KDropBtnWebUpdate.KryptonContextMenu = Me.KCtxMenuWebUpdate
        Me.KDropBtnWebUpdate.Name = "KDropBtnWebUpdate"
        Me.KDropBtnWebUpdate.Values.Image = CType(resources.GetObject("KDropBtnWebUpdate.Values.Image"), System.Drawing.Image)
        Me.KDropBtnWebUpdate.Values.Text = resources.GetString("KDropBtnWebUpdate.Values.Text")
        '
        'KryptonHeaderForm1
        '
        Me.KryptonHeaderForm1.ColorEnd = System.Drawing.Color.FromArgb(CType(CType(187, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.KryptonHeaderForm1.ColorStart = System.Drawing.Color.White
        resources.ApplyResources(Me.KryptonHeaderForm1, "KryptonHeaderForm1")
        Me.KryptonHeaderForm1.GradientBackground = True
        Me.KryptonHeaderForm1.GradientOrientation = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.KryptonHeaderForm1.Image = Nothing
        Me.KryptonHeaderForm1.InverseGradient = False
        Me.KryptonHeaderForm1.LineSeparator = JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm.LineSeparatorType.Solid
        Me.KryptonHeaderForm1.Name = "KryptonHeaderForm1"
        '
        'KryptonCommand1
        '
        resources.ApplyResources(Me.KryptonCommand1, "KryptonCommand1")
        '
        'KryptonContextMenuItem1
        '
        resources.ApplyResources(Me.KryptonContextMenuItem1, "KryptonContextMenuItem1")
        '
        'ButtonSpecAny1
        '
        Me.ButtonSpecAny1.UniqueName = "6F3AC526A517415789AF1184F5EFFB30"
        '
        'KCtxMenuCover
        '
        Me.KCtxMenuCover.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxMenuHeadCover, Me.KryptonContextMenuItems5})
        '
        'KCtxMenuHeadCover
        '
        resources.ApplyResources(Me.KCtxMenuHeadCover, "KCtxMenuHeadCover")
        '
        'KryptonContextMenuItems5
        '
        Me.KryptonContextMenuItems5.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxMenuCoverCopy, Me.KCtxMenuCoverPaste, Me.KryptonContextMenuSeparator1, Me.KCtxMenuCoverClear})
        '
        'KCtxMenuCoverCopy
        '
        resources.ApplyResources(Me.KCtxMenuCoverCopy, "KCtxMenuCoverCopy")
        '
        'KCtxMenuCoverPaste
        '
        resources.ApplyResources(Me.KCtxMenuCoverPaste, "KCtxMenuCoverPaste")
        '
        'KCtxMenuCoverClear
        '
        resources.ApplyResources(Me.KCtxMenuCoverClear, "KCtxMenuCoverClear")
        '
        'GameEditorForm
        '
        Me.AllowDrop = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.KBtnCancel
        Me.Controls.Add(Me.KryptonGroup1)
        Me.KeyPreview = True
        Me.Name = "GameEditorForm"
        Me.ShowInTaskbar = False
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.ResumeLayout(False)
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel1.ResumeLayout(False)
        CType(Me.KryptonNavigatorMode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonNavigatorMode.ResumeLayout(False)
        CType(Me.KryptonPageSimple, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPageSimple.ResumeLayout(False)
        Me.KryptonPageSimple.PerformLayout()
        CType(Me.KSimpleCover, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonPageDetailed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPageDetailed.ResumeLayout(False)
        CType(Me.KNavigatorDetailed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KNavigatorDetailed.ResumeLayout(False)
        CType(Me.KDetailsPageMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KDetailsPageMain.ResumeLayout(False)
        Me.KDetailsPageMain.PerformLayout()
        CType(Me.RemoveIGDBLink, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxLinkSteam, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoveSteamLink, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoveGiantBombLink, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RemoveGamesDBLink, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KComboBoxDLCParent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KComboBoxPublishers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KComboboxDevelopers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KComboboxPlatforms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KPageBook, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KPageBook.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.KDetailsPersonalPage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KDetailsPersonalPage.ResumeLayout(False)
        Me.KDetailsPersonalPage.PerformLayout()
        CType(Me.KComboBoxStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KComboBoxFormat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KComboBoxESD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KComboBoxStore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KComboBoxWishlistPriority, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonPage1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPage1.ResumeLayout(False)
        Me.KryptonPage1.PerformLayout()
        CType(Me.PictureBoxZoomPfCover, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxZoomBackDrop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KPictBoxBackdrop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxReset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxZoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KPictureBoxFrontCover, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KPictureBoxPfDep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KDetailsPageComments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KDetailsPageComments.ResumeLayout(False)
        CType(Me.KDetailedPriceHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KDetailedPriceHistory.ResumeLayout(False)
        CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup2.Panel.ResumeLayout(False)
        Me.KryptonGroup2.Panel.PerformLayout()
        CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup2.ResumeLayout(False)
        CType(Me.KDGWPriceHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonPanel5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel5.ResumeLayout(False)
        Me.KryptonPanel5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
