' A wizard dialog edits the Xbox import settings held in the shared Options instance. Load copies
' the saved API key, XUID, platform and provider choices into the controls. Moving forward from
' page index 1 checks the key and XUID and stores them. Leaving page index 2 writes the platform
' and provider choices back into xboxParams and saves Options. Finish, Cancel and Escape only set
' DialogResult, which closes the form when it is shown modally.
Imports ComponentFactory
Imports JDHSoftware.Krypton.Toolkit.KryptonWizard
Imports Microsoft.AppCenter.Analytics

Public Class ImportXboxWizard
    Public xboxParams As XboxImportParameters
    Public beginImport As Boolean
    Private isFormLoaded As Boolean = False

    Private Sub KWizardSteam_Finish(sender As Object, e As EventArgs) Handles KWizardSteam.Finish
        ' Setting DialogResult on a modal form closes it and returns OK to the code that opened
        ' it.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub KWizardSteam_Cancel(sender As Object, e As ComponentModel.CancelEventArgs) Handles KWizardSteam.Cancel
        DialogResult = DialogResult.Cancel
    End Sub


    Private Sub ImportSteamWizard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AllowFormChrome = Options.Instance.UseFormChrome

        ' Version 6.2 is Windows 8. The group border is removed only when form chrome is off on
        ' that release or later.
        If AllowFormChrome = False AndAlso Environment.OSVersion.Version >= New Version(6, 2) Then
            KryptonGroup1.StateCommon.Border.DrawBorders = Krypton.Toolkit.PaletteDrawBorders.None
        End If

        xboxParams = Options.Instance.XboxImportParameters
        beginImport = False

        KTextBoxXuid.Text = Options.Instance.XboxApiXuid
        KTextBoxXboxApi.Text = Options.Instance.XboxApi

        ' Load Platforms
        KCheckBoxPlatform.Checked = xboxParams.UpdatePlatform
        ' Each list item shows the platform name and keeps the platform Id in Tag. With
        ' ValueMember set to "Tag", SelectedValue reads and writes platform Ids.
        KComboBoxPlatforms.DataSource = (From platform In DataManager.Instance.PPlatformList
                Order By
                    platform.Name
                Select New Krypton.Toolkit.KryptonListItem(platform.Name, "", platform.Image) With {.Tag = platform.Id}).
                    ToList
        KComboBoxPlatforms.DisplayMember = "ShortText"
        KComboBoxPlatforms.ValueMember = "Tag"
        ' This must follow the DataSource and ValueMember assignments, or the saved Id has nothing
        ' to match against.
        KComboBoxPlatforms.SelectedValue = xboxParams.IdPlatform
        ' The enabled state is set here as well because assigning Checked above raises
        ' CheckedChanged only when the value actually changes.
        KComboBoxPlatforms.Enabled = KCheckBoxPlatform.Checked

        KCheckBoxSeekData.Checked = xboxParams.UpdateDataFromProvider

        ' Load Providers
        KComboGamesProvider.Items.Add(New Krypton.Toolkit.KryptonListItem("TheGamesDB") With {.Tag = Parsers.Providers.GameProviders.TheGamesDB})
        KComboGamesProvider.Items.Add(New Krypton.Toolkit.KryptonListItem("GiantBomb") With {.Tag = Parsers.Providers.GameProviders.GiantBomb})

        KComboGamesProvider.Enabled = KCheckBoxSeekData.Checked

        ' Select Active Provider
        For Each item As Krypton.Toolkit.KryptonListItem In KComboGamesProvider.Items
            ' If no item's Tag matches the saved provider, nothing is selected and SelectedIndex
            ' stays -1. When leaving page 2, that makes the provider update fall back to off.
            If item.Tag = xboxParams.Provider Then
                KComboGamesProvider.SelectedItem = item
                Exit For
            End If
        Next

        ' Select welcome page
        KWizardSteam.SelectedPage = KSteamWizardPWelcome

        Analytics.TrackEvent("ImportXboxWizard")
        isFormLoaded = True
    End Sub

    Private Sub KWizardSteam_BeforeSwitchPages(sender As Object, e As KryptonWizard.BeforeSwitchPagesEventArgs) _
        Handles KWizardSteam.BeforeSwitchPages

        ' Validation runs only when moving forward from page index 1. Going back skips it. The key
        ' is checked before the XUID, so a filled key is stored even if the move is then cancelled
        ' for an empty XUID.
        If e.OldIndex = 1 And e.NewIndex > e.OldIndex Then
            ' Check the Xbox API key and XUID are filled
            If String.IsNullOrEmpty(KTextBoxXboxApi.Text) Then
                Krypton.Toolkit.KryptonMessageBox.Show(LangManager.Instance.GetString("FillSteamProfile"),
                                                       LangManager.Instance.GetString("Error"),
                                                       MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
                Return
            Else
                Options.Instance.XboxApi = KTextBoxXboxApi.Text
            End If

            If String.IsNullOrEmpty(KTextBoxXuid.Text) Then
                Krypton.Toolkit.KryptonMessageBox.Show(LangManager.Instance.GetString("FillSteamProfile"),
                                                       LangManager.Instance.GetString("Error"),
                                                       MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
                Return
            Else
                Options.Instance.XboxApiXuid = KTextBoxXuid.Text
            End If
        ElseIf e.OldIndex = 2 Then
            If KCheckBoxPlatform.Checked Then
                xboxParams.UpdatePlatform = True
                xboxParams.IdPlatform = KComboBoxPlatforms.SelectedValue
            Else
                xboxParams.UpdatePlatform = False
                ' -1 is stored as the platform Id whenever platform updating is turned off.
                xboxParams.IdPlatform = -1
            End If

            If KCheckBoxSeekData.Checked AndAlso KComboGamesProvider.SelectedIndex >= 0 Then
                xboxParams.UpdateDataFromProvider = True
                xboxParams.Provider = CType(KComboGamesProvider.Items(KComboGamesProvider.SelectedIndex), Krypton.Toolkit.KryptonListItem).Tag
            Else
                xboxParams.UpdateDataFromProvider = False
                ' When provider lookup is off or no provider is selected, the provider is reset to
                ' TheGamesDB.
                xboxParams.Provider = Parsers.Providers.GameProviders.TheGamesDB
            End If

            Options.Instance.XboxImportParameters = xboxParams
            Options.Instance.Save()
        End If
    End Sub

    Private Sub KCheckBoxPlatform_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxPlatform.CheckedChanged
        KComboBoxPlatforms.Enabled = KCheckBoxPlatform.Checked
    End Sub

    Private Sub KCheckBoxSeekData_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxSeekData.CheckedChanged
        KComboGamesProvider.Enabled = KCheckBoxSeekData.Checked
    End Sub

    Private Sub KryptonLinkLabel1_LinkClicked(sender As Object, e As EventArgs) Handles KryptonLinkLabel1.LinkClicked
        ' The link label's own text is passed to the shell, which opens it with the default
        ' handler.
        Process.Start(KryptonLinkLabel1.Text)
    End Sub

    Private Sub ImportXboxWizard_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Escape cancels the wizard the same way the Cancel button does.
        If e.KeyCode = Keys.Escape Then
            DialogResult = DialogResult.Cancel
        End If
    End Sub
End Class
