Imports JDHSoftware.Krypton.Toolkit
Imports JDHSoftware.Krypton.Toolkit.Utils
Imports System.ComponentModel
Imports System.IO
Imports ComponentFactory.Krypton.Toolkit
Imports JDHSoftware.Krypton.Toolkit.KryptonStatusLabel
Imports System.Reflection
Imports JDHSoftware.Krypton.Toolkit.KryptonHeaderForm
Imports Microsoft.WindowsAPICodePack.Taskbar

''' <summary>
''' Form that checks for a newer release of the program, shows its release notes, and downloads the
''' installer to a folder the user picks. Two BackgroundWorkers do the slow work: one runs the
''' version check and the other runs the download. Their completion handlers run on the UI thread
''' and set the status labels, buttons and taskbar progress state.
''' </summary>
Public Class UpdateApplicationForm
    Private pathToNewVersionOnDisk As String
    ''' <summary>
    ''' Created in Load and read after a finished download, where DownloadingTo gives the file that
    ''' the link starts.
    ''' </summary>
    Private WithEvents downloader As FileDownloader
    ''' <summary>
    ''' Created in Load. The check worker fills it in, and the download button and completion
    ''' handler read its version, release notes and installer details.
    ''' </summary>
    Private updateTool As UpdateChecker

    Public Sub New()
        InitializeComponent()
        ' Chrome is read once here from the shared options, so changing the option later does not
        ' affect a form that is already open.
        Me.AllowFormChrome = Options.Instance.UseFormChrome

        If Not Me.AllowFormChrome Then
            ' Version comparison works part by part: 6.1 fails, while 6.2 and 10.0 pass. The group
            ' border is removed only when chrome is off and this condition holds.
            If Environment.OSVersion.Version >= New Version(6, 2) Then
                KryptonGroup1.StateCommon.Border.DrawBorders = PaletteDrawBorders.None
            End If
        End If
    End Sub

    Private Sub UpdateApplicationForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The text colour comes from the global palette active at load. The other two labels copy
        ' it so all three progress texts match.
        StatusLblSoftInfo.ProgressForeColor = KryptonManager.CurrentGlobalPalette.GetContentShortTextColor1(CType(45, PaletteContentStyle), CType(2, PaletteState))
        StatusLblCheckUpdt.ProgressForeColor = StatusLblSoftInfo.ProgressForeColor
        StatusLblDownload.ProgressForeColor = StatusLblSoftInfo.ProgressForeColor

        ' Create the update tool with the current version information of the product (normally the following)
        updateTool = New UpdateChecker(StaticInfos.PRODUCT_ID, StaticInfos.PRODUCT_PLATFORM, StaticInfos.PRODUCT_NAME, Options.Instance.BetaHash, Options.Instance.CheckUpdates = EnumCheckUpdates.RequestSent, Assembly.GetExecutingAssembly.GetName.Version)

        ' Initialize the file downloader
        downloader = New FileDownloader(BackgroundWorkerFileDownloader)
        ' The store picture and its label start hidden, so the store link click handler can only
        ' fire if something makes them visible again.
        PictureBoxStore.Visible = False
        KLblStore.Visible = False

        ' Sends one analytics event each time the form loads.
        Microsoft.AppCenter.Analytics.Analytics.TrackEvent("UpdateApplicationForm")
    End Sub

    Private Sub UpdateApplicationForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        ' Required for repaiting the form before the process ends
        Application.DoEvents()

        ' The version text is built synchronously, so the animation starts and stops at once and
        ' the label ends up marked Done.
        StatusLblSoftInfo.Status = KryptonStatusLabel.CurrentStatus.Doing
        StatusLblSoftInfo.StartAnimation()
        ' Appends to the label's design-time text instead of replacing it.
        StatusLblSoftInfo.Text += " : " & PublicFcts.GetFullVerboseTypedVersion()
        StatusLblSoftInfo.StopAnimation()
        StatusLblSoftInfo.Status = KryptonStatusLabel.CurrentStatus.Done
        StatusLblCheckUpdt.Visible = True
        StatusLblCheckUpdt.Status = KryptonStatusLabel.CurrentStatus.Doing
        StatusLblCheckUpdt.StartAnimation()
        ArrowCheck.Visible = True
        PictureBoxCheck.Visible = True

        ' Each taskbar call is guarded so that systems without taskbar progress support skip it.
        ' The indeterminate state set here is replaced on every completion path of the check.
        If TaskbarManager.IsPlatformSupported Then
            TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Indeterminate)
        End If

        ' The check runs off the UI thread. Its outcome comes back through
        ' BackgroundWorker_RunWorkerCompleted.
        BackgroundWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' If either worker is busy, the button only requests cancellation and leaves the form open.
    ''' The user must click again after that worker's completion handler has run.
    ''' </summary>
    Private Sub KBtnClose_Click(sender As Object, e As EventArgs) Handles KBtnClose.Click
        Dim mayClose As Boolean = True

        If BackgroundWorker.IsBusy Then
            BackgroundWorker.CancelAsync()
            mayClose = False
        End If

        If BackgroundWorkerFileDownloader.IsBusy Then
            BackgroundWorkerFileDownloader.CancelAsync()
            mayClose = False
        End If

        If Not mayClose Then
            KryptonMessageBox.Show("Please wait until the operation is cancelled !", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Close()
    End Sub

    Private Sub BackgroundWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker.DoWork
        ' CheckNewVersion gives the result. CheckWhatIsNew is called whatever that result is, and
        ' it fills WhatIsNew for the completion handler to show.
        Dim result As Boolean = updateTool.CheckNewVersion(False)
        updateTool.CheckWhatIsNew()
        e.[Result] = result
    End Sub

    Private Sub BackgroundWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker.RunWorkerCompleted

        ' There are three outcomes: a newer version exists, the check succeeded with no update, or
        ' anything else, which is treated as a failure and shows e.Error's message.
        If e.[Error] Is Nothing AndAlso e.[Result] = True Then

            If TaskbarManager.IsPlatformSupported Then
                TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress)
            End If

            ' The localized string is a format pattern whose {0} receives the new version. It is
            ' appended directly, while the no-update branch inserts " | " itself.
            StatusLblCheckUpdt.Text += String.Format(LangManager.Instance.GetString("NewVersionAvailable"), updateTool.NewDetailedVersionString)
            If updateTool.IsNewVersionBeta Then
                KLblBeta.Visible = True
            End If
            KryptonRichTextBoxWNew.Visible = True

            ' The release notes are loaded as RTF. A null or empty value shows the localized
            ' plain-text fallback instead.
            If String.IsNullOrEmpty(updateTool.WhatIsNew) Then
                KryptonRichTextBoxWNew.Text = LangManager.Instance.GetString("NoInfo")
            Else
                KryptonRichTextBoxWNew.Rtf = updateTool.WhatIsNew
            End If

            KryptonLblWhatNew.Visible = True
            KBtnDl.Visible = True
            StatusLblCheckUpdt.Status = KryptonStatusLabel.CurrentStatus.Done
        ElseIf e.[Error] Is Nothing AndAlso e.[Result] = False Then
            If TaskbarManager.IsPlatformSupported Then
                TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress)
            End If

            ' For example, a label reading "Checking" becomes "Checking | " followed by the
            ' localized no-update text.
            StatusLblCheckUpdt.Text = String.Format("{0} | {1}", StatusLblCheckUpdt.Text, LangManager.Instance.GetString("NoUpdatesAvailable"))
            StatusLblCheckUpdt.Status = KryptonStatusLabel.CurrentStatus.Done
        Else
            If TaskbarManager.IsPlatformSupported Then
                TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Error)
            End If

            StatusLblCheckUpdt.Status = KryptonStatusLabel.CurrentStatus.Failed
            StatusLblCheckUpdt.Text = String.Format("{0} | Failed ({1})", StatusLblCheckUpdt.Text, e.Error.Message)
        End If

        StatusLblCheckUpdt.StopAnimation()

    End Sub

    ''' <summary>
    ''' The download row is shown and animated before the folder dialog opens. Each way of leaving
    ''' the dialog either starts the download worker or hides the row again.
    ''' </summary>
    Private Sub KBtnDl_Click(sender As Object, e As EventArgs) Handles KBtnDl.Click

        StatusLblDownload.Text = LangManager.Instance.GetString("UpdateFormPreparingDownload")
        StatusLblDownload.Status = KryptonStatusLabel.CurrentStatus.Doing
        StatusLblDownload.StartAnimation()

        PictureBoxDl.Visible = True
        ArrowDl.Visible = True
        StatusLblDownload.Visible = True

        ' Ask user for location
        Dim diag As New FolderBrowserDialog()

        If diag.ShowDialog() = DialogResult.OK Then
            ' The target is built by joining the chosen folder, a backslash and the installer
            ' name. An existing file there needs confirmation before it is deleted.
            If File.Exists(diag.SelectedPath & "\" & updateTool.InstallerName()) Then
                ' Only Yes goes on. No and Cancel both abort and hide the download row.
                If KryptonMessageBox.Show(LangManager.Instance.GetString("UpdateFormDlAlreadyExists"), LangManager.Instance.GetString("Confirmation"), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Try
                        ' If the delete throws, the catch marks the download as failed and the
                        ' worker is never started.
                        File.Delete(diag.SelectedPath & "\" & updateTool.InstallerName())
                        ProgressBarDownload.Visible = True
                        KryptonLblDlSpeed.Visible = True
                        KBtnCancelDownload.Visible = True
                        KBtnDl.Enabled = False
                        If TaskbarManager.IsPlatformSupported Then
                            TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Normal)
                        End If
                        ' Index 0 is the installer source path and index 1 is the destination
                        ' folder. DoWork unpacks them in that order.
                        BackgroundWorkerFileDownloader.RunWorkerAsync(New Object() {updateTool.SetupInstallerPath(), diag.SelectedPath})
                    Catch ex As Exception
                        StatusLblDownload.StopAnimation()
                        StatusLblDownload.Status = KryptonStatusLabel.CurrentStatus.Failed
                        StatusLblDownload.Text = String.Format("{0} : {1}", LangManager.Instance.GetString("DownloadFailed"), ex.Message)
                        PictureBoxDl.Visible = False
                        ArrowDl.Visible = False
                        If TaskbarManager.IsPlatformSupported Then
                            TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Error)
                        End If
                    End Try
                Else
                    StatusLblDownload.StopAnimation()
                    StatusLblDownload.Status = KryptonStatusLabel.CurrentStatus.Aborted
                    StatusLblDownload.Visible = False
                    PictureBoxDl.Visible = False
                    ArrowDl.Visible = False
                    Exit Sub
                End If
            Else
                ' This is the same start sequence as the overwrite branch, used when no file is in
                ' the way.
                ProgressBarDownload.Visible = True
                KryptonLblDlSpeed.Visible = True
                KBtnCancelDownload.Visible = True
                KBtnDl.Enabled = False
                If TaskbarManager.IsPlatformSupported Then
                    TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Normal)
                End If
                BackgroundWorkerFileDownloader.RunWorkerAsync(New Object() {updateTool.SetupInstallerPath(), diag.SelectedPath})
            End If
        Else
            StatusLblDownload.StopAnimation()
            StatusLblDownload.Status = KryptonStatusLabel.CurrentStatus.Aborted
            StatusLblDownload.Visible = False
            PictureBoxDl.Visible = False
            ArrowDl.Visible = False
        End If

    End Sub

    Private Sub BackgroundWorkerFileDownloader_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorkerFileDownloader.DoWork

        Dim arguments As Object() = DirectCast(e.Argument, Object())

        ' Runs on the worker thread. Cancellation is checked only after Download returns, and then
        ' e.Cancel is set so the completion handler sees Cancelled.
        downloader.Download(arguments(0), arguments(1))

        If BackgroundWorkerFileDownloader.CancellationPending Then
            e.Cancel = True
        End If

    End Sub

    Private Sub BackgroundWorkerFileDownloader_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BackgroundWorkerFileDownloader.ProgressChanged
        ' The percentage feeds the progress bar and the taskbar, where it is shown out of 100.
        ProgressBarDownload.Value = e.ProgressPercentage

        If TaskbarManager.IsPlatformSupported Then
            TaskbarManager.Instance.SetProgressValue(e.ProgressPercentage, 100)
        End If

        ' UserState arrives either as ready-made text or as DownloadEventArgs holding the sizes
        ' and speed, which are formatted here.
        If TypeOf e.UserState Is String Then
            StatusLblDownload.Text = LangManager.Instance.GetString("UpdateFormDownloading")
            KryptonLblDlSpeed.Text = CStr(e.UserState)
        Else
            ' Dirty cos no progress state
            Dim args = DirectCast(e.UserState, DownloadEventArgs)
            ' CLng rounds the speed half to even before formatting, so 1536.5 bytes per second
            ' becomes 1536 while 1537.5 becomes 1538.
            KryptonLblDlSpeed.Text = String.Format(LangManager.Instance.GetString("UpdateFormDownloadingProgress"), FileDownloader.FormatSizeDecimal(args.CurrentFileSize, 2), FileDownloader.FormatSizeDecimal(args.TotalFileSize, 2), e.ProgressPercentage.ToString) + String.Format(" - {0}/s", FileDownloader.FormatSizeDecimal(CLng(args.Speed), 0))
        End If
    End Sub

    Private Sub BackgroundWorkerFileDownloader_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorkerFileDownloader.RunWorkerCompleted

        StatusLblDownload.StopAnimation()

        ' A cancelled run re-enables the download button. A successful run keeps it disabled and
        ' shows the link that starts the installer. A failed run re-enables it for a retry.
        If e.Cancelled Then
            StatusLblDownload.Status = KryptonStatusLabel.CurrentStatus.Aborted
            StatusLblDownload.Text = LangManager.Instance.GetString("DownloadCancelled")
            ProgressBarDownload.Visible = False
            KryptonLblDlSpeed.Visible = False
            KBtnCancelDownload.Visible = False
            KBtnDl.Enabled = True
            If TaskbarManager.IsPlatformSupported Then
                TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress)
            End If
        Else

            If e.[Error] Is Nothing Then
                StatusLblDownload.Status = KryptonStatusLabel.CurrentStatus.Done
                StatusLblDownload.Text = String.Format("{0} !", LangManager.Instance.GetString("DownloadCompleted"))
                ArrowNewSoft.Visible = True
                PictureBoxNewSoft.Visible = True
                ProgressBarDownload.Visible = False
                KryptonLblDlSpeed.Visible = False
                KBtnCancelDownload.Visible = False
                KLblDlComplete.Visible = True
                KBtnDl.Enabled = False
                If TaskbarManager.IsPlatformSupported Then
                    TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress)
                End If
            Else
                StatusLblDownload.Status = KryptonStatusLabel.CurrentStatus.Failed
                ProgressBarDownload.Visible = False
                KryptonLblDlSpeed.Visible = False
                KBtnCancelDownload.Visible = False
                KBtnDl.Enabled = True
                StatusLblDownload.Text = String.Format("{0} : {1}", LangManager.Instance.GetString("DownloadFailed"), e.Error.Message)
                If TaskbarManager.IsPlatformSupported Then
                    TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Error)
                End If
            End If

        End If

    End Sub

    Private Sub KLblDlComplete_LinkClicked(sender As Object, e As EventArgs) Handles KLblDlComplete.Click
        Try
            ' Application.Exit runs only if the downloaded file started without throwing.
            ' Otherwise the error is shown and the app stays open.
            Process.Start(downloader.DownloadingTo)
            Application.Exit()
        Catch ex As Exception
            KryptonMessageBox.Show(ex.Message, LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub KBtnCancelDownload_Click(sender As Object, e As EventArgs) Handles KBtnCancelDownload.Click
        ' Only requests cancellation. The UI is reset later by the download worker's completion
        ' handler.
        BackgroundWorkerFileDownloader.CancelAsync()
    End Sub

    Private Sub KryptonRichTextBoxWNew_LinkClicked(sender As Object, e As LinkClickedEventArgs) Handles KryptonRichTextBoxWNew.LinkClicked
        ' Links in the release notes open through the shell with whatever handler the system
        ' registers for them.
        Process.Start(e.LinkText)
    End Sub

    Private Sub UpdateApplicationForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Clears the taskbar state so the taskbar button stops showing progress or an error after
        ' this form closes.
        If TaskbarManager.IsPlatformSupported Then
            TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress)
        End If
    End Sub

    Private Sub PictureBoxStore_Click(sender As Object, e As EventArgs) Handles PictureBoxStore.Click
        Process.Start("ms-windows-store://pdp/?productid=YOUR_STORE_PRODUCT_ID")
    End Sub

    Private Sub UpdateApplicationForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Setting DialogResult closes a form shown with ShowDialog without going through the close
        ' button's busy-worker check.
        If (e.KeyCode = Keys.Escape) Then DialogResult = DialogResult.Cancel
    End Sub
End Class
