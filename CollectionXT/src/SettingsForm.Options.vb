' Handles the options pages of the settings form. Most handlers act only once IsFormLoaded is
' true: they copy a control's value into the shared Options.Instance object, set _somethingToSave,
' and add an ActionsAfterFormClosed value to SettingsActions if it is not already there. Saving is
' usually deferred to the Escape handler, which calls Options.Instance.Save only when
' _somethingToSave is set, while two Save buttons write to disk at once. Two remote checks exist:
' a BackgroundWorker validates a 32-character private-builds code through ResBetaHash, and an
' async call exchanges a link code for an API key read from a JSON reply.
Imports System.Net.Http
Imports Newtonsoft.Json.Linq

Partial Public Class SettingsForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    ''' <summary>
    ''' Checked selects the BETA channel and unchecked selects STABLE. It then calls
    ''' UpdateEnableCheckUpdates, which the auto-check handler also calls after its own change.
    ''' </summary>
    Private Sub KCheckBoxBetaBuilds_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxBetaBuilds.CheckedChanged
        ' Events raised before IsFormLoaded is true are ignored, so setting controls while the
        ' form loads does not mark the options dirty or queue actions.
        If IsFormLoaded = True Then
            Options.Instance.CheckUpdates = If(KCheckBoxBetaBuilds.Checked, JDHSoftware.Krypton.Toolkit.Utils.EnumCheckUpdates.BETA, JDHSoftware.Krypton.Toolkit.Utils.EnumCheckUpdates.STABLE)
            _somethingToSave = True
            UpdateEnableCheckUpdates()
        End If
    End Sub

    Private Sub KComboBoxCellsStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles KComboBoxCellsStyle.SelectedIndexChanged
        If IsFormLoaded = True Then
            ' The selected item's text must exactly match a NavigatorMode member name, because
            ' Enum.Parse with a Type and String is case-sensitive and throws ArgumentException on
            ' an unknown name.
            Options.Instance.DefaultCellStyle = [Enum].Parse(GetType(ComponentFactory.Krypton.Navigator.NavigatorMode), KComboBoxCellsStyle.Items(KComboBoxCellsStyle.SelectedIndex).ToString())
            _somethingToSave = True
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the beta checkbox, so both handlers leave
    ''' UpdateEnableCheckUpdates called after the new option value is in place.
    ''' </summary>
    Private Sub KCheckBoxAutoCheckUpdates_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxAutoCheckUpdates.CheckedChanged
        If IsFormLoaded = True Then
            Options.Instance.AutoCheckUpdates = KCheckBoxAutoCheckUpdates.Checked
            _somethingToSave = True
            UpdateEnableCheckUpdates()
        End If
    End Sub

    ''' <summary>
    ''' Handles KTextBoxPrivateBuildsCode. Only an entry of exactly 32 characters is sent for remote
    ''' validation. Any other length, including an empty box, shows the error image at once and
    ''' leaves Options.Instance.BetaHash unchanged.
    ''' </summary>
    Private Sub KTextBoxBetaHashCode_TextChanged(sender As Object, e As EventArgs) Handles KTextBoxPrivateBuildsCode.TextChanged
        If IsFormLoaded = True Then
            If KTextBoxPrivateBuildsCode.Text.Length = 32 Then
                ' The code is passed as the worker argument and read back as e.Argument in DoWork,
                ' so the request uses the text as it was when validation started.
                BGWorkerBetaValidation.RunWorkerAsync(KTextBoxPrivateBuildsCode.Text.ToString)
            Else
                PictureBoxPrivateBuildsCode.Image = My.Resources._error
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. String.Format puts StaticInfos.PRODUCT_ID in {0} and the code in
    ''' {1} of the checkhash.php query appended to the UpdatesUrl app setting. The raw response text
    ''' is kept in ResBetaHash for RunWorkerCompleted, and the request goes through the system
    ''' proxy.
    ''' </summary>
    Private Sub BGWorkerBetaValidation_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BGWorkerBetaValidation.DoWork
        Try
            Dim client = New Net.WebClient With {.Proxy = Net.WebRequest.GetSystemWebProxy}
            ResBetaHash = client.DownloadString(String.Format(System.Configuration.ConfigurationManager.AppSettings("UpdatesUrl") & "checkhash.php?id={0}&hash={1}", StaticInfos.PRODUCT_ID, e.Argument.ToString))
        Catch ex As Exception
            ' When the download fails, ResBetaHash is not assigned here and keeps the value it
            ' held before.
            MsgBox("An error has occured during the process !")
        End Try
    End Sub

    ''' <summary>
    ''' Runs after DoWork finishes and compares the stored response with the exact string "1". Any
    ''' other reply, including extra whitespace, counts as invalid.
    ''' </summary>
    Private Sub BGWorkerBetaValidation_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGWorkerBetaValidation.RunWorkerCompleted
        If ResBetaHash.Equals("1") Then
            PictureBoxPrivateBuildsCode.Image = My.Resources.ok
            ' The code is written, and the form marked dirty, only when it differs from the stored
            ' BetaHash, so validating the same code again records no change.
            If Options.Instance.BetaHash.Equals(KTextBoxPrivateBuildsCode.Text) = False Then
                Options.Instance.BetaHash = KTextBoxPrivateBuildsCode.Text
                _somethingToSave = True
            End If
        Else
            ' An invalid reply clears the stored BetaHash, marks the form dirty and queues
            ' RELOADTREEVIEW once, even if BetaHash was already empty.
            PictureBoxPrivateBuildsCode.Image = My.Resources._error
            Options.Instance.BetaHash = ""
            _somethingToSave = True
            If SettingsActions.Contains(ActionsAfterFormClosed.RELOADTREEVIEW) = False Then SettingsActions.Add(ActionsAfterFormClosed.RELOADTREEVIEW)
        End If
    End Sub

    Private Sub KCheckBoxLoadSaveConfig_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxLoadSaveConfig.CheckedChanged
        If IsFormLoaded = True Then
            Options.Instance.LoadAndSaveLayout = KCheckBoxLoadSaveConfig.Checked
            _somethingToSave = True
        End If
    End Sub

    ''' <summary>
    ''' Shows the log-in dialog modally and reads its APIKey before Dispose releases the form.
    ''' </summary>
    Private Sub KBtnCloudLogIn_Click(sender As Object, e As EventArgs) Handles KBtnCloudLogIn.Click
        Dim frm = New CloudLogInForm()
        frm.ShowDialog()
        If String.IsNullOrEmpty(frm.APIKey) = False Then
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Only stores the flag. The logger is not changed here, unlike the threshold combo, which
    ''' applies its value at once.
    ''' </summary>
    Private Sub KCheckBoxLogging_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxLogging.CheckedChanged
        If IsFormLoaded = True Then
            Options.Instance.Logging = KCheckBoxLogging.Checked
            _somethingToSave = True
        End If
    End Sub

    ''' <summary>
    ''' Every keystroke stores the current text and marks the form dirty. The value is written to
    ''' disk only when a later save runs.
    ''' </summary>
    Private Sub KTextBoxErrorsEmail_TextChanged(sender As Object, e As EventArgs) Handles KTextBoxErrorsEmail.TextChanged
        If IsFormLoaded = True Then
            Options.Instance.EmailCrash = KTextBoxErrorsEmail.Text
            _somethingToSave = True
        End If
    End Sub

    ''' <summary>
    ''' Clearing the text raises TextChanged, so KTextBoxErrorsEmail_TextChanged stores the empty
    ''' address and marks the form dirty, provided the form is loaded.
    ''' </summary>
    Private Sub BtnSpecEmailCrashClear_Click(sender As Object, e As EventArgs) Handles BtnSpecEmailCrashClear.Click
        KTextBoxErrorsEmail.Text = ""
    End Sub

    ''' <summary>
    ''' Changing wishlist visibility queues RELOADGRID, so the grid can be rebuilt with the new
    ''' filter once the form closes.
    ''' </summary>
    Private Sub KCheckBoxWishlistPriorityPurchased_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxWishlistPriorityPurchased.CheckedChanged
        If IsFormLoaded = True Then
            Options.Instance.HideWishListOncePurchased = KCheckBoxWishlistPriorityPurchased.Checked
            _somethingToSave = True
            If SettingsActions.Contains(ActionsAfterFormClosed.RELOADGRID) = False Then SettingsActions.Add(ActionsAfterFormClosed.RELOADGRID)
        End If
    End Sub

    ''' <summary>
    ''' Queues RELOADGRIDANDNAVIGATION, a separate action from RELOADGRID, because this option
    ''' concerns how the grid statistics follow navigation.
    ''' </summary>
    Private Sub KCheckBoxGridStatsChangeOnNav_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxGridStatsChangeOnNav.CheckedChanged
        If IsFormLoaded = True Then
            Options.Instance.GridStatsChangeOnNavigation = KCheckBoxGridStatsChangeOnNav.Checked
            If SettingsActions.Contains(ActionsAfterFormClosed.RELOADGRIDANDNAVIGATION) = False Then SettingsActions.Add(ActionsAfterFormClosed.RELOADGRIDANDNAVIGATION)
            _somethingToSave = True
        End If
    End Sub

    ''' <summary>
    ''' Folder counters are drawn in the tree, so this option queues RELOADTREEVIEW rather than a
    ''' grid reload.
    ''' </summary>
    Private Sub KCheckBoxFoldersCounters_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxFoldersCounters.CheckedChanged
        If IsFormLoaded = True Then
            Options.Instance.FolderCounter = KCheckBoxFoldersCounters.Checked
            _somethingToSave = True
            If SettingsActions.Contains(ActionsAfterFormClosed.RELOADTREEVIEW) = False Then SettingsActions.Add(ActionsAfterFormClosed.RELOADTREEVIEW)
        End If
    End Sub

    Private Sub KCheckBoxLoadSaveFilters_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxLoadSaveFilters.CheckedChanged
        If IsFormLoaded = True Then
            Options.Instance.LoadAndSaveFilters = KCheckBoxLoadSaveFilters.Checked
            _somethingToSave = True
        End If
    End Sub

    Private Sub KCheckBoxAnalyticsData_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxAnalyticsData.CheckedChanged
        If IsFormLoaded = True Then
            Options.Instance.AnalyticsData = KCheckBoxAnalyticsData.Checked
            _somethingToSave = True
        End If
    End Sub

    ''' <summary>
    ''' Opens Explorer on the folder returned by PublicFcts.GetLogsFolder. It is not guarded by
    ''' IsFormLoaded because it changes no option.
    ''' </summary>
    Private Sub KBtnLoggingOpen_Click(sender As Object, e As EventArgs) Handles KBtnLoggingOpen.Click
        Process.Start("explorer.exe", PublicFcts.GetLogsFolder)
    End Sub

    Private Sub KComboBoxLoggingThreshold_SelectedIndexChanged(sender As Object, e As EventArgs) Handles KComboBoxLoggingThreshold.SelectedIndexChanged
        If IsFormLoaded = True Then
            ' The KryptonListItem's Tag carries the threshold value, not its shown text.
            ' ChangeThreshold applies it to the running logger immediately, so it takes effect
            ' before any save.
            Options.Instance.LoggingLevelThreshold = CType(KComboBoxLoggingThreshold.Items.Item(KComboBoxLoggingThreshold.SelectedIndex), ComponentFactory.Krypton.Toolkit.KryptonListItem).Tag
            Logging.Instance.ChangeThreshold(Options.Instance.LoggingLevelThreshold)
            _somethingToSave = True
        End If
    End Sub

    Private Sub KCheckBoxDLCTreeGrid_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxDLCTreeGrid.CheckedChanged
        If IsFormLoaded = True Then
            Options.Instance.DLCInTreeGrid = KCheckBoxDLCTreeGrid.Checked
            If SettingsActions.Contains(ActionsAfterFormClosed.RELOADGRID) = False Then SettingsActions.Add(ActionsAfterFormClosed.RELOADGRID)
            _somethingToSave = True
        End If
    End Sub

    ''' <summary>
    ''' Queues NEEDAPPRESTART instead of a reload action, so this option is expected to take effect
    ''' only after the application restarts.
    ''' </summary>
    Private Sub KCheckBoxDLCAggregateData_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxDLCAggregateData.CheckedChanged
        If IsFormLoaded = True Then
            Options.Instance.DLCAggregateData = KCheckBoxDLCAggregateData.Checked
            If SettingsActions.Contains(ActionsAfterFormClosed.NEEDAPPRESTART) = False Then SettingsActions.Add(ActionsAfterFormClosed.NEEDAPPRESTART)
            _somethingToSave = True
        End If
    End Sub

    ''' <summary>
    ''' Colour preference for statistics queues RELOADSTATS. The pie-slice option further down
    ''' queues the same action, which SettingsActions holds only once.
    ''' </summary>
    Private Sub KCheckBoxStatsPfColors_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxStatsPfColors.CheckedChanged
        If IsFormLoaded = True Then
            Options.Instance.StatsUserDefinedColors = KCheckBoxStatsPfColors.Checked
            If SettingsActions.Contains(ActionsAfterFormClosed.RELOADSTATS) = False Then SettingsActions.Add(ActionsAfterFormClosed.RELOADSTATS)
            _somethingToSave = True
        End If
    End Sub

    ''' <summary>
    ''' Passes the label's own text to Process.Start, so the shell opens whatever link the label
    ''' currently shows.
    ''' </summary>
    Private Sub KLinkLblGiantBombCode_LinkClicked(sender As Object, e As EventArgs) Handles KLinkLblGiantBombCode.LinkClicked
        Process.Start(CType(KLinkLblGiantBombCode, ComponentFactory.Krypton.Toolkit.KryptonLabel).Text)
    End Sub

    ''' <summary>
    ''' Clears the stored key and resets the label to the bare localized "ApiKey" prefix, the same
    ''' prefix BtnSpecCheckGBCode_Click puts before a fetched key.
    ''' </summary>
    Private Sub KBtnDeleteGBKey_Click(sender As Object, e As EventArgs) Handles KBtnDeleteGBKey.Click
        Options.Instance.GiantBombApi = ""
        KLblGiantBombApiKey.Text = LangManager.Instance.GetString("ApiKey")
        _somethingToSave = True
    End Sub

    ''' <summary>
    ''' As with the logging threshold, the provider value is taken from the selected
    ''' KryptonListItem's Tag.
    ''' </summary>
    Private Sub KComboGamesProvider_SelectedIndexChanged(sender As Object, e As EventArgs) Handles KComboGamesProvider.SelectedIndexChanged
        If IsFormLoaded = True Then
            Options.Instance.PreferredProvider = CType(KComboGamesProvider.Items.Item(KComboGamesProvider.SelectedIndex), ComponentFactory.Krypton.Toolkit.KryptonListItem).Tag
            _somethingToSave = True
        End If
    End Sub

    Private Sub KCheckBoxPfAmazon_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub KCheckBoxEnableStoreIcons_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxEnableStoreIcons.CheckedChanged
        If IsFormLoaded = True Then
            Options.Instance.EnableStoreIcons = KCheckBoxEnableStoreIcons.Checked
            _somethingToSave = True
            If SettingsActions.Contains(ActionsAfterFormClosed.RELOADGRID) = False Then SettingsActions.Add(ActionsAfterFormClosed.RELOADGRID)
        End If
    End Sub

    ''' <summary>
    ''' A radio button raises CheckedChanged both when it becomes checked and when it becomes
    ''' unchecked. The Checked test ensures only the newly selected button writes StartupGame.
    ''' </summary>
    Private Sub KRadioBtnStartupFirstG_CheckedChanged(sender As Object, e As EventArgs) Handles KRadioBtnStartupFirstG.CheckedChanged
        If IsFormLoaded Then
            Dim selectedRadioButton = CType(sender, ComponentFactory.Krypton.Toolkit.KryptonRadioButton)
            If selectedRadioButton IsNot Nothing AndAlso selectedRadioButton.Checked Then
                Options.Instance.StartupGame = EnumStartupGame.FirstVisible
                _somethingToSave = True
            End If
        End If
    End Sub

    Private Sub KRadioBtnStartupRandomG_CheckedChanged(sender As Object, e As EventArgs) Handles KRadioBtnStartupRandomG.CheckedChanged
        If IsFormLoaded Then
            Dim selectedRadioButton = CType(sender, ComponentFactory.Krypton.Toolkit.KryptonRadioButton)
            If selectedRadioButton IsNot Nothing AndAlso selectedRadioButton.Checked Then
                Options.Instance.StartupGame = EnumStartupGame.Random
                _somethingToSave = True
            End If
        End If
    End Sub

    Private Sub KryptonWrapLabel1_Click(sender As Object, e As EventArgs) Handles KryptonWrapLabel1.Click

    End Sub

    Private Sub KryptonButton2_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub KryptonLabel2_Paint(sender As Object, e As PaintEventArgs) Handles KryptonLabel2.Paint

    End Sub

    ''' <summary>
    ''' Typing only enables the save button. The value reaches Options solely through
    ''' KBtnXboxApiSave_Click.
    ''' </summary>
    Private Sub KTextBoxXboxApi_TextChanged(sender As Object, e As EventArgs) Handles KTextBoxXboxApi.TextChanged
        KBtnXboxApiSave.Enabled = True
    End Sub

    Private Sub KryptonWrapLabel2_Click(sender As Object, e As EventArgs) Handles KryptonWrapLabel2.Click

    End Sub

    ''' <summary>
    ''' Stores the text and calls Options.Instance.Save at once, which writes all options including
    ''' any pending changes. The button is then disabled until the text changes again.
    ''' </summary>
    Private Sub KBtnXboxApiSave_Click(sender As Object, e As EventArgs) Handles KBtnXboxApiSave.Click
        Options.Instance.XboxApi = KTextBoxXboxApi.Text
        Options.Instance.Save()
        KBtnXboxApiSave.Enabled = False
    End Sub

    Private Sub KTextBoxXuid_TextChanged(sender As Object, e As EventArgs) Handles KTextBoxXuid.TextChanged
        KBtnSpecXboxApiXuid.Enabled = True
    End Sub

    ''' <summary>
    ''' Same immediate-save pattern as the API key button, applied to the Xuid box and its own
    ''' button.
    ''' </summary>
    Private Sub KBtnSpecXboxApiXuid_Click(sender As Object, e As EventArgs) Handles KBtnSpecXboxApiXuid.Click
        Options.Instance.XboxApiXuid = KTextBoxXuid.Text
        Options.Instance.Save()
        KBtnSpecXboxApiXuid.Enabled = False
    End Sub

    ''' <summary>
    ''' Each ratio preset writes a fixed pair of Integers into KRatio1 and KRatio2, relying on
    ''' implicit conversion to String for Text. The presets do not mark the form dirty themselves.
    ''' </summary>
    Private Sub KCtxRatioEpicGog_Click(sender As Object, e As EventArgs) Handles KCtxRatioEpicGog.Click
        KRatio1.Text = 171
        KRatio2.Text = 241
    End Sub

    Private Sub KCtxRatioDVD_Click(sender As Object, e As EventArgs) Handles KCtxRatioDVD.Click
        KRatio1.Text = 27
        KRatio2.Text = 38
    End Sub

    Private Sub KCtxRatioIGDB_Click(sender As Object, e As EventArgs) Handles KCtxRatioIGDB.Click
        KRatio1.Text = 3
        KRatio2.Text = 4
    End Sub

    Private Sub KCtxRatioSteam_Click(sender As Object, e As EventArgs) Handles KCtxRatioSteam.Click
        KRatio1.Text = 2
        KRatio2.Text = 3
    End Sub

    ''' <summary>
    ''' The cover type comes from the Tag of the selected item and queues RELOADIMAGEVIEW, the same
    ''' action as the fallback-cover checkbox below.
    ''' </summary>
    Private Sub KComboBoxPreferredCoverType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles KComboBoxPreferredCoverType.SelectedIndexChanged
        If IsFormLoaded = True Then
            Options.Instance.PreferredTypeCover = CType(KComboBoxPreferredCoverType.Items.Item(KComboBoxPreferredCoverType.SelectedIndex), ComponentFactory.Krypton.Toolkit.KryptonListItem).Tag
            _somethingToSave = True
            If SettingsActions.Contains(ActionsAfterFormClosed.RELOADIMAGEVIEW) = False Then SettingsActions.Add(ActionsAfterFormClosed.RELOADIMAGEVIEW)
        End If
    End Sub

    Private Sub KCheckBoxRevertBackAltCoverEmpty_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxRevertBackAltCoverEmpty.CheckedChanged
        If IsFormLoaded = True Then
            Options.Instance.RevertBackToMainCoverIfNull = KCheckBoxRevertBackAltCoverEmpty.Checked
            _somethingToSave = True
            If SettingsActions.Contains(ActionsAfterFormClosed.RELOADIMAGEVIEW) = False Then SettingsActions.Add(ActionsAfterFormClosed.RELOADIMAGEVIEW)
        End If
    End Sub

    ''' <summary>
    ''' Sets ShowWelcomeScreen and marks the form dirty before showing the welcome dialog modally.
    ''' The flag is therefore saved even if the user leaves with Escape.
    ''' </summary>
    Private Sub KBtnDisplayAndResetWelcome_Click(sender As Object, e As EventArgs) Handles KBtnDisplayAndResetWelcome.Click
        Options.Instance.ShowWelcomeScreen = True
        _somethingToSave = True
        Dim frm = New WelcomeUserForm()
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub KCheckBoxStatsPieCollect_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxStatsPieCollect.CheckedChanged
        If IsFormLoaded = True Then
            Options.Instance.ChartCollectedSlice = KCheckBoxStatsPieCollect.Checked
            If SettingsActions.Contains(ActionsAfterFormClosed.RELOADSTATS) = False Then SettingsActions.Add(ActionsAfterFormClosed.RELOADSTATS)
            _somethingToSave = True
        End If
    End Sub

    ''' <summary>
    ''' Escape saves only when a handler has set _somethingToSave, then closes the form.
    ''' SettingsActions are not processed in this handler.
    ''' </summary>
    Private Sub SettingsForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            If _somethingToSave = True Then Options.Instance.Save()
            Close()
        End If
    End Sub

    ''' <summary>
    ''' If a key is already stored, the user must confirm overwriting it, and an empty link code
    ''' stops with a warning before any request. The label is updated with the result even when the
    ''' result is empty. Only a non-empty key is stored and marks the form dirty.
    ''' </summary>
    Private Async Sub BtnSpecCheckGBCode_Click(sender As Object, e As EventArgs) Handles BtnSpecCheckGBCode.Click
        If String.IsNullOrEmpty(Options.Instance.GiantBombApi) = False Then
            If ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(LangManager.Instance.GetString("GiantBombEraseConf"), LangManager.Instance.GetString("Confirmation"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        End If
        If String.IsNullOrEmpty(KTextBoxGiantBombCode.Text) Then
            ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(LangManager.Instance.GetString("GiantBombMissingCode"), LangManager.Instance.GetString("Warning"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim giantBombApi As String = Await GetGiantBombApiKey(KTextBoxGiantBombCode.Text)
        KLblGiantBombApiKey.Text = LangManager.Instance.GetString("ApiKey") & giantBombApi
        If String.IsNullOrEmpty(giantBombApi) Then
            ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(LangManager.Instance.GetString("GiantBombNotValidCode"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Options.Instance.GiantBombApi = giantBombApi
            _somethingToSave = True
        End If
    End Sub

    ''' <summary>
    ''' Sends a GET to "validate" under the GiantBombApiUrl app setting, with link_code and
    ''' format=json attached as query parameters, and returns the api_key field of the JSON body. An
    ''' HTTP error status or any exception shows a message box and returns String.Empty, which the
    ''' caller treats as an invalid code.
    ''' </summary>
    Private Async Function GetGiantBombApiKey(code As String) As Task(Of String)
        Try
            ' Crée le client
            Dim HttpClient As New HttpClient()
            ' The header is set on this client's defaults, so it accompanies the request made
            ' below.
            HttpClient.DefaultRequestHeaders.Add("User-Agent", "CollectionXT-desktop/1.0")

            ' Crée les paramètres
            Dim queryString = New Specialized.NameValueCollection From {
                {"link_code", code},
                {"format", "json"}
            }

            ' Ajoute les paramètres
            Dim uri = Utils.AttachParameters(New Uri(System.Configuration.ConfigurationManager.AppSettings("GiantBombApiUrl") & "validate"), queryString)

            'Envoi de la requete
            Dim res As HttpResponseMessage = Await HttpClient.GetAsync(uri)
            ' The body is read in both branches but parsed only when the status code indicates
            ' success.
            Dim content = res.Content.ReadAsStringAsync.Result

            ' Retourne le résultat
            If res.IsSuccessStatusCode Then
                ' If the JSON has no api_key property, GetValue returns Nothing and ToString
                ' throws. The Catch then shows the exception message and returns String.Empty.
                Return JObject.Parse(content).GetValue("api_key").ToString
            Else
                ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show("Error :" & res.StatusCode.ToString & " : Message - " & res.ReasonPhrase, LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return String.Empty
            End If
        Catch ex As Exception
            ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show("Error :" & ex.Message, LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return String.Empty
        End Try
    End Function

End Class

''' <summary>
''' Carries a context-menu item together with a name through an event. Both are public fields
''' assigned once in the constructor.
''' </summary>
Public Class KryptonContextMenuItemEventArgs
    Inherits System.EventArgs
    Public Name As String
    Public Item As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem

    Public Sub New(ByVal name As String, ByVal item As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem)
        Me.Name = name
        Me.Item = item
    End Sub
End Class
