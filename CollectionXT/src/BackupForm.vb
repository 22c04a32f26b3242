' A wizard dialog that backs up the collection's database, images, layout and settings into one
' zip file, either at a chosen local path or in a temporary file that is then uploaded to an
' online service. The load handler fills the mode combo and the custom checklist.
' BeforeSwitchPages checks the configuration page and builds the confirmation text.
' AfterSwitchPages starts BackgroundWorkerSave when the progress page is reached going forward.
' DoWork copies the chosen items into a temporary folder, zips them and returns where the backup
' went, and RunWorkerCompleted then uploads online backups and moves the wizard to a success or
' error page.
Imports System.ComponentModel
Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports CollectionXT.Data
Imports ComponentFactory.Krypton.Toolkit
Imports JDHSoftware.Krypton.Toolkit.KryptonWizard
Imports KoenZomers.OneDrive.Api
Imports KoenZomers.OneDrive.Api.Entities
Imports Microsoft.AppCenter.Analytics
Imports Microsoft.Win32
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Drive.v3
Imports Google.Apis.Services
Imports Google.Apis.Util.Store
Imports System.Threading

Public Class BackupForm
    ''' <summary>
    ''' Parent directory of the file picked in KBtnBrowse_Click. BeforeSwitchPages checks that it
    ''' exists before leaving the configuration page for a local backup, so a path typed into
    ''' KryptonTextBoxPath without using Browse leaves it unset, and Directory.Exists of an unset
    ''' path is False.
    ''' </summary>
    Private saveFolder As String
    Private waitForm As WaitingForm
    Private IsFormLoaded As Boolean

    ''' <summary>
    ''' The kinds of data a backup can hold. Each value is stored as the Tag of a checklist item and
    ''' read back in GetItemsToSave, and DoWork handles them in a fixed order (images, database,
    ''' layout, settings), whatever order the list has.
    ''' </summary>
    Private Enum WhatToSave
        DATABASE
        IMAGES
        LAYOUT
        SETTINGS
    End Enum

    ''' <summary>
    ''' Sent as the first element of the worker argument and returned as the first element of the
    ''' worker result, so the completion handler knows whether an upload must follow.
    ''' </summary>
    Private Enum HowToSave
        LOCAL
        ONLINE
    End Enum

    ''' <summary>
    ''' The names must match the text of the KComboBoxOnlineServices entries, because DoWork and
    ''' RunWorkerCompleted turn that text back into this enum with Enum.Parse, which is
    ''' case-sensitive here and throws ArgumentException on an unknown name.
    ''' </summary>
    Private Enum OnlineServices
        OneDrive
        GoogleDrive
        DropBox
    End Enum

    ''' <summary>
    ''' Event handling when form is loading. Load backup modes and items.
    ''' </summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">e</param>
    Private Sub BackupForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.AllowFormChrome = Options.Instance.UseFormChrome
        If (Not Me.AllowFormChrome) AndAlso Environment.OSVersion.Version >= New Version(6, 2) Then
            'windows 8 or higher 
            KryptonGroup1.StateCommon.Border.DrawBorders = PaletteDrawBorders.None
        End If

        'load how to backup
        KComboBoxBackupMode.Items.Add(New KryptonListItem(LangManager.Instance.GetString("BackupDB")))
        ' The combo order is a contract: index 0 is database only, 1 is standard and 2 is custom.
        ' GetItemsToSave, KComboBoxBackupMode_SelectedIndexChanged and BeforeSwitchPages all test
        ' these indexes.
        KComboBoxBackupMode.Items.Add(New KryptonListItem(LangManager.Instance.GetString("BackupStandard")))
        KComboBoxBackupMode.Items.Add(New KryptonListItem(LangManager.Instance.GetString("BackupCustom")))
        ' Setting SelectedIndex raises SelectedIndexChanged, so the custom checklist and the
        ' standard-mode label and warning start hidden for mode 0.
        KComboBoxBackupMode.SelectedIndex = 0

        'load CheckBoxListBackupItems values '
        KCheckBoxListBackupItems.Items.Add(New KryptonListItem(WhatToSaveAsReadableString(WhatToSave.DATABASE)) With {.Tag = WhatToSave.DATABASE})
        ' Each Tag holds the WhatToSave value, which GetItemsToSave reads back. The visible text
        ' comes from WhatToSaveAsReadableString.
        KCheckBoxListBackupItems.Items.Add(New KryptonListItem(WhatToSaveAsReadableString(WhatToSave.IMAGES)) With {.Tag = WhatToSave.IMAGES})
        KCheckBoxListBackupItems.Items.Add(New KryptonListItem(WhatToSaveAsReadableString(WhatToSave.LAYOUT)) With {.Tag = WhatToSave.LAYOUT})
        KCheckBoxListBackupItems.Items.Add(New KryptonListItem(WhatToSaveAsReadableString(WhatToSave.SETTINGS)) With {.Tag = WhatToSave.SETTINGS})
        ' Checking indexes 0 and 1 (database and images) makes the custom list start with the same
        ' items that standard mode saves.
        KCheckBoxListBackupItems.SetItemChecked(0, True)
        KCheckBoxListBackupItems.SetItemChecked(1, True)

        'initial choice
        KRadioBtnLocal.Checked = True

        'label confirm
        KryptonTextBoxConfirm.StateCommon.Content.Color1 = KryptonManager.CurrentGlobalPalette.GetContentShortTextColor1(PaletteContentStyle.LabelNormalPanel, PaletteState.Normal)
        KWizard.SelectedPage = KWizardPageWelcome

        'track event '
        Analytics.TrackEvent("BackupForm")

        'set window as loaded'
        Me.IsFormLoaded = True
    End Sub

    ''' <summary>
    ''' The checklist shows only in custom mode (2). The standard label and its warning show only in
    ''' standard mode (1). Mode 0 shows none of them.
    ''' </summary>
    Private Sub KComboBoxBackupMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles KComboBoxBackupMode.SelectedIndexChanged
        KCheckBoxListBackupItems.Visible = KComboBoxBackupMode.SelectedIndex = 2
        KLblStandardBackup.Visible = KComboBoxBackupMode.SelectedIndex = 1
        KWrapLblWarning2.Visible = KComboBoxBackupMode.SelectedIndex = 1
        PictureBoxWarning2.Visible = KWrapLblWarning2.Visible
    End Sub

    ''' <summary>
    ''' Wizard event handling. Start to save.
    ''' </summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">e</param>
    Private Sub KryptonWizard_AfterSwitchPages(sender As Object, e As KryptonWizard.AfterSwitchPagesEventArgs) Handles KWizard.AfterSwitchPages
        Dim newPage = KWizard.Pages(e.NewIndex)

        'adapt next button word
        If newPage.Name = KWizardPageConfirm.Name Then
            ' On the confirm page the Next button reads as the backup action, because pressing it
            ' moves to the progress page and starts the worker.
            KWizard.NextText = LangManager.Instance.GetString("Backup")
        ElseIf newPage.Name = KWizardPageProgress.Name Then
            KWizard.NextText = LangManager.Instance.GetString("NextAndArrow")
            ' Back stays disabled from the progress page on. Only forward arrival starts the
            ' worker, and RunWorkerAsync throws if it is called while the worker is still busy.
            KWizard.BackEnabled = False
        Else
            KWizard.NextText = LangManager.Instance.GetString("NextAndArrow")
        End If

        'start saving process'
        If KWizard.Pages(e.NewIndex).Name = KWizardPageProgress.Name AndAlso e.NewIndex > e.OldIndex Then
            'lock next button '
            KWizard.NextEnabled = False

            'update state'
            If TaskbarManager.IsPlatformSupported Then
                ' The indeterminate taskbar state is cleared in RunWorkerCompleted or
                ' BackupForm_FormClosing.
                TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Indeterminate)
            End If

            ' Start the asynchronous operation.'
            Dim where As HowToSave = If(KRadioBtnLocal.Checked, HowToSave.LOCAL, HowToSave.ONLINE)
            ' Everything the worker needs is read from the controls here on the UI thread, because
            ' DoWork runs on another thread. The array is {HowToSave, path or service text,
            ' List(Of WhatToSave)}, and DoWork reads it by position, so the order must stay the
            ' same.
            BackgroundWorkerSave.RunWorkerAsync({where, If(where = HowToSave.LOCAL, KryptonTextBoxPath.Text, KComboBoxOnlineServices.Text), GetItemsToSave()})
        End If
    End Sub

    ''' <summary>
    ''' Suggests a zip name built from the product name and a timestamp to the minute, so two
    ''' backups in the same minute propose the same name and the dialog's overwrite prompt decides.
    ''' </summary>
    Private Sub KBtnBrowse_Click(sender As Object, e As EventArgs) Handles KBtnBrowse.Click
        'ask for filename and location.
        Dim saveFd As New SaveFileDialog
        saveFd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        saveFd.Filter = LangManager.Instance.GetString("RestoreFileDialogFilter")
        saveFd.FilterIndex = 1
        saveFd.FileName = My.Application.Info.ProductName & "Save_" & DateTime.Now.ToString("yyyyMMdd_HHmm") & ".zip"
        If saveFd.ShowDialog = DialogResult.OK Then
            KryptonTextBoxPath.Text = saveFd.FileName
            ' Only the parent folder is kept, for the Directory.Exists check in BeforeSwitchPages.
            ' The full file name stays in KryptonTextBoxPath.
            saveFolder = Directory.GetParent(saveFd.FileName).FullName
        End If
    End Sub

    ''' <summary>
    ''' CancelAsync only sets CancellationPending. DoWork checks it between steps, so a copy already
    ''' running finishes before the worker stops. Setting DialogResult closes the modal form.
    ''' </summary>
    Private Sub KryptonWizard_Cancel(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles KWizard.Cancel
        If BackgroundWorkerSave.IsBusy Then
            BackgroundWorkerSave.CancelAsync()
        End If
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub KryptonWizard_Finish(sender As Object, e As EventArgs) Handles KWizard.Finish
        DialogResult = DialogResult.OK
    End Sub

    Private Sub KryptonWizard_BeforeSwitchPages(sender As Object, e As KryptonWizard.BeforeSwitchPagesEventArgs) Handles KWizard.BeforeSwitchPages
        ' Checks run only when leaving the configuration page forward. Going back is never
        ' blocked. The three checks are tried in order, and only the first that fails shows a
        ' warning and cancels the page switch.
        If KWizard.Pages(e.OldIndex).Name = KWizardPageBackupConfig.Name AndAlso e.NewIndex > e.OldIndex Then
            'check if something selected before switching page.
            If KRadioBtnLocal.Checked AndAlso (KryptonTextBoxPath.Text = "" Or Not Directory.Exists(saveFolder)) Then
                KryptonMessageBox.Show(LangManager.Instance.GetString("BackupWarningChooseLocation"), LangManager.Instance.GetString("Warning"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Cancel = True
            ElseIf KRadioBtnOnline.Checked AndAlso KComboBoxOnlineServices.SelectedItem Is Nothing Then
                KryptonMessageBox.Show(LangManager.Instance.GetString("BackupWarningChooseOnlineService"), LangManager.Instance.GetString("Warning"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Cancel = True
            ElseIf KComboBoxBackupMode.SelectedIndex = 2 AndAlso KCheckBoxListBackupItems.CheckedItems.Count = 0 Then
                KryptonMessageBox.Show(LangManager.Instance.GetString("BackupWarningSmthgToSave"), LangManager.Instance.GetString("Warning"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Cancel = True
            Else
                'load confirm textbox'
                Dim text = New StringBuilder
                ' The text comes from GetItemsToSave and GetSaveLocation, which read the same
                ' controls as the worker argument built in AfterSwitchPages. The user therefore
                ' confirms the same items and location the worker will get, provided nothing
                ' changes between pages.
                text.AppendLine(LangManager.Instance.GetString("BackupData"))
                For Each item In GetItemsToSave()
                    text.AppendLine("- " & WhatToSaveAsReadableString(item))
                Next
                text.AppendLine("")
                text.AppendLine(String.Format(LangManager.Instance.GetString("BackupLocationIs"), GetSaveLocation()))
                Me.KryptonTextBoxConfirm.Text = text.ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and touches no controls. Progress and messages go out through
    ''' ReportProgress, and the outcome goes out through e.Result or e.Cancel.
    ''' </summary>
    Private Sub BackgroundWorkerSave_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorkerSave.DoWork
        'recover args'
        Dim where As HowToSave = e.Argument(0)
        Dim destOnline As OnlineServices
        Dim destPath As String = ""
        If where = HowToSave.ONLINE Then
            ' For an online backup destPath stays "" and the service name from the combo text is
            ' parsed into the enum. For a local backup destOnline keeps its default value and is
            ' not used.
            destOnline = [Enum].Parse(GetType(OnlineServices), e.Argument(1))
        Else
            destPath = e.Argument(1)
        End If
        Dim itemsToSave As List(Of WhatToSave) = e.Argument(2)

        'variables '
        Dim progressPercent As Integer = 0
        ' The concatenation puts TmpBackup and TmpBackup2 inside the application data folder only
        ' if GetApplicationDataFolder returns a path ending in a separator. TmpBackup gathers the
        ' files. TmpBackup2 holds the zip for an online upload.
        Dim tmpSaveFolder = GetApplicationDataFolder() & "TmpBackup\"
        Dim tmpZipFolder = GetApplicationDataFolder() & "TmpBackup2\"

        'clean folder '
        If Directory.Exists(tmpSaveFolder) Then
            ' Leftovers from an earlier run are removed first, so files from a run that was
            ' cancelled or failed halfway never end up in this archive.
            Directory.Delete(tmpSaveFolder, True)
        End If
        If Directory.Exists(tmpZipFolder) Then
            Directory.Delete(tmpZipFolder, True)
        End If
        Directory.CreateDirectory(tmpSaveFolder)

        'check if canceled
        If BackgroundWorkerSave.CancellationPending Then
            ' Every cancellation check returns early and leaves TmpBackup behind. The next run
            ' deletes it at the start.
            e.Cancel = True
            Return
        End If

        'save parts'
        'save images
        If itemsToSave.Contains(WhatToSave.IMAGES) Then
            ' Progress is reported before each step with the share already completed. The first
            ' item of a two-item backup therefore shows 0, and the second shows 33.
            BackgroundWorkerSave.ReportProgress(progressPercent, String.Format(LangManager.Instance.GetString("BackupSaving"), LangManager.Instance.GetString("Images")))

            ' The images folder is copied with all its subfolders. The loop below expects an
            ' Images\Covers subfolder, because GetFiles throws DirectoryNotFoundException for a
            ' missing folder. Files ending in .thumb are dropped so that thumbnails are not
            ' archived.
            DirectoryCopy(GetImagesFolder, tmpSaveFolder & "Images", True)
            'remove thumbs'
            For Each _file As String In System.IO.Directory.GetFiles(tmpSaveFolder & "Images\Covers")
                If _file.EndsWith(".thumb") AndAlso File.Exists(_file) Then
                    ' If the file exists, delete it.
                    System.IO.File.Delete(_file)
                End If
            Next
            ' progressPercent is an Integer, so each share is rounded. The +1 leaves one share for
            ' compacting, which keeps the value under 100. Example: 2 items give 100/3 = 33.33, so
            ' progressPercent reads 33, then 66, and compacting is reported at 66.
            progressPercent += 100 / (itemsToSave.Count + 1)
        End If

        'check if canceled
        If BackgroundWorkerSave.CancellationPending Then
            e.Cancel = True
            Return
        End If

        'save database
        If itemsToSave.Contains(WhatToSave.DATABASE) Then
            BackgroundWorkerSave.ReportProgress(progressPercent, String.Format(LangManager.Instance.GetString("BackupSaving"), LangManager.Instance.GetString("Database")))

            'backup the db '
            DatabaseWrapper.Instance(EnumCollectionType.Game).Backup(tmpSaveFolder & "database.db", True)
            progressPercent += 100 / (itemsToSave.Count + 1)
        End If

        'check if canceled
        If BackgroundWorkerSave.CancellationPending Then
            e.Cancel = True
            Return
        End If

        'save layout
        If itemsToSave.Contains(WhatToSave.LAYOUT) Then
            BackgroundWorkerSave.ReportProgress(progressPercent, String.Format(LangManager.Instance.GetString("BackupSaving"), LangManager.Instance.GetString("Layout")))

            'copy layout file
            DirectoryCopy(GetLayoutFolder, tmpSaveFolder & "Layouts", True)
            ' The layout backup has three parts: the Layouts folder copied recursively,
            ' layout.xml, and the Game grid configuration saved as game_grid.xml. File.Copy is
            ' told to overwrite, although the folder was emptied at the start.
            File.Copy(GetLayoutFile, tmpSaveFolder & "layout.xml", True)
            File.Copy(GetGridConfigFile(EnumCollectionType.Game), tmpSaveFolder & "game_grid.xml", True)

            progressPercent += 100 / (itemsToSave.Count + 1)
        End If

        'check if canceled
        If BackgroundWorkerSave.CancellationPending Then
            e.Cancel = True
            Return
        End If

        'save settings
        If itemsToSave.Contains(WhatToSave.SETTINGS) Then
            BackgroundWorkerSave.ReportProgress(progressPercent, String.Format(LangManager.Instance.GetString("BackupSaving"), LangManager.Instance.GetString("Settings")))

            'copy settings file
            File.Copy(GetSettingsFile, tmpSaveFolder & "settings.json", True)

            ' After the last selected item, progressPercent holds the sum of the rounded shares.
            ' For 4 items each share is 100/5 = 20, so compacting is reported at 80.
            progressPercent += 100 / (itemsToSave.Count + 1)
        End If

        'check if canceled
        If BackgroundWorkerSave.CancellationPending Then
            e.Cancel = True
            Return
        End If

        ' The compacting message goes out before the zip is built. For a large images folder this
        ' step can take the longest, and it has no progress of its own.
        BackgroundWorkerSave.ReportProgress(progressPercent, LangManager.Instance.GetString("BackupCompacting"))
        '' compact files '
        If where = HowToSave.LOCAL Then
            ' CreateFromDirectory does not overwrite, so a file already at destPath, which the save
            ' dialog asked about overwriting, is deleted first. With includeBaseDirectory
            ' False, entries sit at the archive root, e.g. "database.db" and "Images/...".
            File.Delete(destPath)
            ZipFile.CreateFromDirectory(tmpSaveFolder, destPath, CompressionLevel.Optimal, False)
        Else
            ' The online zip always goes to TmpBackup2\backup.zip. RunWorkerCompleted rebuilds
            ' that same path to find the file, so the two must stay in step.
            Directory.CreateDirectory(tmpZipFolder)
            ZipFile.CreateFromDirectory(tmpSaveFolder, tmpZipFolder & "backup.zip", CompressionLevel.Optimal, False)
        End If

        'return path of where backup stored to event
        e.Result = {where, If(where = HowToSave.LOCAL, destPath, destOnline.ToString)}

        ' clean folder '
        Directory.Delete(tmpSaveFolder, True)

        'check if canceled
        If BackgroundWorkerSave.CancellationPending Then
            ' A cancellation that arrives after zipping still marks the run as cancelled. The zip
            ' already written to destPath stays where it is. RunWorkerCompletedEventArgs.Result
            ' throws when Cancelled is True, which is why the completion handler reads Result only
            ' on the not-cancelled path.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Copies a folder's files and then, if copySubDirs is True, each subfolder by recursion,
    ''' rebuilding the same tree under destDirName. For example, Images\Covers\a.jpg becomes
    ''' TmpBackup\Images\Covers\a.jpg. CopyTo is told not to overwrite and throws IOException if a
    ''' target file already exists, which cannot happen in the freshly created temporary folder.
    ''' </summary>
    Private Shared Sub DirectoryCopy(sourceDirName As String, destDirName As String, copySubDirs As Boolean)
        Dim dir As New DirectoryInfo(sourceDirName)
        Dim dirs As DirectoryInfo() = dir.GetDirectories
        ' If the source directory does not exist, throw an exception.
        If Not dir.Exists Then
            Throw New System.IO.DirectoryNotFoundException(
            "Source directory does Not exist Or could Not be found:  " &
            sourceDirName)
        End If

        ' If the destination directory does not exist, create it.
        If Not Directory.Exists(destDirName) Then
            Directory.CreateDirectory(destDirName)
        End If

        ' Get the files in the directory And copy them to the new location.
        Dim files As FileInfo() = dir.GetFiles
        For Each file As FileInfo In files
            Dim temppath As String = Path.Combine(destDirName, file.Name)
            file.CopyTo(temppath, False)
        Next

        ' If copying subdirectories, copy them And their contents To New location.
        If copySubDirs Then
            For Each subdir As DirectoryInfo In dirs
                Dim temppath As String = Path.Combine(destDirName, subdir.Name)
                DirectoryCopy(subdir.FullName, temppath, copySubDirs)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. UserState carries the localized step message that DoWork passed to
    ''' ReportProgress.
    ''' </summary>
    Private Sub BackgroundWorkerSave_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BackgroundWorkerSave.ProgressChanged
        KLblProgress.Text = String.Format(LangManager.Instance.GetString("BackupStatusProgress"), e.UserState.ToString)
        ' Value must stay within the bar's 0 to 100 range or the setter throws. The +1 share in
        ' DoWork keeps progressPercent below 100.
        ProgressBar1.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Turns the chosen mode into the list of items. Mode 0 gives database only, and mode 1 gives
    ''' database and images. Mode 2 gives the checked items in list order, read from their Tags.
    ''' With no selection (index -1) the list is empty.
    ''' </summary>
    Private Function GetItemsToSave() As List(Of WhatToSave)
        'get what to save'
        Dim itemsToSave As New List(Of WhatToSave)
        Select Case KComboBoxBackupMode.SelectedIndex
            Case 0 'DB'
                itemsToSave.Add(WhatToSave.DATABASE)
            Case 1 'normal'
                itemsToSave.Add(WhatToSave.DATABASE)
                itemsToSave.Add(WhatToSave.IMAGES)
            Case 2 'custom'
                For Each item As KryptonListItem In KCheckBoxListBackupItems.CheckedItems
                    itemsToSave.Add(item.Tag)
                Next
        End Select
        Return itemsToSave
    End Function

    ''' <summary>
    ''' Gives the readable location for the confirmation text: the file path for a local backup, or
    ''' the service name from the combo for an online one.
    ''' </summary>
    Private Function GetSaveLocation() As String
        If KRadioBtnLocal.Checked Then
            Return String.Format(LangManager.Instance.GetString("BackupSaveLocationReadableLocal"), KryptonTextBoxPath.Text)
        Else
            Return String.Format(LangManager.Instance.GetString("BackupSaveLocationReadableOnline"), KComboBoxOnlineServices.Text)
        End If
    End Function

    ''' <summary>
    ''' Maps each item to its localized label, used in the checklist and in the confirmation text. A
    ''' value outside the enum gives "".
    ''' </summary>
    Private Function WhatToSaveAsReadableString(item As WhatToSave) As String
        Select Case item
            Case WhatToSave.DATABASE
                Return LangManager.Instance.GetString("Database")
            Case WhatToSave.IMAGES
                Return LangManager.Instance.GetString("BackupPicturesItem")
            Case WhatToSave.LAYOUT
                Return LangManager.Instance.GetString("BackupLayoutItem")
            Case WhatToSave.SETTINGS
                Return LangManager.Instance.GetString("Settings")
            Case Else
                Return ""
        End Select
    End Function

    Private Sub KWizard_Load(sender As Object, e As EventArgs) Handles KWizard.Load

    End Sub

    ''' <summary>
    ''' Clears any indeterminate or error taskbar state, so it does not stay on the application's
    ''' taskbar button after the dialog closes.
    ''' </summary>
    Private Sub BackupForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'reset taskbar status '
        If TaskbarManager.IsPlatformSupported Then
            TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress)
        End If
    End Sub

    ''' <summary>
    ''' Acts only when this button becomes checked. The event raised by the other button unchecking
    ''' does nothing, so each button's handler alone sets both the local controls and the online
    ''' controls.
    ''' </summary>
    Private Sub KRadioBtnLocal_CheckedChanged(sender As Object, e As EventArgs) Handles KRadioBtnLocal.CheckedChanged
        Dim radioBtn = DirectCast(sender, KryptonRadioButton)

        If radioBtn IsNot Nothing Then
            If radioBtn.Checked Then
                'enable local options
                KryptonTextBoxPath.Enabled = True
                KBtnBrowse.Enabled = True

                'disable online options
                KComboBoxOnlineServices.Enabled = False
                KWrapLblWarning1.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the local handler. It disables the path controls, enables the service combo and
    ''' shows the online warning.
    ''' </summary>
    Private Sub KRadioBtnOnline_CheckedChanged(sender As Object, e As EventArgs) Handles KRadioBtnOnline.CheckedChanged
        Dim radioBtn = DirectCast(sender, KryptonRadioButton)

        If radioBtn IsNot Nothing Then
            If radioBtn.Checked Then
                'disable local options
                KryptonTextBoxPath.Enabled = False
                KBtnBrowse.Enabled = False

                'enable online options
                KComboBoxOnlineServices.Enabled = True
                KWrapLblWarning1.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting the online option by clicking its combo runs KRadioBtnOnline_CheckedChanged, which
    ''' switches which controls are enabled.
    ''' </summary>
    Private Sub KComboBoxOnlineServices_MouseClick(sender As Object, e As MouseEventArgs) Handles KComboBoxOnlineServices.MouseClick
        'automatically check the RadioBtnOnline'
        KRadioBtnOnline.Checked = True
    End Sub

    ''' <summary>
    ''' Selecting the local option by clicking the path box runs KRadioBtnLocal_CheckedChanged.
    ''' </summary>
    Private Sub KryptonTextBoxPath_MouseClick(sender As Object, e As MouseEventArgs) Handles KryptonTextBoxPath.MouseClick
        'automatically check the RadioBtnLocal '
        KRadioBtnLocal.Checked = True
    End Sub

    ''' <summary>
    ''' Escape closes the modal form by setting DialogResult directly, without going through
    ''' KryptonWizard_Cancel.
    ''' </summary>
    Private Sub BackupForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread once DoWork ends. Because it is an Async Sub, each Await returns to
    ''' the UI thread. A cancelled run only resets the taskbar. An error moves to the error page.
    ''' Success uploads online backups first and then moves to the success page. e.Result is read
    ''' only on the success path, because it throws when the run was cancelled or failed.
    ''' </summary>
    Private Async Sub BackgroundWorkerSave_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorkerSave.RunWorkerCompleted
        If e.Cancelled = False Then
            If e.Error Is Nothing Then
                If DirectCast(e.Result(0), HowToSave) = HowToSave.ONLINE Then
                    'copy file on onedrive '
                    KLblProgress.Text = LangManager.Instance.GetString("BackupStatusUploadOneDrive")

                    'check file size to upload'
                    Dim folder = GetApplicationDataFolder() & "TmpBackup2\"
                    ' The upload needs approval. If backup.zip is missing, approvUpload stays
                    ' False and the form closes with Cancel. Files of up to 100000000 bytes are
                    ' approved without asking, and larger ones need a Yes from the user.
                    Dim approvUpload = False
                    If File.Exists(folder & "backup.zip") Then
                        Dim fi = New System.IO.FileInfo(folder & "backup.zip")
                        If fi.Length > 100000000 Then
                            'warn to upload big file (file.length[byte] > 100 MB)'
                            Dim rep = KryptonMessageBox.Show(String.Format(LangManager.Instance.GetString("BigFileUploadWarning"), PublicFcts.FormatSize(fi.Length)),
                                                             LangManager.Instance.GetString("Warning"), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                            If rep = DialogResult.Yes Then
                                approvUpload = True
                            End If
                        Else
                            approvUpload = True
                        End If
                    End If

                    ' Returning here skips the success page, and the dialog closes with Cancel
                    ' after the user refuses.
                    If Not approvUpload Then
                        DialogResult = DialogResult.Cancel
                        Return
                    End If

                    'upload file'
                    If approvUpload Then
                        Dim serv As OnlineServices = [Enum].Parse(GetType(OnlineServices), e.Result(1))
                        If serv = OnlineServices.OneDrive Then
                            Dim onedriveApi = New OneDriveGraphApi("YOUR_ONEDRIVE_CLIENT_ID", Nothing)

                            ' With no stored refresh token, the sign-in browser is shown first.
                            ' The call below reads Options.Instance.OneDriveRefreshToken again
                            ' after the dialog closes.
                            If String.IsNullOrEmpty(Options.Instance.OneDriveRefreshToken) Then
                                'start browser to allow user to grant access
                                Dim browser = New OneDriveWebBrowser(onedriveApi.GetAuthenticationUri, onedriveApi)
                                browser.ShowDialog()
                                browser.Close()
                            End If

                            Dim retryAuthentication = False
                            Try
                                ' If getting a token from the refresh token fails, the sign-in
                                ' browser is shown again and authentication is tried a second time
                                ' with whatever token Options then holds.
                                Await onedriveApi.AuthenticateUsingRefreshToken(Options.Instance.OneDriveRefreshToken)
                            Catch ex As KoenZomers.OneDrive.Api.Exceptions.TokenRetrievalFailedException
                                'start browser to allow user to grant access'
                                Dim browser = New OneDriveWebBrowser(onedriveApi.GetAuthenticationUri, onedriveApi)
                                browser.ShowDialog()
                                browser.Close()
                                retryAuthentication = True
                            End Try

                            If retryAuthentication Then
                                'continue authentication'
                                Await onedriveApi.AuthenticateUsingRefreshToken(Options.Instance.OneDriveRefreshToken)
                            End If

                            If onedriveApi.AccessToken IsNot Nothing Then
                                Try
                                    ' The Using block closes the stream before Directory.Delete
                                    ' runs, because Windows will not delete a folder that contains
                                    ' an open file. The zip is uploaded to the app folder as
                                    ' backup.zip. The temporary folder is removed whether the
                                    ' upload succeeds or throws.
                                    Using fs As Stream = File.Open(folder & "backup.zip", System.IO.FileMode.OpenOrCreate)
                                        Await onedriveApi.UploadFileToAppFolderAs(fs, "backup.zip")
                                    End Using

                                    ' cleanup'
                                    Directory.Delete(folder, True)
                                Catch ex As Exception
                                    'error create backup file '
                                    Directory.Delete(folder, True)

                                    'report to crashform'
                                    Dim crashReport As Form = New CrashForm(ex, True)
                                    ' An upload error is shown in CrashForm and not rethrown, so
                                    ' the code goes on to the success page below.
                                    crashReport.ShowDialog()
                                    crashReport.Close()
                                End Try
                            Else
                                ' With no access token the upload is skipped and the temporary
                                ' folder is kept. The user sees the localized error, and the error
                                ' is logged through Logging.
                                Logging.Instance.Log("No access token retrieved from OneDrive !", log4net.Core.Level.Error, Nothing)

                                KryptonMessageBox.Show(LangManager.Instance.GetString("OneDriveNoAccessToken"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        ElseIf serv = OnlineServices.GoogleDrive Then
                            ' Authorizes with the credentials.json file from the working
                            ' directory, caching tokens under token.json through FileDataStore,
                            ' for the DriveFile scope. Reading .Result blocks the UI thread until
                            ' authorization finishes.
                            Dim scopes() As String = {DriveService.Scope.DriveFile}
                            Dim credential As UserCredential

                            Using stream = New FileStream("credentials.json", FileMode.Open, FileAccess.Read)
                                Dim credPath As String = "token.json"
                                credential = GoogleWebAuthorizationBroker.AuthorizeAsync(
                                    GoogleClientSecrets.Load(stream).Secrets,
                                    scopes,
                                    "user",
                                    CancellationToken.None,
                                    New FileDataStore(credPath, True)
                                ).Result
                                Console.WriteLine("Credential file saved to: " & credPath)
                            End Using

                            ' Create Drive API service.
                            Dim service = New DriveService(New BaseClientService.Initializer() With {
                                    .HttpClientInitializer = credential,
                                    .ApplicationName = StaticInfos.PRODUCT_NAME
                                })

                            ' Define parameters of request.
                            Dim fileListRequest = service.Files.List()
                            ' Asks for at most ten files, and the Fields string limits the
                            ' response to the next-page token and each file's id and name.
                            fileListRequest.PageSize = 10
                            fileListRequest.Fields = "nextPageToken, files(id, name)"

                            ' List files.
                            Dim _files = fileListRequest.Execute().Files
                            Console.WriteLine("Files:")
                            ' Each file found is written to the console as its name followed by
                            ' its id in parentheses.
                            If _files IsNot Nothing AndAlso _files.Count > 0 Then
                                For Each file In _files
                                    Console.WriteLine("{0} ({1})", file.Name, file.Id)
                                Next
                            Else
                                Console.WriteLine("No files found.")
                            End If
                            Console.Read()
                        End If
                    End If
                End If

                'if copy successful let's announce it'
                KWizard.Next(LangManager.Instance.GetString("BackupSuccessTitle"), LangManager.Instance.GetString("BackupSuccessDesc"))

                ' The taskbar progress is cleared once the success page is shown.
                If TaskbarManager.IsPlatformSupported Then
                    TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress)
                End If
            Else
                'error occured
                KWizard.Next(LangManager.Instance.GetString("BackupErrorTitle"), String.Format(LangManager.Instance.GetString("BackupErrorDesc"), e.Error.ToString))

                ' The error state stays on the taskbar until the form closes, where
                ' BackupForm_FormClosing clears it.
                If TaskbarManager.IsPlatformSupported Then
                    TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Error)
                End If
            End If
        Else
            ' After a cancel the wizard is not moved on. KryptonWizard_Cancel has already set
            ' DialogResult to close the form.
            If TaskbarManager.IsPlatformSupported Then
                TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress)
            End If
        End If
    End Sub
End Class
