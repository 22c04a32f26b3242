' Provides the settings dialog, which works in three stages. The constructors build the form, fill
' the cell-style and log-level lists, apply the form-chrome preference and choose the first page
' shown. Load then copies the current Options.Instance values into the controls and sets
' IsFormLoaded last. The change handlers write edits straight into Options.Instance, set
' _somethingToSave, and may queue follow-up actions in SettingsActions. The Save button persists
' the options only when that flag is set, then closes the form.
Imports CollectionXT.Parsers
Imports log4net
Imports Microsoft.AppCenter.Analytics
Imports JDHSoftware.Krypton.Toolkit.Utils
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Ribbon
Imports ComponentFactory.Krypton.Navigator

Partial Public Class SettingsForm
    Inherits KryptonForm

    Public Sub New()
        InitializeComponent()

        AllowFormChrome = Options.Instance.UseFormChrome
        ' When chrome is off and the Windows version is 6.2 or later, the group's border drawing
        ' setting is cleared.
        If Not AllowFormChrome AndAlso Environment.OSVersion.Version >= New Version(6, 2) Then
            KryptonGroup1.StateCommon.Border.DrawBorders = Nothing
        End If

        ' These lists must be filled before Load runs, because Load selects the current values by
        ' matching item text.
        PopulateCellStyle()
        PopulateLoggingLevel()

        ' Each form instance starts with an empty action list, which the change handlers fill
        ' without duplicates.
        SettingsActions = New List(Of ActionsAfterFormClosed)

        KryptonNavigator1.SelectedPage = KryptonPageInterface
    End Sub

    ''' <summary>
    ''' Same setup as the parameterless constructor, except page is used as the key into the
    ''' navigator's page collection to choose the opening page.
    ''' </summary>
    Public Sub New(ByVal page As String)
        InitializeComponent()

        AllowFormChrome = Options.Instance.UseFormChrome
        If Not AllowFormChrome AndAlso Environment.OSVersion.Version >= New Version(6, 2) Then
            KryptonGroup1.StateCommon.Border.DrawBorders = Nothing
        End If

        PopulateCellStyle()
        PopulateLoggingLevel()

        SettingsActions = New List(Of ActionsAfterFormClosed)

        KryptonNavigator1.SelectedPage = KryptonNavigator1.Pages(page)
    End Sub

    ''' <summary>
    ''' IsFormLoaded is still False here, so every CheckedChanged event raised by setting controls
    ''' below leaves Options and _somethingToSave unchanged.
    ''' </summary>
    Private Sub SettingsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        KCheckBoxWishlistPriorityPurchased.Checked = Options.Instance.HideWishListOncePurchased

        ' Any StartupGame value other than FirstVisible selects the random-game option.
        If Options.Instance.StartupGame = EnumStartupGame.FirstVisible Then
            KRadioBtnStartupFirstG.Checked = True
        Else
            KRadioBtnStartupRandomG.Checked = True
        End If

        KCheckBoxGridStatsChangeOnNav.Checked = Options.Instance.GridStatsChangeOnNavigation
        KCheckBoxFoldersCounters.Checked = Options.Instance.FolderCounter
        KCheckBoxDLCTreeGrid.Checked = Options.Instance.DLCInTreeGrid
        KCheckBoxDLCAggregateData.Checked = Options.Instance.DLCAggregateData

        KCheckBoxEnableStoreIcons.Checked = Options.Instance.EnableStoreIcons

        ' Each provider item carries its enum value in Tag, and the loop below matches on that
        ' Tag.
        KComboGamesProvider.Items.Add(New KryptonListItem("GiantBomb") With {.Tag = Providers.GameProviders.GiantBomb})
        KComboGamesProvider.Items.Add(New KryptonListItem("IGDB") With {.Tag = Providers.GameProviders.IGDB})
        KComboGamesProvider.Items.Add(New KryptonListItem("TheGamesDB") With {.Tag = Providers.GameProviders.TheGamesDB})

        For Each li As KryptonListItem In KComboGamesProvider.Items
            ' If no Tag equals the preferred provider, the loop ends without selecting anything
            ' and the combo stays empty.
            If li.Tag = Options.Instance.PreferredProvider Then
                KComboGamesProvider.SelectedItem = li
                Exit For
            End If
        Next

        KCBFormChrome.Checked = Options.Instance.UseFormChrome

        KryptonPaletteDropButton1.KryptonManager = New ComponentFactory.Krypton.Toolkit.KryptonManager
        KCheckBoxLoadSaveConfig.Checked = Options.Instance.LoadAndSaveLayout
        KCheckBoxLoadSaveFilters.Checked = Options.Instance.LoadAndSaveFilters

        KCheckBoxRearrangeWorkSpace.Checked = Options.Instance.RearrangeWorkspace
        UpdateEnableWorkspace()

        ' Matches on text: the DefaultCellStyle enum name is compared with the NavigatorMode names
        ' that PopulateCellStyle added.
        For Each li As KryptonListItem In KComboBoxCellsStyle.Items
            If li.ShortText = Options.Instance.DefaultCellStyle.ToString Then
                KComboBoxCellsStyle.SelectedItem = li
                Exit For
            End If
        Next

        KCheckBoxStatsPfColors.Checked = Options.Instance.StatsUserDefinedColors
        KCheckBoxStatsPieCollect.Checked = Options.Instance.ChartCollectedSlice

        ' The label text is the localized prefix with the stored key appended after it.
        KLblGiantBombApiKey.Text = LangManager.Instance.GetString("ApiKey") & Options.Instance.GiantBombApi

        KCheckBoxAutoCheckUpdates.Checked = Options.Instance.AutoCheckUpdates
        ' The private-build code is loaded only on the Beta channel; on any other channel the
        ' checkbox stays unchecked and the text box stays empty.
        If Options.Instance.CheckUpdates = EnumCheckUpdates.Beta Then
            KCheckBoxBetaBuilds.Checked = True
            KTextBoxPrivateBuildsCode.Text = Options.Instance.BetaHash
        End If

        ' This runs after the beta checkbox is set, so the private-build controls are enabled to
        ' match it.
        UpdateEnableCheckUpdates()

        KTextBoxErrorsEmail.Text = Options.Instance.EmailCrash
        KCheckBoxAnalyticsData.Checked = Options.Instance.AnalyticsData

        KCheckBoxLogging.Checked = Options.Instance.Logging
        KCheckBoxLogging.Checked = Options.Instance.Logging

        For Each li As KryptonListItem In KComboBoxLoggingThreshold.Items
            ' Matches the stored threshold's string form against each level's Name, which
            ' PopulateLoggingLevel used as the item text.
            If li.ShortText = Options.Instance.LoggingLevelThreshold.ToString Then
                KComboBoxLoggingThreshold.SelectedItem = li
                Exit For
            End If
        Next

        KComboBoxPreferredCoverType.Items.Add(New KryptonListItem("Main cover") With {.Tag = EnumCoverType.MainCover})
        KComboBoxPreferredCoverType.Items.Add(New KryptonListItem("Alternative cover") With {.Tag = EnumCoverType.AlternativeCover})

        For Each li As KryptonListItem In KComboBoxPreferredCoverType.Items
            If li.Tag = Options.Instance.PreferredTypeCover Then
                KComboBoxPreferredCoverType.SelectedItem = li
                Exit For
            End If
        Next

        KCheckBoxRevertBackAltCoverEmpty.Checked = Options.Instance.RevertBackToMainCoverIfNull

        KTextBoxCloudKey.Text = Options.Instance.CloudAPIKey

        KryptonPageCloud.Visible = False

        Analytics.TrackEvent("SettingsForm")

        ' Set last, so only changes the user makes after loading are written back to Options.
        IsFormLoaded = True
    End Sub

    Private Sub PopulateCellStyle()

        KComboBoxCellsStyle.Items.Clear()

        Dim i As Integer = 0
        ' The array has one slot per enum name. For example, three names give slots 0 to 2, which
        ' the loop fills in name order.
        Dim obj(GetType(NavigatorMode).GetEnumNames.Length - 1) As KryptonListItem
        For Each name As String In [Enum].GetNames(GetType(NavigatorMode))
            obj(i) = New KryptonListItem(name)
            i += 1
        Next

        KComboBoxCellsStyle.Items.AddRange(obj)
    End Sub

    Private Sub PopulateLoggingLevel()
        KComboBoxLoggingThreshold.Items.Clear()

        ' The levels are listed from least to most severe. Each item's Tag holds the log4net Level
        ' object itself.
        KComboBoxLoggingThreshold.Items.AddRange(
            {New KryptonListItem(log4net.Core.Level.Verbose.Name) With {.Tag = log4net.Core.Level.Verbose},
             New KryptonListItem(log4net.Core.Level.Trace.Name) With {.Tag = log4net.Core.Level.Trace},
             New KryptonListItem(log4net.Core.Level.Debug.Name) With {.Tag = log4net.Core.Level.Debug},
             New KryptonListItem(log4net.Core.Level.Info.Name) With {.Tag = log4net.Core.Level.Info},
             New KryptonListItem(log4net.Core.Level.Notice.Name) With {.Tag = log4net.Core.Level.Notice},
             New KryptonListItem(log4net.Core.Level.Warn.Name) With {.Tag = log4net.Core.Level.Warn},
             New KryptonListItem(log4net.Core.Level.Error.Name) With {.Tag = log4net.Core.Level.Error},
             New KryptonListItem(log4net.Core.Level.Severe.Name) With {.Tag = log4net.Core.Level.Severe},
             New KryptonListItem(log4net.Core.Level.Critical.Name) With {.Tag = log4net.Core.Level.Critical},
             New KryptonListItem(log4net.Core.Level.Alert.Name) With {.Tag = log4net.Core.Level.Alert},
             New KryptonListItem(log4net.Core.Level.Fatal.Name) With {.Tag = log4net.Core.Level.Fatal},
             New KryptonListItem(log4net.Core.Level.Emergency.Name) With {.Tag = log4net.Core.Level.Emergency}})
    End Sub

    ''' <summary>
    ''' Gate read by the change handlers, so that filling the controls during Load is not treated as
    ''' an edit.
    ''' </summary>
    Private IsFormLoaded As Boolean = False
    Public ResBetaHash As String = ""
    Private _refreshTreeview As Boolean = False
    ''' <summary>
    ''' Set by change handlers and read by KBtnSave_Click to decide whether to persist the options.
    ''' </summary>
    Friend _somethingToSave As Boolean = False

    Private Sub KCheckBoxRearrangeWorkSpace_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxRearrangeWorkSpace.CheckedChanged
        If IsFormLoaded Then
            Options.Instance.RearrangeWorkspace = KCheckBoxRearrangeWorkSpace.Checked
            _somethingToSave = True
            ' Runs after the option is stored, so the dependent controls follow the new checkbox
            ' state at once.
            UpdateEnableWorkspace()
        End If
    End Sub

    Private Sub KCBFormChrome_CheckedChanged(sender As Object, e As EventArgs) Handles KCBFormChrome.CheckedChanged
        If IsFormLoaded Then

            Options.Instance.UseFormChrome = KCBFormChrome.Checked
            _somethingToSave = True
            ' The Contains check means at most one restart request is queued, however many times
            ' chrome is toggled.
            If Not SettingsActions.Contains(ActionsAfterFormClosed.NEEDAPPRESTART) Then
                SettingsActions.Add(ActionsAfterFormClosed.NEEDAPPRESTART)
            End If
        End If
    End Sub

    Private Sub KBtnSave_Click(sender As Object, e As EventArgs) Handles KBtnSave.Click
        ' Handlers have already changed Options.Instance in memory. Closing without a flagged
        ' change keeps those values in memory but does not persist them.
        If _somethingToSave Then Options.Instance.Save()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The bar-style label and the cell-style combo can be used only while workspace rearranging is
    ''' checked.
    ''' </summary>
    Private Sub UpdateEnableWorkspace()
        KLblBarStyle.Enabled = KCheckBoxRearrangeWorkSpace.Checked
        KComboBoxCellsStyle.Enabled = KCheckBoxRearrangeWorkSpace.Checked
    End Sub

    Private Sub UpdateEnableCheckUpdates()
        KLblPrivateBuilds.Enabled = KCheckBoxBetaBuilds.Checked
        KLblPrivateBuildsInfo.Enabled = KCheckBoxBetaBuilds.Checked
        KLblPrivateBuildsCode.Enabled = KCheckBoxBetaBuilds.Checked
        ' The inner TextBox is toggled directly, not the Krypton wrapper.
        KTextBoxPrivateBuildsCode.TextBox.Enabled = KCheckBoxBetaBuilds.Checked
        PictureBoxPrivateBuildsCode.Enabled = KCheckBoxBetaBuilds.Checked
    End Sub

End Class
