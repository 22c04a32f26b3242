' Runs a wizard dialog that collects Steam import settings. On load it copies the saved parameters
' from the shared Options instance into the controls and fills the platform and provider combos.
' As the user leaves the profile or options page, it validates the input, copies it back into
' steamParams and saves the options. Finish, Cancel and Escape only set DialogResult.
Imports JDHSoftware.Krypton.Toolkit.KryptonWizard
Imports ComponentFactory.Krypton.Toolkit
Imports CollectionXT.Parsers.Providers

Public Class ImportSteamWizard
    Public steamParams As SteamImportParameters
    Public beginImport As Boolean

    Dim isFormLoaded As Boolean = False

    Private Sub KWizardSteam_Finish(sender As Object, e As EventArgs) Handles KWizardSteam.Finish
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub KWizardSteam_Cancel(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles KWizardSteam.Cancel
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub ImportSteamWizard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.AllowFormChrome = Options.Instance.UseFormChrome

        If Not Me.AllowFormChrome Then
            ' The group border is removed only when form chrome is off and the OS version is at
            ' least 6.2.
            If Environment.OSVersion.Version >= New Version(6, 2) Then
                KryptonGroup1.StateCommon.Border.DrawBorders = PaletteDrawBorders.None
            End If
        End If

        steamParams = Options.Instance.SteamImportParameters

        beginImport = False

        KTextBoxSteamId.Text = steamParams.SteamProfileId

        KCheckBoxSteamTag.Checked = steamParams.UpdateSteamTag

        KCheckBoxPlatform.Checked = steamParams.UpdatePlatform

        ' Platforms are sorted by name, and each list item's Tag holds the platform Id. With
        ' ValueMember set to "Tag", setting SelectedValue below selects the item whose Id equals
        ' the stored IdPlatform.
        KComboBoxPlatforms.DataSource = (From platform In DataManager.Instance.PPlatformList Order By platform.Name).Select(Function(x) New KryptonListItem(x.Name, "", x.Image) With {.Tag = x.Id}).ToList

        KComboBoxPlatforms.DisplayMember = "ShortText"
        KComboBoxPlatforms.ValueMember = "Tag"
        KComboBoxPlatforms.SelectedValue = steamParams.IdPlatform

        ' Sets the starting enabled state. The CheckedChanged handlers keep each combo in step
        ' with its checkbox afterwards.
        KComboBoxPlatforms.Enabled = KCheckBoxPlatform.Checked

        KCheckBoxSeekData.Checked = steamParams.UpdateDataFromProvider

        KComboGamesProvider.Items.Add(New KryptonListItem("TheGamesDB") With {.Tag = GameProviders.TheGamesDB})
        KComboGamesProvider.Items.Add(New KryptonListItem("GiantBomb") With {.Tag = GameProviders.giantbomb})
        KComboGamesProvider.Items.Add(New KryptonListItem("IGDB") With {.Tag = GameProviders.igdb})

        KComboGamesProvider.Enabled = KCheckBoxSeekData.Checked

        ' Selects the item whose Tag equals the stored provider. If none matches, nothing is
        ' selected and SelectedIndex stays -1.
        For Each KrL As KryptonListItem In KComboGamesProvider.Items
            If KrL.Tag = steamParams.Provider Then
                KComboGamesProvider.SelectedItem = KrL
                Exit For
            End If
        Next

        ' The wizard always opens on the welcome page, whatever page was last shown in the
        ' designer.
        KWizardSteam.SelectedPage = KSteamWizardPWelcome

        Microsoft.AppCenter.Analytics.Analytics.TrackEvent("ImportSteamWizard", Nothing)
        isFormLoaded = True
    End Sub

    Private Sub KWizardSteam_BeforeSwitchPages(sender As Object, e As KryptonWizard.BeforeSwitchPagesEventArgs) Handles KWizardSteam.BeforeSwitchPages
        ' OldIndex is the page being left, so values are captured whether the user moves forward
        ' or back. Index 1 is the profile page and index 2 is the options page.
        If e.OldIndex = 1 Then
            ' profile
            If String.IsNullOrEmpty(KTextBoxSteamId.Text) Then
                KryptonMessageBox.Show(LangManager.Instance.GetString("FillSteamProfile"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Cancelling the switch keeps the user on the profile page until an id is entered.
                e.Cancel = True

            Else
                steamParams.SteamProfileId = KTextBoxSteamId.Text
            End If
        ElseIf e.OldIndex = 2 Then
            ' options
            steamParams.UpdateSteamTag = KCheckBoxSteamTag.Checked
            If KCheckBoxPlatform.Checked Then
                steamParams.UpdatePlatform = True
                steamParams.IdPlatform = KComboBoxPlatforms.SelectedValue
            Else
                steamParams.UpdatePlatform = False
                ' -1 is stored when no platform should be updated.
                steamParams.IdPlatform = -1
            End If

            ' Data seeking is saved as on only when a provider is actually selected. Otherwise
            ' both the flag and Provider are reset.
            If KCheckBoxSeekData.Checked AndAlso KComboGamesProvider.SelectedIndex >= 0 Then
                steamParams.UpdateDataFromProvider = True
                steamParams.Provider = KComboGamesProvider.Items(KComboGamesProvider.SelectedIndex).Tag
            Else
                steamParams.UpdateDataFromProvider = False
                steamParams.Provider = 0
            End If

            ' Settings are saved each time the options page is left, so they persist even if the
            ' wizard is cancelled later.
            Options.Instance.SteamImportParameters = steamParams
            Options.Instance.Save()
        End If
    End Sub

    Private Sub KCheckBoxPlatform_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxPlatform.CheckedChanged
        KComboBoxPlatforms.Enabled = KCheckBoxPlatform.Checked
    End Sub

    Private Sub KCheckBoxSeekData_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxSeekData.CheckedChanged
        KComboGamesProvider.Enabled = KCheckBoxSeekData.Checked
    End Sub

    Private Sub ImportSteamWizard_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape gives the same result as the wizard's Cancel button.
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub
End Class
