' Stands in for SettingsForm's designer InitializeComponent and Dispose (missing): the declared controls, laid out plainly on their pages.
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Navigator

Partial Public Class SettingsForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.KryptonHeaderForm1 = New JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm()
        Me.KryptonPanel = New KryptonPanel()
        Me.KryptonPanel2 = New KryptonPanel()
        Me.KryptonBorderEdge1 = New KryptonBorderEdge()
        Me.KryptonGroup1 = New KryptonGroup()
        Me.KBtnSave = New KryptonButton()
        Me.ToolTip1 = New ToolTip(Me.components)
        Me.BGWorkerBetaValidation = New System.ComponentModel.BackgroundWorker()
        Me.KryptonNavigator1 = New KryptonNavigator()
        Me.KryptonPageInterface = New KryptonPage()
        Me.KryptonPage3 = New KryptonPage()
        Me.KryptonPageThumbnails = New KryptonPage()
        Me.KryptonPageUpdates = New KryptonPage()
        Me.KryptonPageParsers = New KryptonPage()
        Me.KryptonPageCloud = New KryptonPage()
        Me.KryptonPageReports = New KryptonPage()
        Me.KGroupBoxAppearance = New KryptonGroupBox()
        Me.KGroupBoxGames = New KryptonGroupBox()
        Me.KGroupBoxStats = New KryptonGroupBox()
        Me.KryptonGroupBoxWelcome = New KryptonGroupBox()
        Me.KGroupBoxLayout = New KryptonGroupBox()
        Me.KGroupBoxThumbnails = New KryptonGroupBox()
        Me.KGroupBoxAppUpdates = New KryptonGroupBox()
        Me.KGroupBoxProviders = New KryptonGroupBox()
        Me.KGroupBoxGiantBomb = New KryptonGroupBox()
        Me.KryptonGroupBox1 = New KryptonGroupBox()
        Me.KGroupBoxCloud = New KryptonGroupBox()
        Me.KGroupBoxErrors = New KryptonGroupBox()
        Me.KGroupBoxAnalytics = New KryptonGroupBox()
        Me.KGroupBoxLogging = New KryptonGroupBox()
        Me.PictureBox1 = New PictureBox()
        Me.PictureBox2 = New PictureBox()
        Me.PictureBox3 = New PictureBox()
        Me.PictureBox4 = New PictureBox()
        Me.PictureBox5 = New PictureBox()
        Me.PictureBox6 = New PictureBox()
        Me.PictureBox7 = New PictureBox()
        Me.PictureBox8 = New PictureBox()
        Me.PictureBox9 = New PictureBox()
        Me.PictureBox10 = New PictureBox()
        Me.PictureBox11 = New PictureBox()
        Me.PictureBox12 = New PictureBox()
        Me.PictureBox13 = New PictureBox()
        Me.PictureBox14 = New PictureBox()
        Me.PictureBox16 = New PictureBox()
        Me.PictureBoxPrivateBuildsCode = New PictureBox()
        Me.KryptonPaletteDropButton1 = New JDHSoftware.Krypton.Toolkit.PalettesSelector.KryptonPaletteDropButton()
        Me.KCBFormChrome = New KryptonCheckBox()
        Me.KLblFormChromeInfo = New KryptonLabel()
        Me.KLblTitleGames = New KryptonLabel()
        Me.KLblAtStartup = New KryptonLabel()
        Me.KRadioBtnStartupFirstG = New KryptonRadioButton()
        Me.KRadioBtnStartupRandomG = New KryptonRadioButton()
        Me.KLblGamesNavigation = New KryptonLabel()
        Me.KCheckBoxFoldersCounters = New KryptonCheckBox()
        Me.KLblGamesGrid = New KryptonLabel()
        Me.KCheckBoxWishlistPriorityPurchased = New KryptonCheckBox()
        Me.KCheckBoxGridStatsChangeOnNav = New KryptonCheckBox()
        Me.KCheckBoxEnableStoreIcons = New KryptonCheckBox()
        Me.KLblGamesTreeview = New KryptonLabel()
        Me.KCheckBoxDLCTreeGrid = New KryptonCheckBox()
        Me.KCheckBoxDLCAggregateData = New KryptonCheckBox()
        Me.KCheckBoxStatsPfColors = New KryptonCheckBox()
        Me.KCheckBoxStatsPieCollect = New KryptonCheckBox()
        Me.KBtnDisplayAndResetWelcome = New KryptonButton()
        Me.KCheckBoxLoadSaveConfig = New KryptonCheckBox()
        Me.KCheckBoxLoadSaveFilters = New KryptonCheckBox()
        Me.KCheckBoxRearrangeWorkSpace = New KryptonCheckBox()
        Me.KLblBarStyle = New KryptonLabel()
        Me.KComboBoxCellsStyle = New KryptonComboBox()
        Me.KryptonWrapLabel4 = New KryptonWrapLabel()
        Me.KryptonLabel3 = New KryptonLabel()
        Me.KRatio1 = New KryptonTextBox()
        Me.KryptonLabel4 = New KryptonLabel()
        Me.KRatio2 = New KryptonTextBox()
        Me.KryptonDropButton1 = New KryptonDropButton()
        Me.KContextThumbRatio = New KryptonContextMenu()
        Me.KryptonContextMenuHeading1 = New KryptonContextMenuHeading()
        Me.KryptonContextMenuItems1 = New KryptonContextMenuItems()
        Me.KCtxRatioEpicGog = New KryptonContextMenuItem()
        Me.KCtxRatioDVD = New KryptonContextMenuItem()
        Me.KCtxRatioIGDB = New KryptonContextMenuItem()
        Me.KCtxRatioSteam = New KryptonContextMenuItem()
        Me.KryptonLabel5 = New KryptonLabel()
        Me.KComboBoxPreferredCoverType = New KryptonComboBox()
        Me.KCheckBoxRevertBackAltCoverEmpty = New KryptonCheckBox()
        Me.KLblCheckUpdates = New KryptonWrapLabel()
        Me.KCheckBoxAutoCheckUpdates = New KryptonCheckBox()
        Me.KCheckBoxBetaBuilds = New KryptonCheckBox()
        Me.KLblPrivateBuilds = New KryptonLabel()
        Me.KLblPrivateBuildsInfo = New KryptonLabel()
        Me.KLblPrivateBuildsCode = New KryptonLabel()
        Me.KTextBoxPrivateBuildsCode = New KryptonTextBox()
        Me.KLblProvider = New KryptonLabel()
        Me.KComboGamesProvider = New KryptonComboBox()
        Me.KLblGiantBombIntro = New KryptonWrapLabel()
        Me.KLinkLblGiantBombCode = New KryptonLinkLabel()
        Me.KLblGiantBombIntro2 = New KryptonWrapLabel()
        Me.KLblGiantBombCode = New KryptonLabel()
        Me.KTextBoxGiantBombCode = New KryptonTextBox()
        Me.BtnSpecCheckGBCode = New ButtonSpecAny()
        Me.KLblGiantBombApiKey = New KryptonLabel()
        Me.KBtnDeleteGBKey = New KryptonButton()
        Me.KryptonWrapLabel1 = New KryptonWrapLabel()
        Me.KryptonLinkLabel1 = New KryptonLinkLabel()
        Me.KryptonLabel1 = New KryptonLabel()
        Me.KTextBoxXboxApi = New KryptonTextBox()
        Me.KBtnXboxApiSave = New ButtonSpecAny()
        Me.KryptonWrapLabel2 = New KryptonWrapLabel()
        Me.KryptonLabel2 = New KryptonLabel()
        Me.KTextBoxXuid = New KryptonTextBox()
        Me.KBtnSpecXboxApiXuid = New ButtonSpecAny()
        Me.KLblCloudSyncIntro = New KryptonWrapLabel()
        Me.KLblCloudKey = New KryptonLabel()
        Me.KTextBoxCloudKey = New KryptonTextBox()
        Me.KBtnCloudLogIn = New KryptonButton()
        Me.KBtnCloudDelete = New KryptonButton()
        Me.KLblErrors = New KryptonWrapLabel()
        Me.KTextBoxErrorsEmail = New KryptonTextBox()
        Me.BtnSpecEmailCrashClear = New ButtonSpecAny()
        Me.KLblAnalyticsData = New KryptonWrapLabel()
        Me.KCheckBoxAnalyticsData = New KryptonCheckBox()
        Me.KCheckBoxLogging = New KryptonCheckBox()
        Me.KLblLoggingThreshold = New KryptonLabel()
        Me.KComboBoxLoggingThreshold = New KryptonComboBox()
        Me.KLblLoggingWarning = New KryptonLabel()
        Me.KBtnLoggingOpen = New KryptonButton()
        Me.SuspendLayout()

        ' Texts
        Me.KryptonHeaderForm1.Title = "Settings"
        Me.KryptonHeaderForm1.Description = "Options of " & StaticInfos.PRODUCT_NAME
        Me.KBtnSave.Values.Text = "Save and close"
        Me.KryptonPaletteDropButton1.Values.Text = "Theme"
        Me.KCBFormChrome.Values.Text = "Use the themed window frame"
        Me.KLblFormChromeInfo.Values.Text = "(applies after a restart)"
        Me.KLblTitleGames.Values.Text = "Games"
        Me.KLblAtStartup.Values.Text = "At startup, show:"
        Me.KRadioBtnStartupFirstG.Values.Text = "the first game"
        Me.KRadioBtnStartupRandomG.Values.Text = "a random game"
        Me.KLblGamesNavigation.Values.Text = "Navigation"
        Me.KCheckBoxFoldersCounters.Values.Text = "Show counters on the tree folders"
        Me.KLblGamesGrid.Values.Text = "Grid"
        Me.KCheckBoxWishlistPriorityPurchased.Values.Text = "Hide the wish list priority once purchased"
        Me.KCheckBoxGridStatsChangeOnNav.Values.Text = "Totals follow the navigation"
        Me.KCheckBoxEnableStoreIcons.Values.Text = "Show the store icons"
        Me.KLblGamesTreeview.Values.Text = "DLC"
        Me.KCheckBoxDLCTreeGrid.Values.Text = "Show DLC under their game in the grid"
        Me.KCheckBoxDLCAggregateData.Values.Text = "Add the DLC data to their game (applies after a restart)"
        Me.KCheckBoxStatsPfColors.Values.Text = "Use the platforms' own colours"
        Me.KCheckBoxStatsPieCollect.Values.Text = "Show the collected slice in pie charts"
        Me.KBtnDisplayAndResetWelcome.Values.Text = "Show the welcome wizard again"
        Me.KCheckBoxLoadSaveConfig.Values.Text = "Save and restore the window layout"
        Me.KCheckBoxLoadSaveFilters.Values.Text = "Save and restore the filters"
        Me.KCheckBoxRearrangeWorkSpace.Values.Text = "Rearrange the workspace"
        Me.KLblBarStyle.Values.Text = "Cells style:"
        Me.KryptonWrapLabel4.Text = "The cells style applies when the workspace is rearranged."
        Me.KryptonLabel3.Values.Text = "Cover ratio:"
        Me.KryptonLabel4.Values.Text = "/"
        Me.KryptonDropButton1.Values.Text = "Presets"
        Me.KryptonContextMenuHeading1.Text = "Ratio"
        Me.KCtxRatioEpicGog.Text = "Epic / GOG"
        Me.KCtxRatioDVD.Text = "DVD"
        Me.KCtxRatioIGDB.Text = "IGDB"
        Me.KCtxRatioSteam.Text = "Steam"
        Me.KryptonLabel5.Values.Text = "Preferred cover:"
        Me.KCheckBoxRevertBackAltCoverEmpty.Values.Text = "Use the main cover when the alternative one is empty"
        Me.KLblCheckUpdates.Text = "The program can look for a new version when it starts."
        Me.KCheckBoxAutoCheckUpdates.Values.Text = "Check for updates at startup"
        Me.KCheckBoxBetaBuilds.Values.Text = "Include beta builds"
        Me.KLblPrivateBuilds.Values.Text = "Private builds"
        Me.KLblPrivateBuildsInfo.Values.Text = "Enter the 32-character code you received."
        Me.KLblPrivateBuildsCode.Values.Text = "Code:"
        Me.KLblProvider.Values.Text = "Preferred provider:"
        Me.KLblGiantBombIntro.Text = "GiantBomb needs an API key. Get a link code at:"
        Me.KLinkLblGiantBombCode.Values.Text = "https://www.giantbomb.com/app/collectionxt/"
        Me.KLblGiantBombIntro2.Text = "then enter it here and check it."
        Me.KLblGiantBombCode.Values.Text = "Link code:"
        Me.BtnSpecCheckGBCode.Text = "Check"
        Me.KBtnDeleteGBKey.Values.Text = "Delete the key"
        Me.KryptonWrapLabel1.Text = "Importing Xbox games needs an API key from:"
        Me.KryptonLinkLabel1.Values.Text = "https://xbl.io"
        Me.KryptonLabel1.Values.Text = "API key:"
        Me.KBtnXboxApiSave.Text = "Save"
        Me.KryptonWrapLabel2.Text = "and your Xbox user id (XUID):"
        Me.KryptonLabel2.Values.Text = "XUID:"
        Me.KBtnSpecXboxApiXuid.Text = "Save"
        Me.KLblCloudSyncIntro.Text = "Log in to synchronize your collection with the cloud."
        Me.KLblCloudKey.Values.Text = "Key:"
        Me.KBtnCloudLogIn.Values.Text = "Log in"
        Me.KBtnCloudDelete.Values.Text = "Delete"
        Me.KLblErrors.Text = "Your e-mail address, sent with error reports (optional):"
        Me.BtnSpecEmailCrashClear.Type = PaletteButtonSpecStyle.Close
        Me.KLblAnalyticsData.Text = "Anonymous usage data helps to improve the program."
        Me.KCheckBoxAnalyticsData.Values.Text = "Send anonymous usage data"
        Me.KCheckBoxLogging.Values.Text = "Write a log"
        Me.KLblLoggingThreshold.Values.Text = "Level:"
        Me.KLblLoggingWarning.Values.Text = "Logging slows the program down."
        Me.KBtnLoggingOpen.Values.Text = "Open the logs folder"

        ' Controls' own settings
        Me.KContextThumbRatio.Items.AddRange(New KryptonContextMenuItemBase() {Me.KryptonContextMenuHeading1, Me.KryptonContextMenuItems1})
        Me.KryptonContextMenuItems1.Items.AddRange(New KryptonContextMenuItemBase() {Me.KCtxRatioEpicGog, Me.KCtxRatioDVD, Me.KCtxRatioIGDB, Me.KCtxRatioSteam})
        Me.KryptonDropButton1.KryptonContextMenu = Me.KContextThumbRatio
        Me.KryptonDropButton1.Splitter = False
        Me.KryptonPaletteDropButton1.AutoSize = True
        Me.KryptonDropButton1.AutoSize = True
        Me.KTextBoxGiantBombCode.ButtonSpecs.Add(Me.BtnSpecCheckGBCode)
        Me.KTextBoxXboxApi.ButtonSpecs.Add(Me.KBtnXboxApiSave)
        Me.KTextBoxXuid.ButtonSpecs.Add(Me.KBtnSpecXboxApiXuid)
        Me.KTextBoxErrorsEmail.ButtonSpecs.Add(Me.BtnSpecEmailCrashClear)
        Me.KBtnXboxApiSave.Enabled = ButtonEnabled.False
        Me.KBtnSpecXboxApiXuid.Enabled = ButtonEnabled.False
        Me.KTextBoxCloudKey.ReadOnly = True
        For Each b As KryptonButton In {Me.KBtnDisplayAndResetWelcome, Me.KBtnDeleteGBKey, Me.KBtnCloudLogIn, Me.KBtnCloudDelete, Me.KBtnLoggingOpen}
            b.AutoSize = True
        Next
        For Each cb As KryptonComboBox In {Me.KComboBoxCellsStyle, Me.KComboBoxPreferredCoverType, Me.KComboGamesProvider, Me.KComboBoxLoggingThreshold}
            cb.DropDownStyle = ComboBoxStyle.DropDownList
            cb.Width = 240
        Next
        For Each tb As KryptonTextBox In {Me.KTextBoxPrivateBuildsCode, Me.KTextBoxGiantBombCode, Me.KTextBoxXboxApi, Me.KTextBoxXuid, Me.KTextBoxCloudKey, Me.KTextBoxErrorsEmail}
            tb.Width = 320
        Next
        Me.KRatio1.Width = 50
        Me.KRatio2.Width = 50
        For Each pb As PictureBox In {Me.PictureBox1, Me.PictureBox2, Me.PictureBox3, Me.PictureBox4, Me.PictureBox5, Me.PictureBox6, Me.PictureBox7, Me.PictureBox8, Me.PictureBox9, Me.PictureBox10, Me.PictureBox11, Me.PictureBox12, Me.PictureBox13, Me.PictureBox14, Me.PictureBox16}
            pb.Size = New Size(24, 24)
            pb.SizeMode = PictureBoxSizeMode.Zoom
        Next
        Me.PictureBoxPrivateBuildsCode.Size = New Size(16, 16)
        Me.PictureBoxPrivateBuildsCode.SizeMode = PictureBoxSizeMode.Zoom
        For Each wl As KryptonWrapLabel In {Me.KryptonWrapLabel4, Me.KLblCheckUpdates, Me.KLblGiantBombIntro, Me.KLblGiantBombIntro2, Me.KryptonWrapLabel1, Me.KryptonWrapLabel2, Me.KLblCloudSyncIntro, Me.KLblErrors, Me.KLblAnalyticsData}
            wl.MaximumSize = New Size(520, 0)
        Next

        ' Pages (named as the callers of New(page) name them) and their groups
        Me.KryptonNavigator1.Dock = DockStyle.Fill
        Me.KryptonNavigator1.Name = "KryptonNavigator1"
        SettingsPage(Me.KryptonPageInterface, "KryptonPageInterface", "Interface",
            SettingsGroup(Me.KGroupBoxAppearance, "Appearance", SettingsRow(Me.PictureBox1, Me.KryptonPaletteDropButton1), SettingsRow(Me.KCBFormChrome, Me.KLblFormChromeInfo)),
            SettingsGroup(Me.KGroupBoxGames, "Games", SettingsRow(Me.PictureBox10, Me.KLblTitleGames), SettingsRow(Me.KLblAtStartup, Me.KRadioBtnStartupFirstG, Me.KRadioBtnStartupRandomG),
                          Me.KLblGamesNavigation, Me.KCheckBoxFoldersCounters, Me.KLblGamesGrid, Me.KCheckBoxWishlistPriorityPurchased, Me.KCheckBoxGridStatsChangeOnNav, Me.KCheckBoxEnableStoreIcons,
                          Me.KLblGamesTreeview, Me.KCheckBoxDLCTreeGrid, Me.KCheckBoxDLCAggregateData),
            SettingsGroup(Me.KGroupBoxStats, "Statistics", SettingsRow(Me.PictureBox6, Me.KCheckBoxStatsPfColors), Me.KCheckBoxStatsPieCollect),
            SettingsGroup(Me.KryptonGroupBoxWelcome, "Welcome", SettingsRow(Me.PictureBox16, Me.KBtnDisplayAndResetWelcome)))
        SettingsPage(Me.KryptonPage3, "KryptonPage3", "Layout",
            SettingsGroup(Me.KGroupBoxLayout, "Layout", SettingsRow(Me.PictureBox3, Me.KCheckBoxLoadSaveConfig), SettingsRow(Me.PictureBox5, Me.KCheckBoxLoadSaveFilters),
                          Me.KCheckBoxRearrangeWorkSpace, SettingsRow(Me.KLblBarStyle, Me.KComboBoxCellsStyle), Me.KryptonWrapLabel4))
        SettingsPage(Me.KryptonPageThumbnails, "KryptonPageThumbnails", "Thumbnails",
            SettingsGroup(Me.KGroupBoxThumbnails, "Thumbnails", SettingsRow(Me.PictureBox14, Me.KryptonLabel3, Me.KRatio1, Me.KryptonLabel4, Me.KRatio2, Me.KryptonDropButton1),
                          SettingsRow(Me.KryptonLabel5, Me.KComboBoxPreferredCoverType), Me.KCheckBoxRevertBackAltCoverEmpty))
        SettingsPage(Me.KryptonPageUpdates, "KryptonPageUpdates", "Updates",
            SettingsGroup(Me.KGroupBoxAppUpdates, "Application updates", SettingsRow(Me.PictureBox4, Me.KLblCheckUpdates), Me.KCheckBoxAutoCheckUpdates, Me.KCheckBoxBetaBuilds,
                          Me.KLblPrivateBuilds, Me.KLblPrivateBuildsInfo, SettingsRow(Me.KLblPrivateBuildsCode, Me.KTextBoxPrivateBuildsCode, Me.PictureBoxPrivateBuildsCode)))
        SettingsPage(Me.KryptonPageParsers, "KryptonPageParsers", "Web services",
            SettingsGroup(Me.KGroupBoxProviders, "Game databases", SettingsRow(Me.PictureBox12, Me.KLblProvider, Me.KComboGamesProvider)),
            SettingsGroup(Me.KGroupBoxGiantBomb, "GiantBomb", SettingsRow(Me.PictureBox11, Me.KLblGiantBombIntro), Me.KLinkLblGiantBombCode, Me.KLblGiantBombIntro2,
                          SettingsRow(Me.KLblGiantBombCode, Me.KTextBoxGiantBombCode), SettingsRow(Me.KLblGiantBombApiKey, Me.KBtnDeleteGBKey)),
            SettingsGroup(Me.KryptonGroupBox1, "Xbox", SettingsRow(Me.PictureBox13, Me.KryptonWrapLabel1), Me.KryptonLinkLabel1, SettingsRow(Me.KryptonLabel1, Me.KTextBoxXboxApi),
                          Me.KryptonWrapLabel2, SettingsRow(Me.KryptonLabel2, Me.KTextBoxXuid)))
        SettingsPage(Me.KryptonPageCloud, "KryptonPageCloud", "Cloud",
            SettingsGroup(Me.KGroupBoxCloud, "Cloud", SettingsRow(Me.PictureBox7, Me.KLblCloudSyncIntro), SettingsRow(Me.KLblCloudKey, Me.KTextBoxCloudKey), SettingsRow(Me.KBtnCloudLogIn, Me.KBtnCloudDelete)))
        SettingsPage(Me.KryptonPageReports, "KryptonPageReports", "Reports",
            SettingsGroup(Me.KGroupBoxErrors, "Error reports", SettingsRow(Me.PictureBox9, Me.KLblErrors), Me.KTextBoxErrorsEmail),
            SettingsGroup(Me.KGroupBoxAnalytics, "Usage data", SettingsRow(Me.PictureBox8, Me.KLblAnalyticsData), Me.KCheckBoxAnalyticsData),
            SettingsGroup(Me.KGroupBoxLogging, "Logging", SettingsRow(Me.PictureBox2, Me.KCheckBoxLogging), SettingsRow(Me.KLblLoggingThreshold, Me.KComboBoxLoggingThreshold),
                          Me.KLblLoggingWarning, Me.KBtnLoggingOpen))
        Me.KryptonNavigator1.Pages.AddRange(New KryptonPage() {Me.KryptonPageInterface, Me.KryptonPage3, Me.KryptonPageThumbnails, Me.KryptonPageUpdates, Me.KryptonPageParsers, Me.KryptonPageCloud, Me.KryptonPageReports})

        ' The form: header on top, the save button at the bottom, the pages in between
        Me.KryptonGroup1.Dock = DockStyle.Fill
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonNavigator1)
        Me.KryptonPanel2.Dock = DockStyle.Fill
        Me.KryptonPanel2.Padding = New Padding(6)
        Me.KryptonPanel2.Controls.Add(Me.KryptonGroup1)
        Me.KryptonBorderEdge1.Dock = DockStyle.Bottom
        Me.KryptonPanel.Dock = DockStyle.Bottom
        Me.KryptonPanel.Height = 44
        Me.KryptonPanel.Padding = New Padding(7)
        Me.KBtnSave.Width = 140
        Me.KBtnSave.Dock = DockStyle.Right
        Me.KryptonPanel.Controls.Add(Me.KBtnSave)
        Me.Controls.Add(Me.KryptonPanel2)
        Me.Controls.Add(Me.KryptonBorderEdge1)
        Me.Controls.Add(Me.KryptonPanel)
        Me.Controls.Add(Me.KryptonHeaderForm1)
        Me.ClientSize = New Size(650, 680)
        Me.Name = "SettingsForm"
        ' Each control is named after its field, as the designer names them.
        For Each p As Reflection.PropertyInfo In GetType(SettingsForm).GetProperties(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly)
            Dim c = TryCast(p.GetValue(Me), Control)
            If c IsNot Nothing AndAlso c.Name = "" Then c.Name = p.Name
        Next
        Me.Text = "Settings"
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    ' Controls side by side.
    Private Shared Function SettingsRow(ParamArray items() As Control) As FlowLayoutPanel
        Dim row As New FlowLayoutPanel With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .WrapContents = False, .Margin = Padding.Empty}
        row.Controls.AddRange(items)
        Return row
    End Function

    ' A group box whose rows are stacked, sized to them.
    Private Shared Function SettingsGroup(group As KryptonGroupBox, caption As String, ParamArray rows() As Control) As KryptonGroupBox
        Dim flow As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .WrapContents = False, .Dock = DockStyle.Fill}
        flow.Controls.AddRange(rows)
        group.Values.Text = caption
        group.Panel.Controls.Add(flow)
        group.Width = 590
        group.Height = flow.GetPreferredSize(Size.Empty).Height + 26
        Return group
    End Function

    ' A page holding its groups one under the other.
    Private Shared Sub SettingsPage(page As KryptonPage, name As String, text As String, ParamArray groups() As Control)
        page.Name = name
        page.UniqueName = name
        page.Text = text
        Dim flow As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .WrapContents = False, .Dock = DockStyle.Fill, .AutoScroll = True}
        flow.Controls.AddRange(groups)
        page.Controls.Add(flow)
    End Sub

End Class
