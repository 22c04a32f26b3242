Imports System.IO
Imports System.Windows.Forms
Imports ComponentFactory.Krypton.Toolkit

''' <summary>Backup to OneDrive and restore from it; the stand-in's app folder is a temp folder.
''' A part of ToolsTests, so that it shares its setup and helpers.</summary>
Partial Public Class ToolsTests
    <Fact>
    Public Sub BackupToOneDriveAndRestoreFromIt()
        Environment.SetEnvironmentVariable("ONEDRIVE_STANDIN_FOLDER", NewFolder())
        DataManager.Instance.CreatePlatform(New Platform("InOneDrive"))
        Using f As New BackupForm()
            f.Show()
            Dim wizard = Find(Of JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizard)(f, "KWizard")
            wizard.Next()
            Find(Of RadioButton)(f, "KRadioBtnOnline").Checked = True
            Find(Of ComboBox)(f, "KComboBoxOnlineServices").SelectedIndex = 0 ' OneDrive
            wizard.Next() ' confirm
            OnDialogs(Sub(d) d.Close()) ' the empty sign-in window
            wizard.Next() ' progress: the backup runs and is uploaded
            Pump(Function() wizard.SelectedIndex = wizard.Pages.Count - 1)
        End Using
        DataManager.Instance.DeletePlatform(DataManager.Instance.PPlatformList.Single(Function(p) p.Name = "InOneDrive"))

        Using main = OpenMainForm()
            Dim oneDrive = RibbonButton(main, "Restore").KryptonContextMenu.Items.OfType(Of KryptonContextMenuItems)().
                SelectMany(Function(i) i.Items.OfType(Of KryptonContextMenuItem)()).Single(Function(i) i.Text = "OneDrive")
            ' With a token kept from an earlier sign-in, no sign-in window.
            Options.Instance.OneDriveRefreshToken = "kept"
            OnDialogs(Sub(d) Press(d, "Yes"), Sub(d) Press(d, "OK"))
            oneDrive.PerformClick()
            Pump(Function() main.ToRestart)
        End Using
        Restart()
        Assert.Contains(DataManager.Instance.PPlatformList, Function(p) p.Name = "InOneDrive")
    End Sub
End Class
