' Tracks play time, restores a zip backup over the application data folder, and handles ribbon and
' docking events for statistics pages, collection switching, filters and the language button. The
' timer tick records the game and start time in trackingTimeGames and trackingStartTimes, keyed by
' process id. Program_Exited reads those entries back when that process ends and adds the elapsed
' time to the game. RestoreBackup closes the game database before extracting; on success it sets
' ToRestart and closes the form, and on failure it reopens the connection. Statistics pages and
' the KCtxStatistics menu stay in step through page unique names stored in menu item Tags.
Imports System.Data.Common
Imports System.Globalization
Imports System.IO
Imports System.IO.Compression
Imports System.IO.Pipes
Imports System.Threading
Imports CollectionXT.Parsers
Imports ComponentFactory.Krypton.Docking
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Ribbon
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Workspace
Imports Microsoft.AppCenter.Analytics
Imports Microsoft.AppCenter.Crashes
Imports Microsoft.Data.Sqlite
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports Newtonsoft.Json
Imports Image = System.Drawing.Image

Partial Public Class MainForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    ''' <summary>
    ''' Helper process created on each tick that takes the non-True branch below; the Finally of
    ''' that branch waits for it and then closes it.
    ''' </summary>
    Private sixtyfourbitsMonitor As Process

    ''' <summary>
    ''' Finds the process that owns the foreground window and gets its executable path, either from
    ''' MainModule or from the Monitor64.exe helper over two anonymous pipes. If that path matches a
    ''' game not yet tracked for that process id, it subscribes to the process's exit and records
    ''' the game and start time. The stopwatch only times the tick for console output.
    ''' </summary>
    Private Sub TimerTracker_Tick(sender As Object, e As EventArgs) Handles TimerTracker.Tick
        Dim pid As Integer = 0
        Dim pidPath As String = String.Empty
        Dim sw As New Stopwatch
        sw.Start()
        ' The process id comes back through the second argument.
        User32.GetWindowThreadProcessId(User32.GetForegroundWindow(), pid)
        Dim p As Process = Process.GetProcessById(pid)
        Console.WriteLine("++++++++Viewing " & p.ProcessName)
        ' When this check returns True, the path is read from MainModule directly; otherwise the
        ' helper is started for this one request, and the tick waits until it exits.
        If Is32BitProcessOn64BitProcessor(CType(pid, IntPtr)) Then
            If p.MainModule IsNot Nothing Then
                pidPath = p.MainModule.FileName
            End If
        Else
            Try
                sixtyfourbitsMonitor = New Process()
                sixtyfourbitsMonitor.StartInfo.FileName = "Monitor64.exe"
                sixtyfourbitsMonitor.StartInfo.CreateNoWindow = True
                sixtyfourbitsMonitor.StartInfo.UseShellExecute = False

                ' pipeRead carries the helper's replies and pipeWrite carries the request. Both
                ' handles are inheritable, so the child can open them from the handle strings
                ' passed as its two arguments, read side first.
                pipeRead = New AnonymousPipeServerStream(PipeDirection.In,
                    HandleInheritability.Inheritable)
                pipeWrite = New AnonymousPipeServerStream(PipeDirection.Out,
                    HandleInheritability.Inheritable)

                sixtyfourbitsMonitor.StartInfo.Arguments = pipeRead.GetClientHandleAsString() +
                    " " + pipeWrite.GetClientHandleAsString()
                sixtyfourbitsMonitor.Start()

                Console.WriteLine("Started other process (Process B)...")
                Console.WriteLine()

                ' The parent's copies of the client handles are released after Start. Once the
                ' child closes its ends, reads here then see end of stream instead of waiting on a
                ' handle the parent still holds.
                pipeRead.DisposeLocalCopyOfClientHandle()
                pipeWrite.DisposeLocalCopyOfClientHandle()

                ' The request is "SYNC" and the pid, each on its own line (Monitor64 reads lines), then "END".
                ' Disposing the writer flushes it and closes pipeWrite, which ends the helper's
                ' input.
                Using writer = New StreamWriter(pipeWrite)
                    writer.WriteLine("SYNC")
                    ' On platforms that do not support waiting for a drain, the exception is
                    ' swallowed and writing goes on.
                    Try : pipeWrite.WaitForPipeDrain() : Catch ex As PlatformNotSupportedException : End Try
                    writer.WriteLine(pid.ToString())
                    writer.Write("END")

                    Console.WriteLine("Sending message to Process B...")
                End Using

                Using sr = New StreamReader(pipeRead)
                    Dim temp As String
                    ' Lines before the SYNC marker are discarded. If the stream ends first, temp
                    ' is Nothing, the next loop also reads Nothing, and pidPath stays empty.
                    Do
                        temp = sr.ReadLine()
                    Loop While temp IsNot Nothing AndAlso Not temp.StartsWith("SYNC")
                    ' Each line after SYNC, up to a line starting with END or the end of the
                    ' stream, is stored in pidPath, so with several lines the last one wins.
                    ' Example: SYNC, one path line, END leaves pidPath as that path.
                    While (InlineAssignHelper(temp, sr.ReadLine())) IsNot Nothing AndAlso
                        Not temp.StartsWith("END")
                        pidPath = temp
                        Console.WriteLine("Received from B... " + pidPath)
                    End While
                End Using
            Catch ex As Exception
                Throw
            Finally
                ' Runs on success and on error, so the tick does not return before the helper has
                ' exited; any exception is rethrown afterwards.
                sixtyfourbitsMonitor.WaitForExit()
                sixtyfourbitsMonitor.Close()
            End Try
        End If
        Console.WriteLine("Path to verify " & pidPath)
        ' An empty path skips matching, for example when MainModule was Nothing or the helper sent
        ' no line between SYNC and END.
        If Not String.IsNullOrEmpty(pidPath) Then
            Dim foundGame As Game = DataManager.Instance.GetGameFromExe(pidPath)

            ' The id check keeps one Exited handler and one dictionary entry per running process,
            ' so later ticks on the same foreground process add nothing.
            If foundGame IsNot Nothing AndAlso Not trackingTimeGames.ContainsKey(p.Id) Then
                p.EnableRaisingEvents = True
                AddHandler p.Exited, AddressOf Program_Exited
                trackingTimeGames.Add(p.Id, foundGame)
                trackingStartTimes.Add(p.Id, p.StartTime)
            End If
        End If
        sw.Stop()
        Console.WriteLine(DateTime.Now.ToString() & " " & sw.ElapsedMilliseconds.ToString() & "ms")
    End Sub
    ''' <summary>
    ''' Handles Exited for tracked processes, which may be raised off the UI thread; the save and
    ''' reload are therefore marshalled with BeginInvoke. Nothing is recorded while the tracking
    ''' timer is disabled.
    ''' </summary>
    Private Sub Program_Exited(sender As Object, e As EventArgs)
        If TimerTracker.Enabled Then
            Dim p As Process = CType(sender, Process)
            ' Read while the process ran: Mono keeps no start or exit time of a process it did not
            ' start once it has ended. Exited is raised as it ends.
            Dim startTime As DateTime = trackingStartTimes(p.Id)
            ' Example: a start time of 20:00:00 and an exit seen at 21:30:00 gives 01:30:00.
            Dim elapsedTime As TimeSpan = DateTime.Now - startTime
            Console.WriteLine(DataManager.Instance.GetGameFromExe(p.MainModule.FileName).Name & " " & DataManager.Instance.GetGameFromExe(p.MainModule.FileName).ExecutablePath & " " & elapsedTime.ToString())
            ' The game's play time grows by the time its process ran; saved and shown on the UI thread.
            Dim g As Game = trackingTimeGames(p.Id)
            g.TimePlayed += elapsedTime
            BeginInvoke(Sub()
                            DataManager.Instance.UpdateGame(g)
                            LoadData(True, True, True, True)
                        End Sub)
        End If
    End Sub

    ''' <summary>
    ''' ShowDialog leaves the form undisposed, so it is disposed explicitly once closed.
    ''' </summary>
    Private Sub KRibbonLikeGxt_Click(sender As Object, e As EventArgs) Handles KRibbonLikeGxt.Click
        Dim tForm As New ShareGameXTForm()
        tForm.ShowDialog(Me)
        tForm.Dispose()
    End Sub

    ''' <summary>
    ''' Only names ending in .zip go on to RestoreBackup. The comparison is case sensitive, so a
    ''' name ending in .ZIP gets the error box.
    ''' </summary>
    Private Sub KCTxRestoreItemLocal_Click(sender As Object, e As EventArgs) Handles KCTxRestoreItemLocal.Click
        Dim openFile As New OpenFileDialog
        openFile.Filter = LangManager.Instance.GetString("RestoreFileDialogFilter")
        openFile.FilterIndex = 1

        If openFile.ShowDialog() = DialogResult.OK Then
            If Not openFile.FileName.EndsWith(".zip") Then
                KryptonMessageBox.Show(LangManager.Instance.GetString("RestoreErrorValidFile"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                RestoreBackup(openFile.FileName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation, with No as the default button, then extracts every entry into the
    ''' application data folder, overwriting existing files. The database entry gets up to three
    ''' attempts with growing delays. On success it rebuilds thumbnails, reports, sets ToRestart and
    ''' closes the form. On any exception it reopens the database connection and reports the crash.
    ''' </summary>
    Private Sub RestoreBackup(filename As String)
        If KryptonMessageBox.Show(LangManager.Instance.GetString("RestoreConfirmationText"), LangManager.Instance.GetString("Confirmation"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Cursor = Cursors.WaitCursor
            If TaskbarManager.IsPlatformSupported Then
                TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Indeterminate)
            End If
            Try
                'Closing db connection to avoid error while overwriting them
                DatabaseWrapper.Instance(EnumCollectionType.Game).CloseConnection()
                If DatabaseWrapper.Instance(EnumCollectionType.Game).Connection IsNot Nothing Then
                    DatabaseWrapper.Instance(EnumCollectionType.Game).Connection.Dispose()
                End If

                ' Forces a collection so that objects still referencing the database file can
                ' release it before the file is overwritten.
                GC.Collect()

                Using savedData As ZipArchive = ZipFile.OpenRead(filename)
                    For Each file In savedData.Entries
                        ' Entries whose resolved path would fall outside the data folder get
                        ' Nothing and are skipped.
                        Dim targetPath As String = ResolveEntryPath(GetApplicationDataFolder(), file.FullName)
                        If targetPath Is Nothing Then
                            Continue For
                        End If
                        ' The entry is matched by Name alone, so a database.db in any folder of
                        ' the archive takes this path.
                        If file.Name = "database.db" Then
                            Dim locked As Boolean = False
                            Dim failed As Integer = 1
                            ' failed starts at 1, so the waits are 300, 600 and 900 ms, each
                            ' before one of at most three attempts. Only an IOException triggers a
                            ' retry; other exceptions go to the outer Catch.
                            While failed < 4 AndAlso Not locked
                                Try
                                    Thread.Sleep(failed * 300)
                                    file.ExtractToFile(targetPath, True)
                                    locked = True
                                Catch ex As IOException
                                    failed = failed + 1
                                End Try
                            End While

                            ' After three failures the crash form is shown, but the loop goes on
                            ' with the remaining entries and the success message still follows.
                            If Not locked Then
                                Dim cForm As New CrashForm(New Exception(LangManager.Instance.GetString("RestoreErrorDBFile")), Options.Instance.AnalyticsData)
                                cForm.ShowDialog()
                            End If
                        Else
                            ' An empty Name marks a directory entry (a full name ending in a
                            ' separator), so it is created rather than extracted.
                            If file.Name = "" Then
                                Directory.CreateDirectory(targetPath)
                            Else
                                ' Thumbs.db is skipped in any letter case; every other file
                                ' overwrites its target.
                                If Not file.Name.ToLower.Equals("thumbs.db") Then
                                    file.ExtractToFile(targetPath, True)
                                End If
                            End If
                        End If
                    Next
                End Using
                RebuildThumbnails()
                KryptonMessageBox.Show(LangManager.Instance.GetString("RestoreSuccessMsg"), LangManager.Instance.GetString("Successful"), MessageBoxButtons.OK)
                ' ToRestart is set before Close, so it is already True while the form closes.
                ToRestart = True
                Close()
            Catch ex As Exception
                ' The connection closed above is opened again so the application keeps working
                ' after a failed restore; files already extracted are left in place.
                DatabaseWrapper.Instance(EnumCollectionType.Game).InitConnection()
                DatabaseWrapper.Instance(EnumCollectionType.Game).OpenConnection()
                CrashException(ex, Options.Instance.AnalyticsData)
            End Try
            Cursor = Cursors.Default
        End If
        ' This sits outside the confirmation If, so the taskbar state is reset even when the user
        ' answers No.
        If TaskbarManager.IsPlatformSupported Then
            TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress)
        End If
    End Sub

    ''' <summary>
    ''' Maps a zip entry name to a full path under baseFolder, or returns Nothing when the result
    ''' falls outside it; an empty base means the current directory. The separator appended to root
    ''' stops a sibling folder such as Data2 passing as being under Data. Example: base C:\App with
    ''' entry ..\x.txt resolves to C:\x.txt, which does not start with C:\App\, so Nothing is
    ''' returned. The comparison ignores case.
    ''' </summary>
    Private Shared Function ResolveEntryPath(baseFolder As String, entryName As String) As String
        Dim root As String = Path.GetFullPath(If(String.IsNullOrEmpty(baseFolder), ".", baseFolder))
        If Not root.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            root &= Path.DirectorySeparatorChar
        End If
        Dim target As String = Path.GetFullPath(Path.Combine(root, entryName))
        If target.StartsWith(root, StringComparison.OrdinalIgnoreCase) Then
            Return target
        End If
        Return Nothing
    End Function

    Private Sub KCtxSyncMISteam_Click(sender As Object, e As EventArgs) Handles KCtxSyncMISteam.Click
        ImportGamesSteamCall()
    End Sub

    Private Sub KCtxSyncMIXbox_Click(sender As Object, e As EventArgs) Handles KCtxSyncMIXbox.Click
        ImportGamesXboxCall()
    End Sub

    ''' <summary>
    ''' Every text change runs a search, including when UpdateRibbonFilters sets the text in code.
    ''' </summary>
    Private Sub KRibbonTextBoxSearch_TextChanged(sender As Object, e As EventArgs) Handles KRibbonTextBoxSearch.TextChanged
        Search(KRibbonTextBoxSearch.Text)
    End Sub

    ''' <summary>
    ''' Redraws the selected game so its display picks up the new palette.
    ''' </summary>
    Private Sub KryptonManager1_GlobalPaletteChanged(sender As Object, e As EventArgs) Handles KryptonManager1.GlobalPaletteChanged
        DisplayGame(GetSelectedGame(), False)
    End Sub

    ''' <summary>
    ''' The first drop-down builds the menu: an item to add a statistics page, a separator, then one
    ''' item per existing statistics page, tagged with its unique name. With no pages the array has
    ''' length zero. Later drop-downs only refresh item texts from pages still found by name; items
    ''' for closed pages keep their old text.
    ''' </summary>
    Private Sub KRibbonStats_DropDown(ByVal sender As Object, ByVal e As ContextMenuArgs) Handles KRibbonStats.DropDown
        If KCtxStatistics.Items Is Nothing OrElse KCtxStatistics.Items.Count = 0 Then
            Dim contextItems As New KryptonContextMenuItems()
            contextItems.Items.Add(New KryptonContextMenuItem(LangManager.Instance.GetString("AddStatsWindow"), My.Resources.chart_pie2, AddressOf OnNewStatsPageKCtxClick))
            contextItems.Items.Add(New KryptonContextMenuSeparator())
            Dim itemList = FindKryptonPagesGameStatistics()

            Dim contextMenuItems(itemList.Count - 1) As KryptonContextMenuItemBase

            Dim i As Integer = 0
            For Each item In itemList
                contextMenuItems(i) = New KryptonContextMenuItem(item.Text, Nothing, AddressOf OnStatsPageKCtxClick) With {
                                            .Tag = item.UniqueName
                                        }
                i = i + 1
            Next
            contextItems.Items.AddRange(contextMenuItems)
            KCtxStatistics.Items.Add(contextItems)
        Else
            For Each kcti As KryptonContextMenuItemBase In DirectCast(KCtxStatistics.Items(0), KryptonContextMenuItems).Items
                ' The add item has no Tag and the separator is not a KryptonContextMenuItem, so
                ' neither is touched.
                If TypeOf kcti Is KryptonContextMenuItem AndAlso kcti.Tag IsNot Nothing AndAlso KryptonDockingManager.PageForUniqueName(kcti.Tag) IsNot Nothing Then
                    DirectCast(kcti, KryptonContextMenuItem).Text = KryptonDockingManager.PageForUniqueName(kcti.Tag).Text
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Adds a numbered statistics page to the workspace, selects it, loads its chart and appends a
    ''' matching menu item. countStatsPages is passed in before it is incremented.
    ''' KCtxStatistics.Items(0) must already exist, which the first drop-down creates.
    ''' </summary>
    Private Sub OnNewStatsPageKCtxClick(sender As Object, e As EventArgs)
        Dim page As KryptonPageGameStatistics = New KryptonPageGameStatistics(countStatsPages)
        Dim mainWorkspace = KryptonDockingManager.AddToWorkspace("Workspace", New KryptonPage() {page})
        countStatsPages += 1
        mainWorkspace.DockableWorkspaceControl.ActiveCell.SelectedPage = page
        page.UCGameStatistics.LoadDataChart()
        Dim contextItems As KryptonContextMenuItemCollection = DirectCast(KCtxStatistics.Items(0), KryptonContextMenuItems).Items
        Dim contextItem As KryptonContextMenuItem = New KryptonContextMenuItem(page.Text, Nothing, AddressOf OnStatsPageKCtxClick) With {.Tag = page.UniqueName}
        contextItems.Add(contextItem)
    End Sub

    ''' <summary>
    ''' The Tag holds the unique name of the page the item was made for.
    ''' </summary>
    Private Sub OnStatsPageKCtxClick(sender As Object, e As EventArgs)
        Dim item As KryptonContextMenuItem = DirectCast(sender, KryptonContextMenuItem)
        ShowAndSelectPage(item.Tag, False)
    End Sub

    ''' <summary>
    ''' The exact type comparison excludes any other page type, including subclasses.
    ''' </summary>
    Private Sub KryptonDockingManager_PageCloseRequest(sender As Object, e As ComponentFactory.Krypton.Docking.CloseRequestEventArgs) Handles KryptonDockingManager.PageCloseRequest
        Dim page As KryptonPage = KryptonDockingManager.PageForUniqueName(e.UniqueName)
        If page.GetType Is GetType(KryptonPageGameStatistics) Then
            RemoveHandlerKCtxStatistics(page.UniqueName)
        End If
    End Sub

    ''' <summary>
    ''' Detaches the click handler from each item tagged with this page name; the items themselves
    ''' stay in the menu.
    ''' </summary>
    Private Sub RemoveHandlerKCtxStatistics(uniqueName As String)
        If Not KCtxStatistics.Items Is Nothing AndAlso KCtxStatistics.Items.Count > 0 Then
            For Each menuItem As KryptonContextMenuItemBase In DirectCast(KCtxStatistics.Items(0), KryptonContextMenuItems).Items
                If menuItem.Tag = uniqueName Then
                    RemoveHandler DirectCast(menuItem, KryptonContextMenuItem).Click, AddressOf OnStatsPageKCtxClick
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' The workspace close button takes the same path as the docking manager's close request.
    ''' </summary>
    Private Sub KryptonDockableWorkspaceMain_PageCloseClicked(sender As Object, e As ComponentFactory.Krypton.Docking.UniqueNameEventArgs) Handles KryptonDockableWorkspaceMain.PageCloseClicked
        Dim page As KryptonPage = KryptonDockingManager.PageForUniqueName(e.UniqueName)
        If page.GetType Is GetType(KryptonPageGameStatistics) Then
            RemoveHandlerKCtxStatistics(page.UniqueName)
        End If
    End Sub

    ''' <summary>
    ''' The other collection button is unchecked, and the interface is rebuilt only when the type
    ''' actually changes.
    ''' </summary>
    Private Sub BtnSpecColTypeBooks_Click(sender As Object, e As EventArgs) Handles BtnSpecColTypeBooks.Click
        BtnSpecColTypeGames.Checked = ButtonCheckState.Unchecked
        If DataManager.Instance.CollectionType <> EnumCollectionType.Book Then
            UpdateInterfaceFromColType(EnumCollectionType.Book)
        End If
    End Sub

    Private Sub BtnSpecColTypeGames_Click(sender As Object, e As EventArgs) Handles BtnSpecColTypeGames.Click
        BtnSpecColTypeBooks.Checked = ButtonCheckState.Unchecked
        If DataManager.Instance.CollectionType <> EnumCollectionType.Game Then
            UpdateInterfaceFromColType(EnumCollectionType.Game)
        End If
    End Sub

    ''' <summary>
    ''' Filters are cleared before DataManager is reinitialised for the new type. LoadData runs
    ''' last, after the grid, navigation and display are set up. The navigation and display controls
    ''' are skipped when not found.
    ''' </summary>
    Private Sub UpdateInterfaceFromColType(collectType As EnumCollectionType)
        DataManager.Instance.ClearSearchFilters()
        DataManager.Instance.ClearAllFilters()

        DataManager.Instance.Initialize(collectType)
        InitializeRibbonRecentDoc(collectType)
        UpdateRibbonFilters(collectType)

        DataGridViewSetup.Instance.SetupDataGridView(FindOutlookGrid(), collectType)


        FindUCGameNavigation()?.Initialize(collectType)
        FindUCGameDisplay()?.Initialize(collectType)

        Select Case collectType
            Case EnumCollectionType.Game
                KRibbonAddGame.ImageLarge = My.Resources.cd_add_32
                KRibbonAddGame.TextLine2 = LangManager.Instance.GetString("GameUpperFirst")
            Case EnumCollectionType.Book
                KRibbonAddGame.ImageLarge = My.Resources.books_blue_add
                KRibbonAddGame.TextLine2 = LangManager.Instance.GetString("BookUpperFirst")
        End Select

        LoadData(True, True, True, True)
    End Sub

    ''' <summary>
    ''' Only the Game type gets filter columns; for Book the list stays empty. The filter editors
    ''' are reset to disabled with the AND predicate checked.
    ''' </summary>
    Private Sub UpdateRibbonFilters(collectType As EnumCollectionType)
        KRibbonComboBoxFilterColumns.Items.Clear()
        If collectType = EnumCollectionType.Game Then
            KRibbonComboBoxFilterColumns.Items.AddRange(New KryptonListItem() {
                New KryptonListItem(LangManager.Instance.GetString("FilterName")) With {.Tag = "Name"},
                New KryptonListItem(LangManager.Instance.GetString("FilterDescription")) With {.Tag = "Description"},
                New KryptonListItem(LangManager.Instance.GetString("FilterPurchasePrice")) With {.Tag = "PurchasePrice"},
                New KryptonListItem(LangManager.Instance.GetString("FilterReleaseDate")) With {.Tag = "ReleaseDate"},
                New KryptonListItem(LangManager.Instance.GetString("FilterPurchaseDate")) With {.Tag = "PurchaseDate"},
                New KryptonListItem(LangManager.Instance.GetString("FilterIdPlatform")) With {.Tag = "IdPlatform"},
                New KryptonListItem(LangManager.Instance.GetString("FilterWishlistPriority")) With {.Tag = "WishlistPriority"},
                New KryptonListItem(LangManager.Instance.GetString("FilterStatus")) With {.Tag = "Status"},
                New KryptonListItem(LangManager.Instance.GetString("FilterIdPublisher")) With {.Tag = "IdPublisher"},
                New KryptonListItem(LangManager.Instance.GetString("FilterIdDeveloper")) With {.Tag = "IdDeveloper"},
                New KryptonListItem(LangManager.Instance.GetString("FilterGenres")) With {.Tag = "Genres"},
                New KryptonListItem(LangManager.Instance.GetString("FilterIdStore")) With {.Tag = "IdStore"},
                New KryptonListItem(LangManager.Instance.GetString("FilterPricePerHour")) With {.Tag = "PricePerHour"},
                New KryptonListItem(LangManager.Instance.GetString("FilterProfitability")) With {.Tag = "Profitability"},
                New KryptonListItem(LangManager.Instance.GetString("FilterTimePlayed")) With {.Tag = "TimePlayed"},
                New KryptonListItem(LangManager.Instance.GetString("FilterRating")) With {.Tag = "Rating"},
                New KryptonListItem(LangManager.Instance.GetString("FilterTags")) With {.Tag = "Tags"},
                New KryptonListItem(LangManager.Instance.GetString("FilterESD")) With {.Tag = "ESD"},
                New KryptonListItem(LangManager.Instance.GetString("FilterIdFormat")) With {.Tag = "IdFormat"}
            })
        End If

        KRibbonComboBoxFilterColumns.Sorted = True

        KRibbonComboBoxFilterOperations.Enabled = False

        KRibbonTextBoxFilterValue.TextBox.Enabled = False
        KRibbonComboBoxFilterValue.Visible = False
        KRibbonDateTimeFilterValue.Visible = False
        KRibbonComboBoxFilterValue.Enabled = False
        KRibbonDateTimeFilterValue.Enabled = False

        KRibbonBtnAddEditFilter.Enabled = False
        KRibbonFilterPredicateAnd.Checked = True

        KRibbonDateTimeFilterValue.CalendarTodayDate = Now

        If DataManager.Instance.IsFiltered AndAlso DataManager.Instance.IsFilteredBySearch() Then
            ' Setting the text raises TextChanged, which runs Search again with the current search
            ' value.
            KRibbonTextBoxSearch.Text = DataManager.Instance.PCurrentFilterItemsList.FirstOrDefault(Function(x) x.IsSearchFilter).Value
        End If
    End Sub

    Private Sub KRibbonQATBtnLang_Click(sender As Object, e As EventArgs) Handles KRibbonQATBtnLang.Click

    End Sub

    ''' <summary>
    ''' Optionally sets the current thread's UI culture from forceLang, then shows the flag and
    ''' label for its two-letter language. Any language other than French or English shows the
    ''' generic flag labelled English. The Tag keeps the two-letter code.
    ''' </summary>
    Private Sub UpdateLangQATButton(Optional forceLang As String = "")
        If Not String.IsNullOrEmpty(forceLang) Then
            Thread.CurrentThread.CurrentUICulture = New CultureInfo(forceLang.ToUpper())
        End If
        Select Case Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
            Case "fr"
                KRibbonQATBtnLang.Image = My.Resources.flag_france_16
                KRibbonQATBtnLang.Text = "Français"
            Case "en"
                KRibbonQATBtnLang.Image = My.Resources.flag_usa_16
                KRibbonQATBtnLang.Text = "English"
            Case Else
                KRibbonQATBtnLang.Image = My.Resources.flag_generic_16
                KRibbonQATBtnLang.Text = "English"
        End Select
        KRibbonQATBtnLang.Tag = Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
    End Sub

End Class
