' Pulls a user's game library from Steam or Xbox, lists each title in a grid as an add or an
' update against the local collection, then writes the chosen rows into the collection with
' details from a game information provider. ProcessScheduler is the single entry point for work:
' it reads nextOperation, runs either GetGamesAsync (fetch and classify) or RefreshGamesAsync
' (search, merge, save), and restores the Start button afterwards. A successful fetch sets
' nextOperation to AddOrRefreshGames, so the next Start click processes the grid. Each row's Tag
' carries the CollectionXTImportGame that the filters and the refresh read. tasksInProgress and
' the "abort" tag on the process button are state shared by the button, the grid and the source
' toggle, and apiXbox must be filled by an Xbox fetch before Xbox rows are refreshed.
Imports CollectionXT.Data
Imports CollectionXT.Parsers.Common
Imports CollectionXT.Parsers.Providers
Imports CollectionXT.Parsers.Steam
Imports JDHSoftware.Krypton.Toolkit.KryptonHeaderForm
Imports KoenZomers.OneDrive.Api
Imports log4net.Core
Imports MRG.Controls.UI
Imports System.IO.Compression
Imports System.Threading

Public Class ImportForm
  ''' <summary>
  ''' Starts at -1 and is raised by AddRow once per added row, so after the first row it is 0.
  ''' </summary>
  Private m_lastRowIndex As Integer
  ''' <summary>
  ''' Status icons for the grid's first column, turned into images by DataGridImage; NotConcerned
  ''' maps to no image and makes ReportProgress leave the cell as it is.
  ''' </summary>
  Private Enum DataGridImg
    [Error]
    Success
    Warning
    Progress
    Debug
    Info
    Wait
    NotConcerned
  End Enum
  ''' <summary>
  ''' Steps the form can run next. ProcessScheduler dispatches on four of them: the two fetches,
  ''' AddOrRefreshGames for every row, and AddOrRefreshSpecificGames for the selected rows only.
  ''' </summary>
  Private Enum SyncOperation
    GetSteamGames
    GetXboxOneGames
    GetXbox360Games
    AddOrRefreshGames
    LogText
    Abort
    AddOrRefreshSpecificGames
  End Enum
  ''' <summary>
  ''' Tag found or created by CreateSteamTag before a Steam fetch when tagging is on, then added to
  ''' each imported or updated Steam game.
  ''' </summary>
  Private SteamTag As Tag
  ''' <summary>
  ''' What ProcessScheduler runs next. A fetch sets it to AddOrRefreshGames on success and leaves it
  ''' at the fetch step on failure, so the next Start click retries the fetch.
  ''' </summary>
  Private nextOperation As SyncOperation
  ''' <summary>
  ''' Set once any refresh starts, so closing the form reports DialogResult.Yes.
  ''' </summary>
  Private somethingHasSynced As Boolean
  ''' <summary>
  ''' Import source settings, replaced from Options when the user switches source. On the Steam path
  ''' they are cast to SteamImportParameters, so they must match the chosen service.
  ''' </summary>
  Private m_ImportParameters As ImportParameters
  ''' <summary>
  ''' Created afresh for each refresh run; the process button cancels it while in abort mode.
  ''' </summary>
  Private cts As CancellationTokenSource
  ''' <summary>
  ''' True from the start to the end of ProcessScheduler; while set, it blocks source switching and
  ''' grid clicks.
  ''' </summary>
  Private tasksInProgress As Boolean
  ''' <summary>
  ''' Stays False until the first fetch triggered by Shown finishes, so the source toggle's change
  ''' event, raised when Shown checks a button, neither resets the grid nor opens a wizard.
  ''' </summary>
  Private isFormShown As Boolean

  Public Sub New(ByVal import As ImportParameters)

    ' Cet appel est requis par le concepteur.
    InitializeComponent()
    m_ImportParameters = import
    m_lastRowIndex = -1
    somethingHasSynced = False
    KLblStatus.Text = ""
    tasksInProgress = False
    isFormShown = False
    ' Ajouter une initialisation quelconque apr√®s l'appel InitializeComponent().
    Me.AllowFormChrome = Options.Instance.UseFormChrome
    ' Version 6.2 is Windows 8; on it and later, when form chrome is off, the group's borders are
    ' switched off.
    If Not Me.AllowFormChrome AndAlso Environment.OSVersion.Version >= New Version(6, 2) Then
      Me.KryptonGroup1.StateCommon.Border.DrawBorders = 0
    End If

  End Sub

  Private Sub ImportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    ' The log page is docked at the bottom of the workspace; FindKryptonPageLog later finds it by
    ' its unique name, and AddLine depends on that.
    Dim workspace As ComponentFactory.Krypton.Docking.KryptonDockingWorkspace = dockingManager.ManageWorkspace("Workspace", KryptonDockableWorkspace1)
    dockingManager.ManageControl("Control", KryptonPanel1, workspace)
    dockingManager.ManageFloating("Floating", Me)
    dockingManager.AddDockspace("Control", ComponentFactory.Krypton.Docking.DockingEdge.Bottom, New ComponentFactory.Krypton.Navigator.KryptonPage() {New KryptonPageImportLog()})

    ' Stays disabled until the first fetch started in Shown completes.
    KBtnProcess.Enabled = False

    LoadingCircle1.Color = ComponentFactory.Krypton.Toolkit.KryptonManager.CurrentGlobalPalette.GetBorderColor1(CType(46, ComponentFactory.Krypton.Toolkit.PaletteBorderStyle), ComponentFactory.Krypton.Toolkit.PaletteState.Normal)
    LoadingCircle1.NumberSpoke = 36
    LoadingCircle1.SpokeThickness = 1
    LoadingCircle1.InnerCircleRadius = 6
    LoadingCircle1.OuterCircleRadius = 7
    LoadingCircle1.RotationSpeed = 20
    ' Hidden until UpdateLoadingCircleAndText turns it on for a running step.
    LoadingCircle1.Visible = False

  End Sub

  ''' <summary>
  ''' Reuses a tag named "Steam", else one named "steam", and creates a gray "Steam" tag only when
  ''' neither exists, so repeated imports don't add more tags.
  ''' </summary>
  Private Sub CreateSteamTag()
    Logging.Instance.Log("Create Steam tag", Level.Info, Nothing)
    UpdateLoadingCircleAndText(True, LangManager.Instance.GetString("ImportCreateSteamTag"))
    Dim find As Tag = DataManager.Instance.GetTag("Steam")
    If find IsNot Nothing Then
      SteamTag = find
    Else
      Dim foundSteamTag As Tag = DataManager.Instance.GetTag("steam")
      If foundSteamTag IsNot Nothing Then
        SteamTag = foundSteamTag
      Else
        find = New Tag() With {.BackColor = Color.DarkGray, .ForeColor = Color.WhiteSmoke, .Name = "Steam"}
        DataManager.Instance.CreateTag(find)
        SteamTag = find
      End If
    End If
    AddLine(DateTime.Now.ToString + " - " + LangManager.Instance.GetString("ImportSteamTagConfigured"), Color.Black)
    UpdateLoadingCircleAndText(False, "")
  End Sub

  ''' <summary>
  ''' Only AddOrRefreshGames has an effect. It sets the taskbar progress to p out of 100, puts the
  ''' icon on the given row and makes it current unless img is NotConcerned, and writes any text to
  ''' the log with a timestamp. Other values of op fall through the Select.
  ''' </summary>
  Private Sub ReportProgress(ByVal op As SyncOperation, ByVal p As Integer, ByVal img As DataGridImg, ByVal rowIndex As Integer, ByVal text As String)
    Select Case op
      Case SyncOperation.AddOrRefreshGames
        If Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.IsPlatformSupported Then
          Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.Instance.SetProgressValue(p, 100)
        End If
        If img <> DataGridImg.NotConcerned Then
          ' rowIndex is read only here, so calls passing NotConcerned can give 0 without touching
          ' row 0.
          KryptonDataGridView1.Rows(rowIndex).Cells(0).Value = DataGridImage(img)
          KryptonDataGridView1.CurrentCell = KryptonDataGridView1.Rows(rowIndex).Cells(0)
        End If
        If text IsNot Nothing Then
          AddLine(DateTime.Now.ToString + " - " + text, Color.Black)
        End If
    End Select
  End Sub
  ''' <summary>
  ''' One switch for both the spinner and the status label; pass False with "" to clear both.
  ''' </summary>
  Private Sub UpdateLoadingCircleAndText(ByVal onoff As Boolean, ByVal text As String)
    LoadingCircle1.Active = onoff
    LoadingCircle1.Visible = onoff
    KLblStatus.Text = text
  End Sub
  ''' <summary>
  ''' Cells are filled in column order: status image, the row's label, then the localized texts for
  ''' the Ignore and Update buttons. The Tag holds the CollectionXTImportGame that the filters and
  ''' RefreshGamesAsync cast back.
  ''' </summary>
  Private Sub AddRow(ByVal img As DataGridImg, ByVal obj As String, ByVal msg As String, ByVal tag As Object)
    Dim r As New DataGridViewRow()
    r.CreateCells(KryptonDataGridView1, DataGridImage(img), obj, LangManager.Instance.GetString("Ignore"), LangManager.Instance.GetString("Update"))
    r.Tag = tag
    KryptonDataGridView1.Rows.Add(r)
    m_lastRowIndex += 1

  End Sub
  Private Function DataGridImage(ByVal img As DataGridImg) As System.Drawing.Image
    Select Case img
      Case DataGridImg.Error
        Return My.Resources._error
      Case DataGridImg.Success
        Return My.Resources.ok
      Case DataGridImg.Warning
        Return My.Resources.sign_warning
      Case DataGridImg.Progress
        Return My.Resources.gear
      Case DataGridImg.Debug
        Return My.Resources.bug_yellow_information
      Case DataGridImg.Info
        Return My.Resources.information2
      Case DataGridImg.Wait
        Return My.Resources.hourglass_16
      ' Covers NotConcerned, which has no icon.
      Case Else
        Return Nothing
    End Select
  End Function
  ''' <summary>
  ''' Writes to the docked log page; when that page can't be found, the line is dropped without
  ''' error.
  ''' </summary>
  Public Sub AddLine(ByVal text As String, ByVal color As System.Drawing.Color)
    Dim page As KryptonPageImportLog = FindKryptonPageLog()
    If page IsNot Nothing Then
      page.AddLine(text, color)
    End If
  End Sub
  Private Sub ImportForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    ' Once a refresh has run, this overrides any result set earlier, such as Cancel from Escape,
    ' so the form's caller sees Yes whenever the collection may have changed.
    If somethingHasSynced Then
      Me.DialogResult = DialogResult.Yes
    End If
  End Sub

  Private Sub KryptonDataGridView1_MouseClick(sender As Object, e As MouseEventArgs) Handles KryptonDataGridView1.MouseClick
    If e.Button = Windows.Forms.MouseButtons.Right Then
      KryptonContextMenuGrid.Show(KryptonDataGridView1)
    End If
  End Sub

  ''' <summary>
  ''' Same removal as pressing "." in the grid.
  ''' </summary>
  Private Sub KCtxGridRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles KCtxGridRemove.Click
    If KryptonDataGridView1.SelectedRows.Count > 0 Then
      For Each r As DataGridViewRow In KryptonDataGridView1.SelectedRows
        KryptonDataGridView1.Rows.RemoveAt(r.Index)
      Next
    End If
  End Sub

  ''' <summary>
  ''' The period key removes the selected rows, like the context menu's remove entry.
  ''' </summary>
  Private Sub KryptonDataGridView1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles KryptonDataGridView1.KeyPress
    If e.KeyChar = "."c Then
      If KryptonDataGridView1.SelectedRows.Count > 0 Then
        For Each r As DataGridViewRow In KryptonDataGridView1.SelectedRows
          KryptonDataGridView1.Rows.RemoveAt(r.Index)
        Next
      End If
    End If
  End Sub

  ''' <summary>
  ''' StarSize is set only for a non-empty value; otherwise the cell keeps its default sizing.
  ''' </summary>
  Private Function CreateCell(ByVal uniquename As String, ByVal starSize As String) As ComponentFactory.Krypton.Workspace.KryptonWorkspaceCell
    Dim cell As New ComponentFactory.Krypton.Workspace.KryptonWorkspaceCell()
    cell.UniqueName = uniquename
    If Not String.IsNullOrEmpty(starSize) Then
      cell.StarSize = starSize
    End If
    Return cell
  End Function

  ''' <summary>
  ''' Looks the page up by StaticInfos.PAGEIMPORTLOG in the docking manager and returns Nothing when
  ''' it isn't there.
  ''' </summary>
  Private Function FindKryptonPageLog() As KryptonPageImportLog
    Dim pageLog As ComponentFactory.Krypton.Navigator.KryptonPage = dockingManager.PageForUniqueName(StaticInfos.PAGEIMPORTLOG)
    If pageLog IsNot Nothing Then
      Return CType(pageLog, KryptonPageImportLog)
    Else
      Return Nothing
    End If
  End Function

  ''' <summary>
  ''' Shows or hides only rows classified ADD. RefreshGamesAsync skips hidden rows, so unchecking
  ''' this leaves new games out of the run. Every row's Tag must be a CollectionXTImportGame or the
  ''' cast fails.
  ''' </summary>
  Private Sub KCheckBoxAdd_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxAdd.CheckedChanged
    KryptonDataGridView1.SuspendLayout()
    For Each l As DataGridViewRow In KryptonDataGridView1.Rows
      If CType(l.Tag, CollectionXTImportGame).importType = EditAddType.ADD Then
        l.Visible = KCheckBoxAdd.Checked
      End If
    Next
    KryptonDataGridView1.ResumeLayout()
    KryptonDataGridView1.Refresh()
  End Sub

  ''' <summary>
  ''' Same as the add filter, for rows classified EDIT.
  ''' </summary>
  Private Sub KCheckBoxUpdate_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxUpdate.CheckedChanged
    KryptonDataGridView1.SuspendLayout()
    For Each l As DataGridViewRow In KryptonDataGridView1.Rows
      If CType(l.Tag, CollectionXTImportGame).importType = EditAddType.EDIT Then
        l.Visible = KCheckBoxUpdate.Checked
      End If
    Next
    KryptonDataGridView1.ResumeLayout()
    KryptonDataGridView1.Refresh()
  End Sub

  ''' <summary>
  ''' Switching source while idle clears the grid, resets the process button to Start and sets
  ''' nextOperation to the matching fetch; the user must click Start to run it. A wizard opens first
  ''' when the chosen service lacks its stored credentials or profile id.
  ''' </summary>
  Private Sub KryptonCheckSet1_CheckedButtonChanged(sender As Object, e As EventArgs) Handles KryptonCheckSet1.CheckedButtonChanged
    If isFormShown Then
      If tasksInProgress Then
        ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(LangManager.Instance.GetString("WarningRunningBgTasks"), LangManager.Instance.GetString("WarningRunningBgTasks"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Else
        UpdateLoadingCircleAndText(False, "")
        KryptonDataGridView1.Rows.Clear()
        KLblReadyImport.Visible = False
        KBtnProcess.Enabled = False
        KBtnProcess.Tag = Nothing
        KBtnProcess.Text = LangManager.Instance.GetString("Start")
        KBtnProcess.Values.Image = My.Resources.media_play_green_24
        If Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.IsPlatformSupported Then
          Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.Instance.SetProgressState(Microsoft.WindowsAPICodePack.Taskbar.TaskbarProgressBarState.NoProgress)
        End If

        If KCheckBtnXbox.Checked Then
          If String.IsNullOrEmpty(Options.Instance.XboxApi) OrElse String.IsNullOrEmpty(Options.Instance.XboxApiXuid) Then
            Dim frm As New ImportXboxWizard()
            frm.ShowDialog(Me)
            frm.Dispose()
          End If
          ' The parameters are read from Options after the wizard closes, so values it saved are
          ' used.
          m_ImportParameters = Options.Instance.XboxImportParameters
          nextOperation = SyncOperation.GetXboxOneGames
        ElseIf KCheckBtnSteam.Checked Then
          If String.IsNullOrEmpty(Options.Instance.SteamImportParameters.SteamProfileId) Then
            Dim frm As New ImportSteamWizard()
            frm.ShowDialog(Me)
            frm.Dispose()
          End If
          m_ImportParameters = Options.Instance.SteamImportParameters
          nextOperation = SyncOperation.GetSteamGames
        End If
        KBtnProcess.Enabled = True
      End If

    End If
  End Sub

  ''' <summary>
  ''' Setting DialogResult on a modal form closes it; FormClosing may still change the result to
  ''' Yes.
  ''' </summary>
  Private Sub ImportForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    If e.KeyCode = Keys.Escape Then
      Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End If
  End Sub
  ''' <summary>
  ''' Maps the requested service to a source button and fetch step, defaulting to a Steam fetch for
  ''' any other service, then runs that fetch at once. isFormShown is set only afterwards, so the
  ''' Checked changes made here don't trigger the source-switch handler's reset.
  ''' </summary>
  Private Async Sub ImportForm_ShownAsync(sender As Object, e As EventArgs) Handles MyBase.Shown
    If m_ImportParameters.ImportService = EnumGamesImportService.SteamAPI Then
      KCheckBtnSteam.Checked = True
      nextOperation = SyncOperation.GetSteamGames
    ElseIf m_ImportParameters.ImportService = EnumGamesImportService.XboxAPI Then
      KCheckBtnXbox.Checked = True
      nextOperation = SyncOperation.GetXboxOneGames
    Else
      nextOperation = SyncOperation.GetSteamGames
    End If
    Await ProcessScheduler()
    KBtnProcess.Enabled = True
    isFormShown = True
  End Sub

  ''' <summary>
  ''' Fetches the library for the given source, classifies each title, fills the grid and then sets
  ''' nextOperation to AddOrRefreshGames. On failure it logs the error, sets the taskbar to Error
  ''' and leaves nextOperation unchanged.
  ''' </summary>
  Private Async Function GetGamesAsync(ByVal op As SyncOperation) As Task
    Select Case op
      Case SyncOperation.GetXboxOneGames
        ' Both the API key and the user id are needed; without either, the fetch stops with a
        ' message box.
        If (String.IsNullOrEmpty(Options.Instance.XboxApi) Or String.IsNullOrEmpty(Options.Instance.XboxApiXuid)) Then
          ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(LangManager.Instance.GetString("ImportErrorConfigureXboxAPI"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
          Exit Select
        End If

        Try
          Dim count As Integer = 0
          Dim countUpdate As Integer = 0

          ' Kept in a field because RefreshGamesAsync reuses this client to read playtime stats
          ' for Xbox rows.
          apiXbox = New XboxAPIClient.XboxAPI(Options.Instance.XboxApi)
          Dim xreply As XboxAPIClient.Models.V2.XboxOneGames = Await apiXbox.XboxOneGames(Options.Instance.XboxApiXuid)

          For Each g As XboxAPIClient.Models.V2.XboxOneTitle In xreply.titles

            ' Relies on a conversion from the title to CollectionXTImportGame whose Game property
            ' keeps the source title, later cast back to read titleId.
            Dim game As CollectionXTImportGame = g
            ' A game already linked by title id is an update. Otherwise a game with the same name
            ' is also an update, and only an unknown name is an add. For example, an unlinked
            ' title whose name already exists in the collection counts toward countUpdate, not
            ' count.
            If DataManager.Instance.GetGameFromXbox(g.titleId) IsNot Nothing Then
              game.importType = EditAddType.EDIT
              countUpdate += 1
            Else
              If DataManager.Instance.GetGame(g.name) Is Nothing Then
                game.importType = EditAddType.ADD
                count += 1
              Else
                game.importType = EditAddType.EDIT
                countUpdate += 1
              End If
            End If
            ' The label is the name, the localized add or update word and the store id; every row
            ' starts with the Wait icon.
            AddRow(DataGridImg.Wait, game.Name & " (" & If(game.importType = EditAddType.ADD, LangManager.Instance.GetString("AddCommonName"), LangManager.Instance.GetString("UpdateCommonName")) & " - id: " & CType(game.Game, XboxAPIClient.Models.V2.XboxOneTitle).titleId.ToString() & ")", "", game)
          Next
          TableLayoutPanel1.Visible = True
          ' Each filter box is enabled and checked only when its category has rows, so an empty
          ' category can't be toggled.
          KCheckBoxAdd.Enabled = (count > 0)
          KCheckBoxUpdate.Enabled = (countUpdate > 0)
          KCheckBoxAdd.Checked = (count > 0)
          KCheckBoxUpdate.Checked = (countUpdate > 0)
          KLblReadyImport.Visible = True
          AddLine(DateTime.Now.ToString + " - " + String.Format(LangManager.Instance.GetString("ImportGamesRetrieved"), "Xbox"), Color.Black)
          nextOperation = SyncOperation.AddOrRefreshGames
        Catch ae As CollectionXT.Parsers.XboxApi.Exception.FreshLoginRequiredException
          AddLine(DateTime.Now.ToString + " - " + ae.Message, Color.Orange)
          If Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.IsPlatformSupported Then
            Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.Instance.SetProgressState(Microsoft.WindowsAPICodePack.Taskbar.TaskbarProgressBarState.Paused)
          End If
          If ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(LangManager.Instance.GetString("ImportXboxAPITokenRefresh"), LangManager.Instance.GetString("ImportXboxAPITokenRefreshTitle"), Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question) = DialogResult.Yes Then
            Process.Start("https://xboxapi.com/profile")
          End If
          If Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.IsPlatformSupported Then
            Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.Instance.SetProgressState(Microsoft.WindowsAPICodePack.Taskbar.TaskbarProgressBarState.Error)
          End If
        Catch ex As Exception
          If Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.IsPlatformSupported Then
            Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.Instance.SetProgressState(Microsoft.WindowsAPICodePack.Taskbar.TaskbarProgressBarState.Error)
          End If
          AddLine(DateTime.Now.ToString + " - " + ex.Message, Color.Red)
        End Try

      Case SyncOperation.GetSteamGames
        Dim gGames As IEnumerable(Of SteamGame)
        ' A failed fetch (network down, private profile) is logged as for Xbox, and the run ends.
        Try
          ' The profile id comes from the Steam parameters, so m_ImportParameters must be a
          ' SteamImportParameters here.
          gGames = Await (New SteamDB()).GetGamesAsync(CType(m_ImportParameters, SteamImportParameters).SteamProfileId)
        Catch ex As Exception
          If Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.IsPlatformSupported Then
            Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.Instance.SetProgressState(Microsoft.WindowsAPICodePack.Taskbar.TaskbarProgressBarState.Error)
          End If
          AddLine(DateTime.Now.ToString + " - " + ex.Message, Color.Red)
          Exit Select
        End Try
        Dim count As Integer = 0
        Dim countUpdate As Integer = 0

        For Each g As SteamGame In gGames
          Dim game As CollectionXTImportGame = g
          ' Same classification as for Xbox, keyed by AppID.
          If DataManager.Instance.GetGameFromSteam(g.AppID) IsNot Nothing Then
            game.importType = EditAddType.EDIT
            countUpdate += 1
          Else
            If DataManager.Instance.GetGame(g.Name) Is Nothing Then
              game.importType = EditAddType.ADD
              count += 1
            Else
              game.importType = EditAddType.EDIT
              countUpdate += 1
            End If
          End If
          AddRow(DataGridImg.Wait, game.Name & " (" & If(game.importType = EditAddType.ADD, LangManager.Instance.GetString("AddCommonName"), LangManager.Instance.GetString("UpdateCommonName")) & " - id: " & CType(game.Game, SteamGame).AppID.ToString() & ")", "", game)
        Next
        TableLayoutPanel1.Visible = True
        KCheckBoxAdd.Enabled = (count > 0)
        KCheckBoxUpdate.Enabled = (countUpdate > 0)
        KCheckBoxAdd.Checked = (count > 0)
        KCheckBoxUpdate.Checked = (countUpdate > 0)
        KLblReadyImport.Visible = True
        AddLine(DateTime.Now.ToString + " - " + String.Format(LangManager.Instance.GetString("ImportGamesRetrieved"), "Steam"), Color.Black)
        nextOperation = SyncOperation.AddOrRefreshGames

    End Select
  End Function

  Private apiXbox As XboxAPIClient.XboxAPI

  ''' <summary>
  ''' Walks the given rows and skips hidden ones. An ADD row is searched on the provider, filled
  ''' with its details and created. An EDIT row is looked up locally and gets only its store id,
  ''' playtime, Steam tag and purchase flag updated. Each row's error is caught so the loop
  ''' continues, and that row gets the Error icon.
  ''' </summary>
  Private Async Function RefreshGamesAsync(ByVal list As IEnumerable(Of DataGridViewRow), ByVal ct As CancellationToken) As Task
    somethingHasSynced = True
    Dim game As CollectionXTImportGame
    Dim selectedGame As Game = Nothing
    ' Hidden rows are counted too, and doneItems rises for every row, so skipped rows still
    ' advance the progress.
    Dim total As Integer = list.Count
    Dim doneItems As Integer = 0
    Dim currentPercent As Integer = 0

    For Each row As DataGridViewRow In list

      Try
        ' Cancellation is checked only at row boundaries and just before the search; a row already
        ' past that point is finished first.
        If (ct.IsCancellationRequested) Then
          ReportProgress(SyncOperation.LogText, currentPercent, DataGridImg.Warning, 0, String.Format(LangManager.Instance.GetString("ImportCancelled"), m_ImportParameters.Provider.ToString))
          Exit For
        End If
        If row.Visible Then
          game = row.Tag
          ReportProgress(SyncOperation.AddOrRefreshGames, currentPercent, DataGridImg.Progress, row.Index, String.Format(LangManager.Instance.GetString("ImportProcessing"), game.Name))

          Dim gForSearch As Game = game
          If game.importType = EditAddType.ADD Then
            selectedGame = gForSearch
            ReportProgress(SyncOperation.LogText, currentPercent, DataGridImg.Progress, 0, String.Format(LangManager.Instance.GetString("ImportSearchOn"), m_ImportParameters.Provider.ToString))
            If (ct.IsCancellationRequested) Then
              ReportProgress(SyncOperation.LogText, currentPercent, DataGridImg.Warning, 0, String.Format(LangManager.Instance.GetString("ImportCancelled"), m_ImportParameters.Provider.ToString))
              Exit For
            End If
            ' Waits 700 ms on a pool thread before each provider search, without blocking the UI
            ' thread.
            Await Task.Run(Sub()
                             Thread.Sleep(700)
                           End Sub)
            Dim foundGame As CollectionXTSearchGame = Nothing
            ' The search uses the platform name matching the source, "PC" for Steam and "Xbox One"
            ' for Xbox, and takes the first result. An empty result throws here, and the row is
            ' marked as an error.
            Select Case m_ImportParameters.ImportService
              Case EnumGamesImportService.SteamAPI
                Dim gamesFound As Tuple(Of IEnumerable(Of CollectionXTSearchGame), ApiKey) = Await CollectionXTSearch.GetGamesAsync(game.Name, "PC", m_ImportParameters.Provider, Options.Instance.GetApiKey(m_ImportParameters.Provider), PublicFcts.GetLongVersion, PublicFcts.GetCacheFile(m_ImportParameters.Provider))
                ' Any key change returned by the search is saved back to Options before the next
                ' call uses GetApiKey again.
                Options.Instance.UpdateApiKeyIfNeeded(m_ImportParameters.Provider, gamesFound.Item2)
                foundGame = gamesFound.Item1(0)
              Case EnumGamesImportService.XboxAPI
                Dim gamesFound As Tuple(Of IEnumerable(Of CollectionXTSearchGame), ApiKey) = Await CollectionXTSearch.GetGamesAsync(game.Name, "Xbox One", m_ImportParameters.Provider, Options.Instance.GetApiKey(m_ImportParameters.Provider), PublicFcts.GetLongVersion, PublicFcts.GetCacheFile(m_ImportParameters.Provider))
                Options.Instance.UpdateApiKeyIfNeeded(m_ImportParameters.Provider, gamesFound.Item2)
                foundGame = gamesFound.Item1(0)
            End Select
            ' A second call fetches full details for the chosen result's id and platform.
            Dim searchedgame As Tuple(Of CollectionXTSearchGame, ApiKey) = Await CollectionXTSearch.GetGameAsync(foundGame.Id, m_ImportParameters.Provider, Options.Instance.GetApiKey(m_ImportParameters.Provider), PublicFcts.GetLongVersion, foundGame.Platform, foundGame.PlatformID)
            Options.Instance.UpdateApiKeyIfNeeded(m_ImportParameters.Provider, searchedgame.Item2)
            foundGame = CType(searchedgame.Item1, CollectionXTSearchGame)
            If foundGame Is Nothing Then
              Throw New Exception("No game found")
            Else
              ReportProgress(SyncOperation.AddOrRefreshGames, currentPercent, DataGridImg.NotConcerned, 0, LangManager.Instance.GetString("ImportGameInfoFound"))
              selectedGame.Name = foundGame.Name
              selectedGame.ReleaseDate = foundGame.ReleaseDate
              selectedGame.Description = If(foundGame.Description, String.Empty)
              selectedGame.IsPurchased = True
              selectedGame.IdPlatform = m_ImportParameters.IdPlatform
              selectedGame.PublisherText = foundGame.Publisher
              ' ExistsPublisher returns -1 when there is no match; then a new publisher is created
              ' and its Id is stored. An empty publisher name sets IdPublisher to -1.
              If Not String.IsNullOrEmpty(selectedGame.PublisherText) Then
                Dim idPub As Integer = DataManager.Instance.ExistsPublisher(New Publisher(selectedGame.PublisherText))
                If idPub = -1 Then
                  Dim found As New Publisher(selectedGame.PublisherText)
                  DataManager.Instance.CreatePublisher(found)
                  selectedGame.IdPublisher = found.Id
                Else
                  selectedGame.IdPublisher = idPub
                End If
              Else
                selectedGame.IdPublisher = -1
              End If
              selectedGame.DeveloperText = foundGame.Developer
              ' Same lookup-or-create rule as for the publisher.
              If Not String.IsNullOrEmpty(selectedGame.DeveloperText) Then
                Dim idDev As Integer = DataManager.Instance.ExistsDeveloper(New Developer(selectedGame.DeveloperText))
                If idDev = -1 Then
                  Dim found As New Developer(selectedGame.DeveloperText)
                  DataManager.Instance.CreateDeveloper(found)
                  selectedGame.IdDeveloper = found.Id
                Else
                  selectedGame.IdDeveloper = idDev
                End If
              Else
                selectedGame.IdDeveloper = -1
              End If

              If foundGame.CoverPicture IsNot Nothing Then
                selectedGame.CoverPicture = foundGame.CoverPicture
              End If
              ' A game with a cover gets a new picture id only while its id is still the
              ' no-picture id or empty; a game without a cover gets the no-picture id.
              If selectedGame.CoverPicture IsNot Nothing Then
                If selectedGame.IdCoverPicture = New Guid(StaticInfos.NOPICTUREGUID) Or selectedGame.IdCoverPicture = Guid.Empty Then
                  selectedGame.IdCoverPicture = Guid.NewGuid
                End If
              Else
                selectedGame.IdCoverPicture = New Guid(StaticInfos.NOPICTUREGUID)
              End If
              If foundGame.ArtworkPicture IsNot Nothing Then
                selectedGame.BackDropPicture = foundGame.ArtworkPicture
              End If

              selectedGame.IdStore = -1
              selectedGame.GenreText = foundGame.Genre
              ' Genres arrive as a comma-separated list; for example "Action,Shooter" gives two
              ' lookups. Each unknown name is created before it is added to the game.
              Dim genreNames() As String = selectedGame.GenreText.Split(","c)
              For Each ge As String In genreNames
                Dim idGenre As Integer = DataManager.Instance.ExistsGenre(New Genre(ge))
                If idGenre = -1 Then
                  Dim found As New Genre(ge)
                  DataManager.Instance.CreateGenre(found)
                  selectedGame.Genres.Add(found)
                Else
                  selectedGame.Genres.Add(DataManager.Instance.GetGenre(idGenre))
                End If
              Next

              ' The provider's id, and its page URL where that provider has one, go into that
              ' provider's own fields.
              Select Case m_ImportParameters.Provider
                Case GameProviders.GiantBomb
                  selectedGame.IdGiantBomb = foundGame.Id
                  selectedGame.UrlGiantBomb = foundGame.ProviderGameUrl
                Case GameProviders.TheGamesDB
                  selectedGame.IdTheGamesDB = foundGame.Id
                Case GameProviders.IGDB
                  selectedGame.IdIGDB = foundGame.Id
                  selectedGame.UrlIGDB = foundGame.ProviderGameUrl
              End Select

              If m_ImportParameters.ImportService = EnumGamesImportService.SteamAPI Then
                selectedGame.ESD = ESD.Steam
                selectedGame.IdSteam = CType(game.Game, SteamGame).AppID.ToString
                ' hoursOnRecord is parsed with the invariant culture, so "12.5" becomes 12 hours
                ' 30 minutes whatever the user's locale; a missing value gives zero.
                selectedGame.TimePlayed = If(CType(game.Game, SteamGame).hoursOnRecord Is Nothing, New TimeSpan(), TimeSpan.FromHours(Double.Parse(CType(game.Game, SteamGame).hoursOnRecord, Globalization.CultureInfo.InvariantCulture)))
                If CType(m_ImportParameters, SteamImportParameters).UpdateSteamTag Then
                  If Not selectedGame.Tags.Contains(SteamTag) Then
                    selectedGame.Tags.Add(SteamTag)
                  End If
                End If

              ElseIf m_ImportParameters.ImportService = EnumGamesImportService.XboxAPI Then
                selectedGame.IdXbox = CType(game.Game, XboxAPIClient.Models.V2.XboxOneTitle).titleId.ToString
                ' Needs apiXbox from an Xbox fetch earlier in this form. Playtime comes from the
                ' "MinutesPlayed" stat, so "90" gives 1 hour 30 minutes. If the stat is missing or
                ' can't be parsed, the error is logged and the game is still saved.
                Dim gStats As XboxAPIClient.Models.V2.GameStats = Await apiXbox.GameStats(Options.Instance.XboxApiXuid, selectedGame.IdXbox)
                Try
                  selectedGame.TimePlayed = TimeSpan.FromMinutes(Double.Parse(gStats.statlistscollection(0).stats.First(Function(x) x.name = "MinutesPlayed").value))
                Catch ex As Exception
                  AddLine(DateTime.Now.ToString + " - " + ex.Message, Color.Red)
                  Logging.Instance.Log(ex.Message, Level.Error, Nothing)
                End Try
              End If

              DataManager.Instance.CreateGame(selectedGame)
              ReportProgress(SyncOperation.AddOrRefreshGames, currentPercent, DataGridImg.Success, row.Index, String.Format(LangManager.Instance.GetString("ImportGAdded"), selectedGame.Name))
            End If
          Else

            ' Finds the local game by store id first, then by name, the same way GetGamesAsync
            ' classified the row as EDIT.
            If m_ImportParameters.ImportService = EnumGamesImportService.SteamAPI Then
              selectedGame = CType(DataManager.Instance.GetGameFromSteam(CType(game.Game, SteamGame).AppID.ToString), Game)
            ElseIf m_ImportParameters.ImportService = EnumGamesImportService.XboxAPI Then
              selectedGame = DataManager.Instance.GetGameFromXbox(CType(game.Game, XboxAPIClient.Models.V2.XboxOneTitle).titleId.ToString)
            End If

            If selectedGame Is Nothing Then
              selectedGame = DataManager.Instance.GetGame(game.Name)
            End If
            If m_ImportParameters.ImportService = EnumGamesImportService.SteamAPI Then
              selectedGame.IdSteam = CType(game.Game, SteamGame).AppID.ToString
              selectedGame.TimePlayed = If(CType(game.Game, SteamGame).hoursOnRecord Is Nothing, New TimeSpan(), TimeSpan.FromHours(Double.Parse(CType(game.Game, SteamGame).hoursOnRecord, Globalization.CultureInfo.InvariantCulture)))
              If CType(m_ImportParameters, SteamImportParameters).UpdateSteamTag Then
                If Not selectedGame.Tags.Contains(SteamTag) Then
                  selectedGame.Tags.Add(SteamTag)
                End If
              End If
              selectedGame.ESD = ESD.Steam
            ElseIf m_ImportParameters.ImportService = EnumGamesImportService.XboxAPI Then
              selectedGame.IdXbox = CType(game.Game, XboxAPIClient.Models.V2.XboxOneTitle).titleId.ToString
              Dim gStats As XboxAPIClient.Models.V2.GameStats = Await apiXbox.GameStats(Options.Instance.XboxApiXuid, selectedGame.IdXbox)
              Try
                selectedGame.TimePlayed = TimeSpan.FromMinutes(Double.Parse(gStats.statlistscollection(0).stats.First(Function(x) x.name = "MinutesPlayed").value))
              Catch ex As Exception
                AddLine(DateTime.Now.ToString + " - " + ex.Message, Color.Red)
                Logging.Instance.Log(ex.Message, Level.Error, Nothing)
              End Try
            End If
            ' On this path only the store id, playtime, tag, ESD and purchase flag are set before
            ' saving.
            selectedGame.IsPurchased = True
            DataManager.Instance.UpdateGame(selectedGame)
            ReportProgress(SyncOperation.AddOrRefreshGames, currentPercent, DataGridImg.Success, row.Index, String.Format(LangManager.Instance.GetString("ImportGUpdated"), selectedGame.Name))
          End If
        End If
      Catch ex As Exception
        ReportProgress(SyncOperation.AddOrRefreshGames, currentPercent, DataGridImg.Error, row.Index, String.Format(LangManager.Instance.GetString("ImportError"), ex.Message))
      End Try

      doneItems += 1
      ' Integer percent of rows done, reported while the next row runs. For example, 3 of 8 rows
      ' gives 37.5, which CInt rounds to 38.
      currentPercent = CInt((doneItems / total) * 100)
    Next
  End Function

  ''' <summary>
  ''' Runs the step in nextOperation. A refresh turns the process button into an Abort button tagged
  ''' "abort" with a new token. A fetch disables the button and, for Steam with tagging on, prepares
  ''' the tag first. Whichever step ran, the button, source toggles, spinner and taskbar are reset
  ''' at the end.
  ''' </summary>
  Private Async Function ProcessScheduler() As Task
    tasksInProgress = True
    ' Only the currently checked source button stays enabled while work runs.
    KCheckBtnSteam.Enabled = KCheckBtnSteam.Checked
    KCheckBtnXbox.Enabled = KCheckBtnXbox.Checked
    Select Case nextOperation
      Case SyncOperation.AddOrRefreshGames, SyncOperation.AddOrRefreshSpecificGames
        UpdateLoadingCircleAndText(True, String.Format(LangManager.Instance.GetString("ImportAddOrUpdateGames"), ""))
        If Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.IsPlatformSupported Then
          Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.Instance.SetProgressState(Microsoft.WindowsAPICodePack.Taskbar.TaskbarProgressBarState.Normal)
        End If
        KBtnProcess.Text = LangManager.Instance.GetString("Abort")
        KBtnProcess.Values.Image = My.Resources.media_stop_red_24
        KBtnProcess.Tag = "abort"
        cts = New CancellationTokenSource()
        If nextOperation = SyncOperation.AddOrRefreshGames Then
          Await RefreshGamesAsync(KryptonDataGridView1.Rows.Cast(Of DataGridViewRow)(), cts.Token)
        ElseIf nextOperation = SyncOperation.AddOrRefreshSpecificGames Then
          Await RefreshGamesAsync(KryptonDataGridView1.SelectedRows.Cast(Of DataGridViewRow)(), cts.Token)
        End If

      Case SyncOperation.GetSteamGames, SyncOperation.GetXboxOneGames
        If Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.IsPlatformSupported Then
          Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.Instance.SetProgressState(Microsoft.WindowsAPICodePack.Taskbar.TaskbarProgressBarState.Indeterminate)
        End If
        KBtnProcess.Enabled = False
        KBtnProcess.Text = LangManager.Instance.GetString("InProgress")
        If nextOperation = SyncOperation.GetSteamGames Then
          ' The tag is prepared before the fetch so that the later refresh can add it to games.
          If Options.Instance.SteamImportParameters.UpdateSteamTag Then
            UpdateLoadingCircleAndText(True, LangManager.Instance.GetString("ImportCreateSteamTag"))
            CreateSteamTag()
          End If
          UpdateLoadingCircleAndText(True, String.Format(LangManager.Instance.GetString("ImportGetGames"), "Steam"))
        ElseIf nextOperation = SyncOperation.GetXboxOneGames Then
          UpdateLoadingCircleAndText(True, String.Format(LangManager.Instance.GetString("ImportGetGames"), "Xbox"))
        End If
        Await GetGamesAsync(nextOperation)

        KLblReadyImport.Visible = True
    End Select

    KCheckBtnSteam.Enabled = True
    KCheckBtnXbox.Enabled = True
    UpdateLoadingCircleAndText(False, "")
    KBtnProcess.Enabled = True
    KBtnProcess.Tag = Nothing
    KBtnProcess.Text = LangManager.Instance.GetString("Start")
    KBtnProcess.Values.Image = My.Resources.media_play_green_24
    If Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.IsPlatformSupported Then
      Microsoft.WindowsAPICodePack.Taskbar.TaskbarManager.Instance.SetProgressState(Microsoft.WindowsAPICodePack.Taskbar.TaskbarProgressBarState.NoProgress)
    End If
    tasksInProgress = False
  End Function

  Private Async Sub KBtnProcess_Click(sender As Object, e As EventArgs) Handles KBtnProcess.Click
    ' The "abort" tag marks a running refresh; clicking then cancels its token and shows a
    ' cancelling label instead of starting work.
    If KBtnProcess.Tag = "abort" Then
      If cts IsNot Nothing Then
        cts.Cancel()
        KBtnProcess.Tag = ""
        KBtnProcess.Text = LangManager.Instance.GetString("CancelInProgress")
      End If
    Else
      Await ProcessScheduler()
    End If
  End Sub

  Private Async Sub KryptonDataGridView1_CellContentClickAsync(sender As Object, e As DataGridViewCellEventArgs) Handles KryptonDataGridView1.CellContentClick
    ' While a run goes through the rows, a click neither starts a second run nor removes a row.
    If tasksInProgress Then Return
    ' The remove column drops the row from the list. The update column processes just the selected
    ' rows and then restores the default step.
    If e.ColumnIndex = ColumnRemove.Index Then
      KryptonDataGridView1.Rows.RemoveAt(e.RowIndex)
    ElseIf e.ColumnIndex = ColumnUpdate.Index Then
      nextOperation = SyncOperation.AddOrRefreshSpecificGames
      Await ProcessScheduler()
      ' Restores the default so the next Start click processes every visible row.
      nextOperation = SyncOperation.AddOrRefreshGames
    End If
  End Sub


End Class
