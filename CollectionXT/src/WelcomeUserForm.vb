' Welcome form with a multi-page wizard, a "do not show again" option stored in the shared
' options, site links and a shortcut to the settings dialog.
Imports JDHSoftware.Krypton.Toolkit.KryptonWizard
Public Class WelcomeUserForm
    Private Sub WelcomeUserForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The checkbox is the inverse of ShowWelcomeScreen, and its change handler inverts it back
        ' before saving, so the two stay consistent.
        KCheckBoxDoNotShowAgain.Checked = Not Options.Instance.ShowWelcomeScreen
        KryptonWizard1.SelectedPage = KryptonWizardPage1
        KryptonWizard1.CancelText = LangManager.Instance.GetString("Close")
    End Sub

    Private Sub KCheckBoxDoNotShowAgain_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxDoNotShowAgain.CheckedChanged
        ' Saved right away on every toggle, so the choice persists even if the form is closed
        ' another way.
        Options.Instance.ShowWelcomeScreen = Not KCheckBoxDoNotShowAgain.Checked
        Options.Instance.Save()
    End Sub


    Private Sub KryptonWizard1_AfterSwitchPages(sender As Object, e As KryptonWizard.AfterSwitchPagesEventArgs) Handles KryptonWizard1.AfterSwitchPages
        ' Set again after each page switch, as in Load, so the cancel button reads the localized
        ' "Close" on every page.
        KryptonWizard1.CancelText = LangManager.Instance.GetString("Close")
    End Sub

    Private Sub PictureBoxGiantBomb_Click(sender As Object, e As EventArgs) Handles PictureBoxGiantBomb.Click
        Process.Start("http://www.giantbomb.com")
    End Sub

    Private Sub PictureBoxGamesDB_Click(sender As Object, e As EventArgs) Handles PictureBoxGamesDB.Click
        Process.Start("http://www.thegamesdb.net")
    End Sub
    Private Sub KBtnGiantBombAPi_Click(sender As Object, e As EventArgs) Handles KBtnGiantBombAPi.Click
        Dim dlg As New SettingsForm("KryptonPageParsers")
        dlg.ShowDialog()
        ' A form shown with ShowDialog is not disposed on close, so it is released here.
        dlg.Dispose()
    End Sub

    Private Sub WelcomeUserForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
