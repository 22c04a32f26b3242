' Wires the main window's docked pages to the game data: it finds pages and their hosted controls,
' handles clicks and navigation changes, and runs the add, edit and delete game actions. Pages are
' looked up in the docking manager by unique name, and the control getters go through those page
' lookups, so any of them returns Nothing while its page is closed. Most handlers update state on
' DataManager.Instance, call LoadData with four Boolean flags to refresh the views, and then call
' DisplayGame to refresh details, recent games and ribbon tabs. The collection, navigation and
' tree-click handlers do nothing while DisableEventsTemp is set. Modal forms are shown, their
' post-close actions are replayed through DoActionsAfterFormClosed, and then they are disposed.
Imports System.IO.Compression
Imports System.Net.Http
Imports System.Text
Imports System.Threading
Imports CollectionXT.Data
Imports CollectionXT.Utilities
Imports ComponentFactory.Krypton.Docking
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Ribbon
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Workspace
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid
Imports log4net
Imports Manina.Windows.Forms
Partial Public Class MainForm
    Inherits KryptonForm

    ''' <summary>
    ''' Filter text from the last clicked non-game navigation node: empty for the "all" node,
    ''' otherwise the node tag from its fifth character on. It is assigned just before LoadData runs
    ''' in the tree click handler.
    ''' </summary>
    Private LoadDataParameter As String

#Region "GetPages"
    ''' <summary>
    ''' PageForUniqueName gives Nothing when the grid page is not docked, and that Nothing is passed
    ''' on to the caller, so every caller must null-check. The CType assumes that any page
    ''' registered under this name is the grid page type.
    ''' </summary>
    Private Function FindKryptonPageGameDataGridView() As KryptonPageGameDataGridView
        Dim page = Me.KryptonDockingManager.PageForUniqueName(StaticInfos.PAGEDATAGRIDVIEW)
        If page IsNot Nothing Then
            Return CType(page, KryptonPageGameDataGridView)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Matches by prefix instead of by exact name, so every statistics page is collected, whatever
    ''' suffix follows the prefix. The result is a new list, which is empty rather than Nothing when
    ''' no statistics page is open.
    ''' </summary>
    Private Function FindKryptonPagesGameStatistics() As List(Of KryptonPageGameStatistics)
        Dim listPages As New List(Of KryptonPageGameStatistics)

        'workaround bug when selected page is removed from workspace and don't find it (thus selecting the first page present in workspace
        For Each page As KryptonPage In Me.KryptonDockingManager.Pages
            If page.UniqueName.StartsWith(StaticInfos.PAGESTATISTICS) Then
                listPages.Add(CType(page, KryptonPageGameStatistics))
            End If
        Next

        Return listPages
    End Function

    ''' <summary>
    ''' Same lookup pattern as the grid page: exact unique name, Nothing when the totals page is
    ''' closed.
    ''' </summary>
    Private Function FindKryptonPageGameTotals() As KryptonPageGameTotals
        Dim page = Me.KryptonDockingManager.PageForUniqueName(StaticInfos.PAGETOTALS)
        If page IsNot Nothing Then
            Return CType(page, KryptonPageGameTotals)
        End If
        Return Nothing
    End Function

    Private Function FindKryptonPageGameThumbnailView() As KryptonPageGameThumbnailView
        Dim page = Me.KryptonDockingManager.PageForUniqueName(StaticInfos.PAGEIMAGEVIEW)
        If page IsNot Nothing Then
            Return CType(page, KryptonPageGameThumbnailView)
        End If
        Return Nothing
    End Function

    Private Function FindKryptonPageGameDetails() As KryptonPageGameDetails
        Dim page = Me.KryptonDockingManager.PageForUniqueName(StaticInfos.PAGEDETAILS)
        If page IsNot Nothing Then
            Return CType(page, KryptonPageGameDetails)
        End If
        Return Nothing
    End Function

    Private Function FindKryptonPageDisplay() As KryptonPageDisplay
        Dim page = Me.KryptonDockingManager.PageForUniqueName(StaticInfos.PAGEDISPLAY)
        If page IsNot Nothing Then
            Return CType(page, KryptonPageDisplay)
        End If
        Return Nothing
    End Function

    Private Function FindKryptonPageNavigation() As KryptonPageNavigation
        Dim page = Me.KryptonDockingManager.PageForUniqueName(StaticInfos.PAGENAVIGATION)
        If page IsNot Nothing Then
            Return CType(page, KryptonPageNavigation)
        End If
        Return Nothing
    End Function
#End Region

#Region "FindUserControls"

    ''' <summary>
    ''' Due to MDI form days, UserControls are accessible from MainForm, because they are children of the docking Pages which are children of the docking workspace. It's ugly.
    ''' </summary>
    Public Function FindUCGameTotals() As UCGameTotals
        ' Two-step lookup: find the hosting page, then read its control property. A closed page
        ' yields Nothing instead of an exception.
        Dim totalsPage = FindKryptonPageGameTotals()
        If totalsPage IsNot Nothing Then
            Return totalsPage.UCGameTotals
        End If
        Return Nothing
    End Function

    Private Function FindUCGameDisplay() As UCGameDisplay
        Dim displayPage = FindKryptonPageDisplay()
        If displayPage IsNot Nothing Then
            Return displayPage.UCGameDisplay
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the same control as FindUCGameNavigation below, through the same navigation page
    ''' lookup.
    ''' </summary>
    Private Function FindUCNavigation() As UCGameNavigation
        Dim navigationPage = FindKryptonPageNavigation()
        If navigationPage IsNot Nothing Then
            Return navigationPage.UCGameNavigation
        End If
        Return Nothing
    End Function

    Private Function FindUCGameDetails() As UCGameDetails
        Dim detailsPage = FindKryptonPageGameDetails()
        If detailsPage IsNot Nothing Then
            Return detailsPage.UCGameDetails
        End If
        Return Nothing
    End Function

    Private Function FindUCGameDataGridView() As UCGameDataGridView
        Dim dataGridPage = FindKryptonPageGameDataGridView()
        If dataGridPage IsNot Nothing Then
            Return dataGridPage.UCGameDataGridView
        End If
        Return Nothing
    End Function

    Private Function FindUCGameThumbnailsView() As UCGameThumbnailsView
        Dim thumbnailPage = FindKryptonPageGameThumbnailView()
        If thumbnailPage IsNot Nothing Then
            Return thumbnailPage.UCGameThumbnailsView
        End If
        Return Nothing
    End Function

    Private Function FindUCGameNavigation() As UCGameNavigation
        Dim navigationPage = FindKryptonPageNavigation()
        If navigationPage IsNot Nothing Then
            Return navigationPage.UCGameNavigation
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Public so that code outside the form can reach the thumbnail list. It is Nothing when the
    ''' thumbnail page is closed.
    ''' </summary>
    Public Function FindGameImageListView() As Manina.Windows.Forms.ImageListView
        Dim thumbnailPage = FindKryptonPageGameThumbnailView()
        If thumbnailPage IsNot Nothing Then
            Return thumbnailPage.ImageListView
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' The outlook grid belongs to the grid page, so every handler that calls this without a null
    ''' check depends on that page being open.
    ''' </summary>
    Private Function FindOutlookGrid() As KryptonOutlookGrid
        Dim dataGridPage = FindKryptonPageGameDataGridView()
        If dataGridPage IsNot Nothing Then
            Return dataGridPage.Grid
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the navigation tree, or Nothing when the navigation page is closed.
    ''' </summary>
    Private Function FindGameTreeview() As KryptonTreeView
        Dim navigationPage = FindKryptonPageNavigation()
        If navigationPage IsNot Nothing Then
            Return navigationPage.TreeView
        End If
        Return Nothing
    End Function
#End Region

    'Dockign workspace cells creation (for reset ribbon also and arrangement)
    Private Function CreateCell(uniquename As String, starSize As String) As KryptonWorkspaceCell
        ' Builds an empty workspace cell with a given unique name. A null or empty starSize leaves
        ' the cell's default sizing as it is. A non-empty value is assigned as given.
        Dim newcell As New KryptonWorkspaceCell
        newcell.UniqueName = uniquename
        If Not [String].IsNullOrEmpty(starSize) Then newcell.StarSize = starSize
        Return newcell
    End Function

    ''' <summary>
    ''' Handles cell creation to add method to close button
    ''' </summary>
    Private Sub KryptonDockableWorkspaceMain_WorkspaceCellAdding(sender As Object, e As WorkspaceCellEventArgs) Handles KryptonDockableWorkspaceMain.WorkspaceCellAdding
        'When cell is created, just give access to close button
        CType(e.Cell, KryptonNavigator).Button.CloseButtonAction = CloseButtonAction.RemovePageAndDispose
        ' Each new cell gets three settings: the close button removes and disposes the page, the
        ' cell uses the navigator mode from the options, and the secondary header is hidden. Once
        ' a page is closed this way it is gone from the docking manager, so the Find functions
        ' return Nothing for it.
        CType(e.Cell, KryptonNavigator).NavigatorMode = Options.Instance.DefaultCellStyle
        CType(e.Cell, KryptonNavigator).Header.HeaderVisibleSecondary = False

        ' Keeps the ribbon's list of cells in step with the workspace. Removal below triggers the
        ' same refresh.
        UpdateRibbonCellsCombobox()
    End Sub

    ''' <summary>
    ''' Handles cell removing
    ''' </summary>
    Private Sub KryptonDockableWorkspaceMain_WorkspaceCellRemoved(sender As Object, e As WorkspaceCellEventArgs) Handles KryptonDockableWorkspaceMain.WorkspaceCellRemoved
        UpdateRibbonCellsCombobox()
    End Sub

    ''' <summary>
    ''' Handles GameDisplayCollection changed (by filters, searchings...) and reload data in grids
    ''' </summary>
    Private Sub GamesDisplayCollectionChanged(sender As Object, e As GamesDisplayCollectionEventArgs)
        ' Stores the new display collection on the data manager before reloading, so the reload
        ' reads the new filter. The four True flags are the ones DoActionsAfterFormClosed sets one
        ' at a time for its tree, grid, image-view and statistics actions, so every view is
        ' refreshed.
        If Not DisableEventsTemp Then
            DataManager.Instance._gamesDisplayCollection = e.Display
            LoadData(True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Handles datagridview click to display game in Details page (from Databinding)
    ''' </summary>
    Private Sub GridCellClick(sender As Object, e As DataGridViewCellEventArgs)
        ' RowIndex -1 is the header row, and group rows carry no game, so both are skipped. For a
        ' game row, the Tag holds the game id that GetGame resolves.
        If (e.RowIndex > -1) AndAlso Not DirectCast(FindOutlookGrid().Rows(e.RowIndex), OutlookGridRow).IsGroupRow Then
            Dim g As Game = DataManager.Instance.GetGame(FindOutlookGrid.Rows(e.RowIndex).Tag)
            DisplayGame(g, True)
        End If
    End Sub

    ''' <summary>
    ''' Runs actions to be done when a game is displayed
    ''' </summary>
    ''' <param name="g">Game to display</param>
    ''' <param name="forceDisplayDetailsPage">True to display details page</param>
    Private Sub DisplayGame(g As Game, forceDisplayDetailsPage As Boolean)
        ' With Nothing, the details load and the recent-games update are skipped, but the ribbon
        ' tabs are still updated with Nothing so they match an empty selection. The details
        ' content is loaded before the page is shown.
        If g IsNot Nothing Then
            If FindUCGameDetails() IsNot Nothing Then FindUCGameDetails.LoadLocalHTML(g)

            If forceDisplayDetailsPage Then
                ShowAndSelectPage(StaticInfos.PAGEDETAILS, False)
            End If

            AddRecentGame(g)
        End If

        UpdateRibbonTabs(g)
    End Sub

    Private Sub KryptonRibbonGroupButton7_Click(sender As Object, e As EventArgs) Handles KryptonRibbonGroupButton7.Click
        LoadOptions()
    End Sub

    ''' <summary>
    ''' The actions list is read after the modal dialog returns and before the form is disposed, so
    ''' the form's choices are applied to the views.
    ''' </summary>
    Private Sub LoadOptions()
        Dim sf As New SettingsForm
        sf.ShowDialog()
        DoActionsAfterFormClosed(sf.SettingsActions)
        sf.Dispose()
    End Sub

    ''' <summary>
    ''' Runs actions after a form is closed
    ''' </summary>
    Private Sub DoActionsAfterFormClosed(listOfActions As List(Of ActionsAfterFormClosed))
        ' Actions run in list order, and a duplicate entry repeats its reload. RESETGRID and
        ' RELOADGRID both reload only the grid. RELOADGRIDANDNAVIGATION reruns the navigation
        ' handler with the navigation currently selected, which regroups and reloads as if the
        ' user had picked it.
        For Each actClosed In listOfActions
            Select Case actClosed
                Case ActionsAfterFormClosed.RESETGRID
                    LoadData(False, True, False, False)
                Case ActionsAfterFormClosed.RELOADTREEVIEW
                    LoadData(True, False, False, False)
                Case ActionsAfterFormClosed.RELOADGRID
                    LoadData(False, True, False, False)
                Case ActionsAfterFormClosed.RELOADGRIDANDNAVIGATION
                    GamesNavigationChanged(Me, FindUCNavigation.GetSelectedNavigation)
                Case ActionsAfterFormClosed.RELOADALL
                    LoadData(True, True, True, True)
                Case ActionsAfterFormClosed.RELOADSTATS
                    LoadData(False, False, False, True)
                Case ActionsAfterFormClosed.RELOADIMAGEVIEW
                    LoadData(False, False, True, False)
                Case ActionsAfterFormClosed.NEEDAPPRESTART
                    ' The restart is only requested when the user agrees: ToRestart is set, then
                    ' the main form is closed.
                    If KryptonMessageBox.Show(LangManager.Instance.GetString("NeedRestart"), LangManager.Instance.GetString("Information"),
                                               MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                        ToRestart = True
                        Me.Close()
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Handles DatagridView double click to edit a game
    ''' </summary>
    Private Sub GridCellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        ' The click position is only used to reject the header and group rows. The game edited is
        ' the first selected row, whose Tag must be integer text, because Integer.Parse requires
        ' that.
        If (e.RowIndex > -1) AndAlso Not DirectCast(FindOutlookGrid.Rows(e.RowIndex), OutlookGridRow).IsGroupRow Then
            If FindOutlookGrid.SelectedRows.Count > 0 Then
                Dim selectedTag As Object = FindOutlookGrid.SelectedRows(0).Tag
                If selectedTag IsNot Nothing Then
                    EditGame(DataManager.Instance.GetGame(Integer.Parse(CStr(selectedTag))), GameEditorDetailedPage.Main)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles GamesNavigation changed in Navigation page to reload according data and selects the first entry
    ''' </summary>
    Private Sub GamesNavigationChanged(sender As Object, e As GamesNavigationEventArgs)
        ' When the option is on, all grouping and sorting are cleared, and the grid is regrouped
        ' on the column that matches the navigation: release and purchase years in descending
        ' order, the rest ascending. The first statistics page gets the matching statistics type.
        ' ByTitle groups without changing the statistics, and ByTag changes the statistics without
        ' grouping. A full reload follows.
        If Not DisableEventsTemp Then
            DataManager.Instance._gamesNavigation = e.Navigation
            If Options.Instance.GridStatsChangeOnNavigation Then
                FindOutlookGrid.ClearGroupsWithoutFilling()
                FindOutlookGrid.ResetAllSortingColumns()
                Dim gamestatsPages As List(Of KryptonPageGameStatistics) = FindKryptonPagesGameStatistics()
                ' Only the first statistics page found is retargeted. Any other statistics pages
                ' keep their current type.
                Dim gamesStats As UCGameStatistics = gamestatsPages?.First.UCGameStatistics
                Select Case e.Navigation
                    Case GamesNavigation.ByTitle
                        FindOutlookGrid.GroupColumn(GamesColumn.ColumnName.ToString, SortOrder.Ascending, Nothing)
                    Case GamesNavigation.ByPlatform
                        FindOutlookGrid.GroupColumn(GamesColumn.ColumnPlatform.ToString, SortOrder.Ascending, Nothing)
                        gamesStats.StatsType = GamesStatistics.ByPlatform
                    Case GamesNavigation.ByReleaseYear
                        FindOutlookGrid.GroupColumn(GamesColumn.ColumnReleaseDate.ToString, SortOrder.Descending, Nothing)
                        gamesStats.StatsType = GamesStatistics.ByYearRelease
                    Case GamesNavigation.ByPurchaseYear
                        FindOutlookGrid.GroupColumn(GamesColumn.ColumnPurchaseDate.ToString, SortOrder.Descending, Nothing)
                        gamesStats.StatsType = GamesStatistics.ByYearPurchase
                    Case GamesNavigation.ByStore
                        FindOutlookGrid.GroupColumn(GamesColumn.ColumnStore.ToString, SortOrder.Ascending, Nothing)
                        gamesStats.StatsType = GamesStatistics.ByStore
                    Case GamesNavigation.ByStatus
                        FindOutlookGrid.GroupColumn(GamesColumn.ColumnStatus.ToString, SortOrder.Ascending, Nothing)
                        gamesStats.StatsType = GamesStatistics.ByStatus
                    Case GamesNavigation.ByTag
                        gamesStats.StatsType = GamesStatistics.ByTag
                    Case GamesNavigation.ByGenre
                        FindOutlookGrid.GroupColumn(GamesColumn.ColumnGenre.ToString, SortOrder.Ascending, Nothing)
                        gamesStats.StatsType = GamesStatistics.ByGenre
                    Case GamesNavigation.ByESD
                        FindOutlookGrid.GroupColumn(GamesColumn.ColumnESD.ToString, SortOrder.Ascending, Nothing)
                        gamesStats.StatsType = GamesStatistics.ByESD
                End Select
                LoadData(True, True, True, True)
            Else
                ' Raises the flag that the collection, navigation and tree-click handlers check,
                ' so they do nothing while the root node is selected and the tree and grid are
                ' reloaded.
                DisableEventsTemp = True

                Dim tv = FindGameTreeview()
                If tv IsNot Nothing Then
                    tv.SelectedNode = tv.Nodes(0)
                End If

                LoadData(True, True, False, False)
            End If

            ' Selects the first game in the open views, then displays whatever the active page
            ' reports as selected, without forcing the details page.
            DisplayGame(SelectFirstGame, False)
        End If
    End Sub

    ''' <summary>
    ''' Handles click in a TreeView to get info according to selected node
    ''' </summary>
    Private Sub GamesNavigationTreeNodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs)
        ' The node Tag decides the action. A numeric tag is a game id and is displayed with the
        ' details page. The tag "all" clears the filter. Any other tag is cut after its first four
        ' characters; for example, "abcdXYZ" gives "XYZ". The reload then passes False as the tree
        ' flag, so the tree being clicked is not rebuilt.
        If Not DisableEventsTemp Then
            'Directement dans l'event accessible sans besoin d'actions sur les pages
            Dim tv As KryptonTreeView = FindGameTreeview()
            If tv.SelectedNode.Tag IsNot Nothing Then
                If IsNumeric(tv.SelectedNode.Tag) Then
                    Me.KryptonDockingManager.PageForUniqueName(StaticInfos.PAGEDETAILS)
                    DisplayGame(DataManager.Instance.GetGame(tv.SelectedNode.Tag), True)
                Else
                    If tv.SelectedNode.Tag.ToString = "all" Then
                        LoadDataParameter = ""
                    Else
                        LoadDataParameter = tv.SelectedNode.Tag.ToString.Substring(4)
                    End If
                    LoadData(False, True, True, True)
                End If
                ' Runs after both branches: the first game is selected in the grid and thumbnail
                ' views, and the active page's selection is displayed without forcing the details
                ' page.
                DisplayGame(SelectFirstGame, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles Click in the Game ImageListView
    ''' </summary>
    Private Sub GamesImageListViewItemClick(sender As Object, e As ItemClickEventArgs)
        ' A left click displays the first selected thumbnail. A right click reuses the grid's
        ' context menu, and its Tag is set to "ImgList" first so the shared menu can tell it was
        ' opened from the image list.
        If e.Buttons = MouseButtons.Left Then
            If FindGameImageListView.SelectedItems.Count > 0 Then
                DisplayGame(DataManager.Instance.GetGame(FindGameImageListView.SelectedItems(0).Tag), True)
            End If
        ElseIf e.Buttons = MouseButtons.Right Then
            KCtxMenuGrid.Tag = "ImgList"
            KCtxMenuGrid.Show(Me)
        End If
    End Sub

    Private Sub KRibbonAbout_Click(sender As Object, e As EventArgs) Handles KRibbonAbout.Click
        Dim af As New AboutForm
        af.ShowDialog()
        af.Dispose()
    End Sub

    Private Sub KRibbonUpdateApp_Click(sender As Object, e As EventArgs) Handles KRibbonUpdateApp.Click
        Dim uaf As New UpdateApplicationForm
        uaf.ShowDialog()
        uaf.Dispose()
    End Sub

    Private Sub KRibbonAddGame_Click(sender As Object, e As EventArgs) Handles KRibbonAddGame.Click
        AddGame()
    End Sub

    Private Sub KRibbonAddPlatform_Click(sender As Object, e As EventArgs) Handles KRibbonAddPlatform.Click
        ' Opens the platform editor in add mode with no item to edit, and disposes it when it
        ' closes. No data reload follows.
        Dim platformEditor As New GenericItemEditorForm(EnumDataList.Platforms, EditAddType.ADD, Nothing)
        platformEditor.ShowDialog()
        platformEditor.Dispose()
    End Sub

    Private Sub KRibbonEditGame_Click(sender As Object, e As EventArgs) Handles KRibbonEditGame.Click
        EditGame(GetSelectedGame, GameEditorDetailedPage.Main)
    End Sub

    Private Sub KRibbonGameDelete_Click(sender As Object, e As EventArgs) Handles KRibbonDeleteGame.Click
        DeleteGame(GetSelectedGame)
    End Sub

    Private Sub KRibbonHelp_Click(sender As Object, e As EventArgs) Handles KRibbonHelp.Click
        ' A French UI culture picks the French help site; every other culture picks the default
        ' one.
        Dim sCurrentUICulture As String = System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
        Dim sDomain As String = If(sCurrentUICulture = "fr", "fr", "com")
        System.Diagnostics.Process.Start("https://www.support-" & sDomain & ".example/products/gamext-desktop/support/")
    End Sub

    Private Sub KRibbonDatabaseOps_Click(sender As Object, e As EventArgs) Handles KRibbonDatabaseOps.Click
        ' Same pattern as LoadOptions: the database form's recorded actions are replayed after it
        ' closes and before it is disposed.
        Dim dbf As New DatabaseForm
        dbf.ShowDialog()
        DoActionsAfterFormClosed(dbf.DatabaseActions)
        dbf.Dispose()
    End Sub

    Private Sub KRibbonNavigation_Click(sender As Object, e As EventArgs) Handles KRibbonNavigation.Click
        ' Each view button shows and selects its page by unique name, passing True, whereas
        ' DisplayGame passes False for the details page.
        ShowAndSelectPage(StaticInfos.PAGENAVIGATION, True)
    End Sub

    Private Sub KRibbonDisplay_Click(sender As Object, e As EventArgs) Handles KRibbonDisplay.Click
        ShowAndSelectPage(StaticInfos.PAGEDISPLAY, True)
    End Sub

    Private Sub KRibbonStats_Click(sender As Object, e As EventArgs) Handles KRibbonStats.Click
        ShowAndSelectPage(StaticInfos.PAGESTATISTICS, True)
    End Sub

    Private Sub KRibbonDataGridView_Click(sender As Object, e As EventArgs) Handles KRibbonDataGridView.Click
        ShowAndSelectPage(StaticInfos.PAGEDATAGRIDVIEW, True)
    End Sub

    Private Sub KRibbonThumbnails_Click(sender As Object, e As EventArgs) Handles KRibbonThumbnails.Click
        ShowAndSelectPage(StaticInfos.PAGEIMAGEVIEW, True)
    End Sub

    Private Sub KRibbonDetails_Click(sender As Object, e As EventArgs) Handles KRibbonDetails.Click
        ShowAndSelectPage(StaticInfos.PAGEDETAILS, True)
    End Sub

    Private Sub KRibbonTotals_Click(sender As Object, e As EventArgs) Handles KRibbonTotals.Click
        ShowAndSelectPage(StaticInfos.PAGETOTALS, True)
    End Sub

    Private Sub KRibbonCloudSync_Click(sender As Object, e As EventArgs) Handles KRibbonCloudSync.Click
        ' Missing credentials lead to a prompt. On Yes, the login form is shown, and only a Cancel
        ' result from it stops the sync; any other result goes on to the synchronization form. On
        ' No, nothing happens. With both credentials set, the synchronization form opens directly.
        If String.IsNullOrEmpty(Options.Instance.CloudAccount) OrElse String.IsNullOrEmpty(Options.Instance.CloudAPIKey) Then
            If KryptonMessageBox.Show("It seems you do not have set up the credentials for your cloud account or you do not have created one. Would you like to do it now ?",
                                      "Cloud Account", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                Dim clf As New CloudLogInForm
                clf.ShowDialog(Me)
                If clf.DialogResult = DialogResult.Cancel Then
                    clf.Dispose()
                    Exit Sub
                End If
                clf.Dispose()
                Dim clsf As New CloudSynchronizationForm
                clsf.ShowDialog(Me)
                clsf.Dispose()
            Else
                Exit Sub
            End If
        Else
            Dim clsf As New CloudSynchronizationForm
            clsf.ShowDialog(Me)
            clsf.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Selects first game available in a visible grid/treeview/image list
    ''' </summary>
    Private Function SelectFirstGame() As Game
        ' Selects the first game in each open view, then takes the game from the active page. If
        ' the active page is not the navigation, grid or thumbnail page, the result is Nothing
        ' even though the views have a selection.
        Dim g As Game = Nothing

        If FindKryptonPageGameDataGridView() IsNot Nothing Then
            FindUCGameDataGridView.SelectFirstGame()
        End If

        If FindKryptonPageGameThumbnailView() IsNot Nothing Then
            FindUCGameThumbnailsView.SelectFirstGame()
        End If

        g = GetSelectedGame()
        Return g
    End Function

    Private Function SelectRandomGame() As Game
        'Step 1 : find game
        Dim id As Integer = -1
        ' The grid takes precedence. The random pick is made in one view and mirrored into the
        ' other by id, so both show the same game. When neither page is open, id stays -1 and is
        ' passed to GetGame as is.
        If FindKryptonPageGameDataGridView() IsNot Nothing Then
            id = FindUCGameDataGridView.SelectedRandomGame
            If FindKryptonPageGameThumbnailView() IsNot Nothing Then
                FindUCGameThumbnailsView.SelectFromIdGame(id)
            End If
        ElseIf FindKryptonPageGameThumbnailView() IsNot Nothing Then
            id = FindUCGameThumbnailsView.SelectedRandomGame
            If FindKryptonPageGameDataGridView() IsNot Nothing Then
                FindUCGameDataGridView.SelectFromIdGame(id)
            End If
        End If

        Return DataManager.Instance.GetGame(id)
    End Function

    ''' <summary>
    ''' Returns the selected game according to active page
    ''' </summary>
    Public Function GetSelectedGame() As Game
        ' With no active page in the workspace, the answer is Nothing.
        If KryptonDockableWorkspaceMain.ActivePage IsNot Nothing Then
            Return GetSelectedGame(KryptonDockableWorkspaceMain.ActivePage.UniqueName)
        End If
        Return Nothing
    End Function

    Protected Function GetSelectedGame(page As String) As Game
        Dim g As Game = Nothing
        Select Case page
            Case StaticInfos.PAGENAVIGATION
                ' Reads the active page directly, expecting the selected tree node to be a
                ' GameTreeNodeGame whose Tag holds the game id.
                g = DataManager.Instance.GetGame(CType(CType(KryptonDockableWorkspaceMain.ActivePage, KryptonPageNavigation).TreeView.SelectedNode, GameTreeNodeGame).Tag)
            Case StaticInfos.PAGEDATAGRIDVIEW
                ' With the grid closed, the null-conditional makes the comparison Nothing, which
                ' If treats as False, so the branch is skipped. Group rows are rejected because
                ' they carry no game.
                If FindOutlookGrid?.SelectedRows.Count > 0 Then
                    If Not DirectCast(FindOutlookGrid?.SelectedRows(0), OutlookGridRow).IsGroupRow Then
                        g = DataManager.Instance.GetGame(FindOutlookGrid?.SelectedRows(0).Tag)
                    End If
                End If
            Case StaticInfos.PAGEIMAGEVIEW
                If FindGameImageListView()?.SelectedItems.Count > 0 Then
                    g = DataManager.Instance.GetGame(FindGameImageListView()?.SelectedItems(0).Tag)
                End If
        End Select

        Return g
    End Function

    Private Sub AddGame()
        ' The wait cursor covers only the editor's construction and is restored before the modal
        ' dialog appears. Add mode uses the data manager's collection type and the simple editor
        ' mode.
        Cursor.Current = Cursors.WaitCursor
        Dim geForm As Form = New GameEditorForm(DataManager.Instance.CollectionType, EditAddType.ADD, GameEditorMode.Simple, Nothing, GameEditorDetailedPage.Main)
        Cursor.Current = Cursors.Default

        If geForm IsNot Nothing Then
            geForm.ShowDialog(Me)

            ' On OK, an active filter is reapplied so the new game is filtered like the others,
            ' and then all views are reloaded.
            If geForm.DialogResult = DialogResult.OK Then
                If DataManager.Instance.IsFiltered Then DataManager.Instance.FilterGames()
                LoadData(True, True, True, True)
            End If
            geForm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Edits a game
    ''' </summary>
    ''' <param name="g">Game to edit</param>
    ''' <param name="detailsPage">Details tab to display</param>
    Private Sub EditGame(g As Game, detailsPage As GameEditorDetailedPage)
        ' Before editing, it records the grid row shown at the top, or -1 when the grid shows no
        ' cell, so the scroll position can be restored after the reload rebuilds the rows.
        If g IsNot Nothing Then
            Dim uCtrlGameDataGrid As KryptonOutlookGrid = FindOutlookGrid()
            Dim selectedRowIndex As Integer = -1

            Dim isGrid As Boolean

            isGrid = uCtrlGameDataGrid IsNot Nothing
            If isGrid Then selectedRowIndex = If(uCtrlGameDataGrid.FirstDisplayedCell?.RowIndex, -1)

            Cursor.Current = Cursors.WaitCursor
            ' Editing always opens the detailed editor for the Game collection type, on the tab
            ' the caller asked for.
            Dim f As New GameEditorForm(EnumCollectionType.Game, EditAddType.EDIT, GameEditorMode.Detailed, g, detailsPage)
            Cursor.Current = Cursors.Default
            f.ShowDialog()

            If f.DialogResult = DialogResult.OK Then
                If DataManager.Instance.IsFiltered Then DataManager.Instance.FilterGames()
                LoadData(True, True, True, True)

                ' Shows the edited game object again without forcing the details page, so the
                ' details and ribbon reflect the saved changes.
                DisplayGame(g, False)

                ' The scroll is restored only if the saved row still exists. For example, a saved
                ' index of 40 with 35 rows after the reload leaves the scroll where the reload put
                ' it.
                If isGrid AndAlso selectedRowIndex <> -1 AndAlso selectedRowIndex < FindOutlookGrid.Rows.Count Then
                    uCtrlGameDataGrid.FirstDisplayedScrollingRowIndex = selectedRowIndex
                End If
            End If
            f.Dispose()
        End If
    End Sub

    Private Sub DeleteGame(g As Game)
        If g IsNot Nothing Then
            ' The confirmation text is filled with the game name and its platform name. An
            ' IdPlatform of zero or less gives an empty platform name instead of a lookup.
            If KryptonMessageBox.Show(String.Format(LangManager.Instance.GetString("DeleteGameConfirmation"),
                                                     g.Name, If(g.IdPlatform > 0, DataManager.Instance.GetPlatform(g.IdPlatform).Name, "")),
                                     LangManager.Instance.GetString("Confirmation"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' After the delete, an active filter is reapplied and every view is reloaded, so
                ' the removed game disappears everywhere.
                DataManager.Instance.DeleteGame(g)
                If DataManager.Instance.IsFiltered Then DataManager.Instance.FilterGames()
                LoadData(True, True, True, True)
            End If
        End If
    End Sub
End Class
