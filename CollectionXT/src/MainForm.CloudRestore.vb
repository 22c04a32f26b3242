' Restores the application's data from a backup archive kept in the app folder of the user's
' OneDrive. The click handler shows a waiting form and sets the taskbar progress. It prepares an
' empty temporary folder, signs in or reuses the saved refresh token, downloads "backup.zip" there
' and passes it to RestoreBackup. The temporary folder is then deleted. PlatformGuidComparer
' matches platforms by their remote GUID.
Imports CollectionXT.Data
Imports ComponentFactory.Krypton.Toolkit
Imports KoenZomers.OneDrive.Api
Imports KoenZomers.OneDrive.Api.Entities
Imports log4net.Core
Imports Microsoft.WindowsAPICodePack.Taskbar

Partial Public Class MainForm
    Inherits KryptonForm

    ''' <summary>
    ''' The taskbar state is paused while a sign-in dialog waits on the user and set back to
    ''' indeterminate afterwards.
    ''' </summary>
    Private Async Sub KCTxRestoreItemOneDrive_Click(sender As Object, e As EventArgs) Handles KCTxRestoreItemOneDrive.Click

        waitForm = New WaitingForm
        If TaskbarManager.IsPlatformSupported Then TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Indeterminate)
        waitForm.Show()
        waitForm.BringToFront()

        Dim tmpBackupFolder As String = PublicFcts.GetApplicationDataFolder() + "TmpBackup2\"

        ' The temporary folder is deleted and recreated so each restore starts from an empty
        ' folder, with no archive left over from an earlier run.
        If IO.Directory.Exists(tmpBackupFolder) Then
            IO.Directory.Delete(tmpBackupFolder, True)
        End If

        IO.Directory.CreateDirectory(tmpBackupFolder)

        Dim oneDriveApi As OneDriveGraphApi = New OneDriveGraphApi("YOUR_ONEDRIVE_CLIENT_ID")
        ' Try to access to OneDrive
        If (String.IsNullOrEmpty(Options.Instance.OneDriveRefreshToken) OrElse DateTime.Now > Options.Instance.OneDriveTokenValidDate) Then
            ' A sign-in dialog is shown before authenticating when no refresh token is stored or
            ' its validity date has passed.
            If TaskbarManager.IsPlatformSupported Then TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Paused)
            Dim oneDrivBrowser As OneDriveWebBrowser = New OneDriveWebBrowser(oneDriveApi.GetAuthenticationUri(), oneDriveApi)
            oneDrivBrowser.ShowDialog()
            oneDrivBrowser.Close()
            If TaskbarManager.IsPlatformSupported Then TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Indeterminate)
        End If
        Try
            ' Authenticate using the refresh token which has been saved on disk or just obtained in this session
            Await oneDriveApi.AuthenticateUsingRefreshToken(Options.Instance.OneDriveRefreshToken)
        Catch tokenRetrievalFailed As Exceptions.TokenRetrievalFailedException
            ' We weren't able to get a new token, ask the user to sign in again.
            If TaskbarManager.IsPlatformSupported Then TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Paused)
            ' After this second sign-in the download is not retried in this call; whether it goes
            ' ahead depends only on the access-token check below.
            KryptonMessageBox.Show("The OneDrive key token is expired you must re-authenticate and relaunch the operation", "Wraning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Dim oneDrivBrowser As OneDriveWebBrowser = New OneDriveWebBrowser(oneDriveApi.GetAuthenticationUri(), oneDriveApi)
            oneDrivBrowser.ShowDialog()
            oneDrivBrowser.Close()
            If TaskbarManager.IsPlatformSupported Then TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Indeterminate)
        End Try

        ' Without an access token nothing is downloaded; the error is logged, shown, and the
        ' taskbar is set to the error state.
        If oneDriveApi.AccessToken IsNot Nothing Then
            Try
                ' Get access to DeviceFiles OneDrive
                Dim oneDriveFolder As OneDriveItemCollection = Await oneDriveApi.GetAppFolderChildren()
                Dim success As Boolean = False
                ' Only the first item named exactly "backup.zip" is used, since the match is
                ' case-sensitive. The loop stops once that file is downloaded.
                For Each element As OneDriveItem In oneDriveFolder.Collection
                    If element.Name.Equals("backup.zip") Then
                        Await oneDriveApi.DownloadItemAndSaveAs(element, tmpBackupFolder + "\backup.zip")
                        success = True
                        Exit For
                    End If
                Next
                If success Then
                    RestoreBackup(tmpBackupFolder + "\backup.zip")
                    ' A failure to remove the temporary folder after a restore is shown in the
                    ' crash form. It does not undo the restore.
                    Try
                        IO.Directory.Delete(tmpBackupFolder, True)
                    Catch ex As Exception
                        Dim crash As New CrashForm(ex, True) : crash.ShowDialog() : crash.Close()
                    End Try
                Else
                    Logging.Instance.Log("Backup not found in OneDrive !", Level.Error, Nothing)
                    KryptonMessageBox.Show(LangManager.Instance.GetString("RestoreSaveOneDriveNotFound"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Catch ex As Exception
                ' Any failure while listing, downloading or restoring removes the temporary folder
                ' before the crash form is shown.
                IO.Directory.Delete(tmpBackupFolder, True)
                Dim crash As New CrashForm(ex, True) : crash.ShowDialog() : crash.Close()
            End Try
        Else
            If TaskbarManager.IsPlatformSupported Then TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Error)
            Logging.Instance.Log("No access token retrieved from OneDrive !", Level.Error, Nothing)
            KryptonMessageBox.Show(LangManager.Instance.GetString("OneDriveNoAccessToken"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' The waiting form is closed on every path that reaches here, including after handled
        ' errors.
        waitForm.Close()
        waitForm.Dispose()

        If TaskbarManager.IsPlatformSupported Then TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress)
    End Sub

End Class

''' <summary>
''' Two platforms are equal only when both have a non-empty RemoteGuid and the GUIDs match. A
''' platform with an empty GUID never equals anything, not even itself.
''' </summary>
Friend Class PlatformGuidComparer
    Implements IEqualityComparer(Of Platform)

    Public Overloads Function Equals(ByVal a As Platform, ByVal b As Platform) As Boolean Implements IEqualityComparer(Of Platform).Equals
        ' Each comparison writes both GUIDs and the result to the console.
        Console.WriteLine(a.RemoteGuid.ToString + " " + b.RemoteGuid.ToString + " " + a.RemoteGuid.Equals(b.RemoteGuid).ToString)
        If a.RemoteGuid = Guid.Empty Or b.RemoteGuid = Guid.Empty Then
            Return False
        End If
        Return a.RemoteGuid.Equals(b.RemoteGuid)
    End Function

    ''' <summary>
    ''' The hash uses the same GUID as Equals, so platforms that compare equal always get the same
    ''' hash.
    ''' </summary>
    Public Overloads Function GetHashCode(ByVal user As Platform) As Integer Implements IEqualityComparer(Of Platform).GetHashCode
        Return user.RemoteGuid.GetHashCode()
    End Function
End Class
