Imports System.ComponentModel
Imports Microsoft.AppCenter.Analytics
Imports Microsoft.WindowsAPICodePack.Taskbar

Public Class DatabaseForm
    Dim waitForm As WaitingForm
    Dim thumbsWaitForm As WaitingForm

    ''' <summary>
    ''' Collects follow-up actions while the form is open, and is created afresh on each Load. The
    ''' thumbnail rebuild adds RELOADIMAGEVIEW to it at most once.
    ''' </summary>
    Public DatabaseActions As List(Of ActionsAfterFormClosed)

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AllowFormChrome = Options.Instance.UseFormChrome
        If (Not AllowFormChrome) AndAlso Environment.OSVersion.Version >= New Version(6, 2) Then 'Windows >=8, form without chrome
            KryptonGroup1.StateCommon.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.None
        End If
    End Sub

    Private Sub DatabaseForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim fi = New IO.FileInfo(GetDatabaseFilePath)
        ' Load appends values to the designer's label captions instead of replacing them, so it
        ' must run only once per form instance.
        KryptonLabel2.Text &= " " & FormatSize(fi.Length)
        KryptonLabel3.Text &= " " & DatabaseWrapper.Instance(EnumCollectionType.Game).Connection.ServerVersion
        UpdateCompactedDate()

        Using command = New Microsoft.Data.Sqlite.SqliteCommand()
            command.CommandText = "PRAGMA user_version;"
            command.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            KLblDBUserVersion.Text &= command.ExecuteScalar().ToString()
        End Using

        DatabaseActions = New List(Of ActionsAfterFormClosed)

        Dim imagefiles = DirSize(New IO.DirectoryInfo(GetCoversFolder()), ".png")
        Dim thumbs = DirSize(New IO.DirectoryInfo(GetCoversFolder()), ".thumb")
        KLblCovers.Text &= String.Format(LangManager.Instance.GetString("DatabaseFormImages"), imagefiles.Item1.ToString(), FormatSize(imagefiles.Item2), thumbs.Item1.ToString(), FormatSize(thumbs.Item2))

        Analytics.TrackEvent("DataBaseForm")
    End Sub

    ''' <summary>
    ''' Totals only the files directly inside the folder, because GetFiles is called without
    ''' searching subfolders. An empty ext counts every file; otherwise the Extension must equal ext
    ''' exactly, dot included and case-sensitive. For example, two files of 100 and 50 bytes that
    ''' match give (2, 150).
    ''' </summary>
    Private Function DirSize(d As IO.DirectoryInfo, Optional ext As String = "") As Tuple(Of Integer, Long)
        Dim size As Long = 0
        Dim count As Integer = 0
        ' Add file sizes.
        Dim fis() As IO.FileInfo = d.GetFiles()
        For Each fi As IO.FileInfo In fis
            If String.IsNullOrEmpty(ext) Or (Not String.IsNullOrEmpty(ext) AndAlso fi.Extension = ext) Then
                size += fi.Length
                count += 1
            End If
        Next fi
        Return New Tuple(Of Integer, Long)(count, size)
    End Function

    Private Sub UpdateCompactedDate()
        ' The option holds a DateTime serialized with ToBinary. A value that decodes to MinValue
        ' is treated as "never compacted".
        Dim lastdate As DateTime = DateTime.FromBinary(Options.Instance.LastDBCompactedDate)
        If lastdate.Equals(DateTime.MinValue) Then
            KLabelLastCompactedDate.Text = String.Format("{0} : {1}", LangManager.Instance.GetString("LastCompressionDate"), LangManager.Instance.GetString("Lang"))
            KLabelLastCompactedDate.Values.Image = My.Resources._error
        Else
            KLabelLastCompactedDate.Text = String.Format("{0} : {1}", LangManager.Instance.GetString("LastCompressionDate"), lastdate.ToString)
            ' Icon bands by calendar date: within the last 6 days is ok, 7 to 13 days ago is a
            ' warning, and older is an error. For example, a compaction 10 days ago fails the
            ' first test (10 > 7) but passes the second, so it shows the warning icon.
            If (lastdate.Date > DateTime.Now.AddDays(-7).Date) Then
                KLabelLastCompactedDate.Values.Image = My.Resources.ok
            ElseIf (lastdate.Date > DateTime.Now.AddDays(-14).Date) Then
                KLabelLastCompactedDate.Values.Image = My.Resources.sign_warning
            Else
                KLabelLastCompactedDate.Values.Image = My.Resources._error
            End If
        End If
    End Sub

    Private Sub KBtnCompress_Click(sender As Object, e As EventArgs) Handles KBtnCompress.Click
        ' The wait form is modeless, so the button can be clicked again while a compaction runs.
        If BackgroundWorkerCompact.IsBusy Then Return
        waitForm = New WaitingForm()

        ' The wait form is shown only after the worker has started. Each worker has its own wait
        ' form field, which its completed handler closes.
        BackgroundWorkerCompact.RunWorkerAsync()
        waitForm.Show()
        waitForm.BringToFront()
    End Sub

    Private Sub KBtnClose_Click(sender As Object, e As EventArgs) Handles KBtnClose.Click
        Close()
    End Sub

    Private Sub BackgroundWorkerCompact_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerCompact.DoWork
        ' Runs VACUUM on the worker thread. If it throws, the date below is not saved, and the
        ' exception goes to the completed event instead of the UI.
        Using command = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection.CreateCommand()
            command.CommandText = "vacuum;"
            command.ExecuteNonQuery()
        End Using

        Options.Instance.LastDBCompactedDate = DateTime.Now.ToBinary
        Options.Instance.Save()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread even if DoWork failed, so the size and date are re-read and the wait
    ''' form is always closed.
    ''' </summary>
    Private Sub BackgroundWorkerCompact_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerCompact.RunWorkerCompleted
        Dim fi = New IO.FileInfo(GetDatabaseFilePath)
        ' Rewrites the whole caption here, unlike Load, which appends to the designer text.
        KryptonLabel2.Text = String.Format("{0} : {1}", LangManager.Instance.GetString("Size"), FormatSize(fi.Length))
        UpdateCompactedDate()

        waitForm.Close()
        waitForm.Dispose()
    End Sub

    Private Sub KBtnExplore_Click(sender As Object, e As EventArgs) Handles KBtnExplore.Click
        Process.Start("explorer.exe", GetApplicationDataFolder)
    End Sub

    Private Sub KBtnBackup_Click(sender As Object, e As EventArgs) Handles KBtnBackup.Click
        Dim bakForm = New BackupForm()
        bakForm.ShowDialog()
        bakForm.Dispose()
    End Sub

    Private Sub KBtnRestore_Click(sender As Object, e As EventArgs) Handles KBtnRestore.Click
    End Sub

    Private Sub KBtnRebuildThumbnails_Click(sender As Object, e As EventArgs) Handles KBtnRebuildThumbnails.Click
        If BackgroundWorkerThumbs.IsBusy Then Return
        thumbsWaitForm = New WaitingForm()
        ' The taskbar indeterminate progress is only set where supported, and the completed
        ' handler resets it.
        If TaskbarManager.IsPlatformSupported Then
            TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Indeterminate)
        End If

        BackgroundWorkerThumbs.RunWorkerAsync()
        thumbsWaitForm.Show()
        thumbsWaitForm.BringToFront()
    End Sub

    Private Sub BackgroundWorkerThumbs_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorkerThumbs.DoWork
        RebuildThumbnails()
    End Sub

    Private Sub BackgroundWorkerThumbs_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorkerThumbs.RunWorkerCompleted
        If (Not DatabaseActions.Contains(ActionsAfterFormClosed.RELOADIMAGEVIEW)) Then DatabaseActions.Add(ActionsAfterFormClosed.RELOADIMAGEVIEW)

        If TaskbarManager.IsPlatformSupported Then
            TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress)
        End If

        thumbsWaitForm.Close()
        thumbsWaitForm.Dispose()
    End Sub

    Private Sub DatabaseForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Setting DialogResult closes a form shown modally and reports Cancel to the caller.
            DialogResult = DialogResult.Cancel
        End If
    End Sub
End Class
