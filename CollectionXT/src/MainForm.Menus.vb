' Connects the main form's context menus, ribbon buttons, app menu, quick access toolbar and image
' view double-click to the form's game operations. The grid context menu is rebuilt each time it
' opens. Its Tag picks the data grid page or the image view page, and the current selection
' decides which items show: a group row, a game, or nothing. Each status submenu item carries its
' status value in Tag, and one shared click handler writes that value to the selected game,
' refilters if filters are active and reloads. The ribbon's recent documents list keeps game Ids
' in Tag. It is capped, saved one Id per line and read back only while empty. A layout reset
' rebuilds the default docking pages, and GlobalSaving writes window and ribbon state into the
' docking XML.
Imports System.ComponentModel
Imports System.IO
Imports ComponentFactory.Krypton.Ribbon
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Workspace
Imports ComponentFactory.Krypton.Docking
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid

Partial Public Class MainForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

#Region "UI events: Context Menu events"

    ''' <summary>
    ''' Runs before the menu is shown, and the menu's Tag ("Grid" or "ImgList") picks the branch.
    ''' With any other Tag, every item keeps the visibility set on the previous opening. In each
    ''' branch the matching page is selected and its docking cell made active before that view's
    ''' selection is read.
    ''' </summary>
    Private Sub KCtxMenuGrid_Opening(sender As Object, e As CancelEventArgs) Handles KCtxMenuGrid.Opening
        Select Case KCtxMenuGrid.Tag
            Case "Grid"
                KryptonDockingManager.FindDockingWorkspace("Workspace").SelectPage(PAGEDATAGRIDVIEW)

                KryptonDockableWorkspaceMain.ActiveCell = KryptonDockingManager.DockingCellForPage(PAGEDATAGRIDVIEW)
                Dim olvGame = FindOutlookGrid()

                KCtxGridMenuItemAdd.Visible = True

                ' Only the first selected row decides the layout. A group row shows just the group
                ' heading and expand/collapse items and hides all game items. A game row does the
                ' reverse and also rebuilds the status submenu.
                If olvGame.SelectedRows.Count > 0 Then
                    'Selected Row
                    If DirectCast(olvGame.SelectedRows(0), JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.OutlookGridRow).IsGroupRow Then
                        KCtxGridMenuHeadingGroupRow.Visible = True
                        KCtxGridMenuIGroupRowItems.Visible = True

                        KCtxGridMenuSepAddEdit.Visible = False
                        KCtxGridMenuItemEdit.Visible = False
                        KCtxGridMenuItemDelete.Visible = False
                        KCtxGridMenuItemEditTags.Visible = False
                        KCtxGridMenuItemAmazon.Visible = False
                        KCtxGridMenuSepAmazon.Visible = False
                        KCtxGridMItemEditStatus.Visible = False
                    Else
                        KCtxGridMenuHeadingGroupRow.Visible = False
                        KCtxGridMenuIGroupRowItems.Visible = False

                        KCtxGridMenuSepAddEdit.Visible = True
                        KCtxGridMenuItemEdit.Visible = True
                        KCtxGridMenuItemDelete.Visible = True
                        KCtxGridMenuItemEditTags.Visible = True
                        KCtxGridMenuItemAmazon.Visible = False
                        ' The separator copies the Amazon item's visibility, so the two always
                        ' hide and show together.
                        KCtxGridMenuSepAmazon.Visible = KCtxGridMenuItemAmazon.Visible
                        KCtxGridMItemEditStatus.Visible = True

                        'Displaying available status
                        Dim items([Enum].GetNames(GetType(EnumGameStatus)).Count - 1) As KryptonContextMenuItemBase
                        Dim i As Integer = 0
                        ' The row's Tag is passed to GetGame to read the current status. That
                        ' status sets the check mark in the loop below.
                        Dim selectedStatus As Integer = DataManager.Instance.GetGame(DirectCast(olvGame.SelectedRows(0), JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.OutlookGridRow).Tag).Status
                        For Each [enum] In PublicFcts.GetLocalizedEnum(Of EnumGameStatus)()
                            items(i) = New KryptonContextMenuItem([enum].Item2, DataManager.Instance.GetGameStatusImage([enum].Item1), AddressOf KCtxGridMenuStatusChanged_Click) With {.Tag = [enum].Item1}
                            ' Only the entry whose value equals the game's status is checked. For
                            ' example, a game with status 2 gets a check on the item whose Tag is
                            ' 2 and on no other item.
                            If [enum].Item1 = selectedStatus Then
                                CType(items(i), KryptonContextMenuItem).Checked = True
                            End If

                            i += 1
                        Next
                        ' Clearing first replaces the items built on the previous opening. Without
                        ' it, status entries would pile up each time the menu opens.
                        KCtxGridMenuEditStatusItems.Items.Clear()
                        KCtxGridMenuEditStatusItems.Items.AddRange(items)
                    End If

                Else
                    'No selected row
                    KCtxGridMenuHeadingGroupRow.Visible = False
                    KCtxGridMenuIGroupRowItems.Visible = False
                    KCtxGridMenuSepAddEdit.Visible = False
                    KCtxGridMenuItemEdit.Visible = False
                    KCtxGridMenuItemDelete.Visible = False
                    KCtxGridMenuItemEditTags.Visible = False
                    KCtxGridMenuItemAmazon.Visible = False
                    KCtxGridMenuSepAmazon.Visible = False
                    KCtxGridMItemEditStatus.Visible = False
                End If

            ' In this branch the group row items are always hidden. One or more selected images
            ' show the same game items as a selected grid row.
            Case "ImgList"
                KryptonDockingManager.FindDockingWorkspace("Workspace").SelectPage(PAGEIMAGEVIEW)

                KryptonDockableWorkspaceMain.ActiveCell = KryptonDockingManager.DockingCellForPage(PAGEIMAGEVIEW)
                Dim gameImgList = FindGameImageListView()

                KCtxGridMenuItemAdd.Visible = True
                KCtxGridMenuHeadingGroupRow.Visible = False
                KCtxGridMenuIGroupRowItems.Visible = False

                If gameImgList.SelectedItems.Count > 0 Then
                    KCtxGridMenuSepAddEdit.Visible = True
                    KCtxGridMenuItemEdit.Visible = True
                    KCtxGridMenuItemDelete.Visible = True
                    KCtxGridMenuItemEditTags.Visible = True
                    KCtxGridMenuItemAmazon.Visible = False
                    KCtxGridMenuSepAmazon.Visible = KCtxGridMenuItemAmazon.Visible
                    KCtxGridMItemEditStatus.Visible = True

                    'Displaying available status
                    Dim items([Enum].GetNames(GetType(EnumGameStatus)).Count - 1) As KryptonContextMenuItemBase
                    Dim i As Integer = 0
                    ' The item's Tag is converted with CInt to the game Id, and the status submenu
                    ' is built the same way as in the grid branch.
                    Dim selectedStatus As Integer = DataManager.Instance.GetGame(CInt(gameImgList.SelectedItems(0).Tag)).Status
                    For Each [enum] In PublicFcts.GetLocalizedEnum(Of EnumGameStatus)()
                        items(i) = New KryptonContextMenuItem([enum].Item2, DataManager.Instance.GetGameStatusImage([enum].Item1), AddressOf KCtxGridMenuStatusChanged_Click) With {.Tag = [enum].Item1}
                        If [enum].Item1 = selectedStatus Then
                            CType(items(i), KryptonContextMenuItem).Checked = True
                        End If

                        i += 1
                    Next
                    KCtxGridMenuEditStatusItems.Items.Clear()
                    KCtxGridMenuEditStatusItems.Items.AddRange(items)

                Else
                    KCtxGridMenuSepAddEdit.Visible = False
                    KCtxGridMenuItemEdit.Visible = False
                    KCtxGridMenuItemDelete.Visible = False
                    KCtxGridMenuItemEditTags.Visible = False
                    KCtxGridMenuItemAmazon.Visible = False
                    KCtxGridMenuSepAmazon.Visible = False
                    KCtxGridMItemEditStatus.Visible = False
                End If
        End Select
    End Sub

    Private Sub KCtxGridMenuItemAdd_Click(sender As Object, e As EventArgs) Handles KCtxGridMenuItemAdd.Click
        AddGame()
    End Sub

    ''' <summary>
    ''' Shared by every status item built in KCtxGridMenuOpening, whose Tag holds the status value
    ''' to apply to the game returned by GetSelectedGame. The game is saved through UpdateGame
    ''' first. If filters are active they are then re-run, so the filtered set is recomputed with
    ''' the new status before LoadData reloads.
    ''' </summary>
    Private Sub KCtxGridMenuStatusChanged_Click(sender As Object, e As EventArgs)
        Dim g = GetSelectedGame()
        g.Status = CInt(CType(sender, KryptonContextMenuItem).Tag)
        DataManager.Instance.UpdateGame(g)
        If DataManager.Instance.IsFiltered Then
            DataManager.Instance.FilterGames()
        End If

        LoadData(True, True, True, True)
    End Sub

    Private Sub KCtxGridMenuItemEdit_Click(sender As Object, e As EventArgs) Handles KCtxGridMenuItemEdit.Click
        EditGame(GetSelectedGame(), GameEditorDetailedPage.Main)
    End Sub

    Private Sub KCtxGridMenuItemEditTags_Click(sender As Object, e As EventArgs) Handles KCtxGridMenuItemEditTags.Click
        EditGame(GetSelectedGame(), GameEditorDetailedPage.Personal)
    End Sub

    Private Sub KCtxGridMenuItemEditPH_Click(sender As Object, e As EventArgs) Handles KCtxGridMenuItemEditPH.Click
        EditGame(GetSelectedGame(), GameEditorDetailedPage.PriceHistory)
    End Sub

    Private Sub KCtxGridMenuItemDelete_Click(sender As Object, e As EventArgs) Handles KCtxGridMenuItemDelete.Click
        DeleteGame(GetSelectedGame())
    End Sub

    ''' <summary>
    ''' This item and Collapse are visible only when the first selected grid row is a group row, so
    ''' the cast to OutlookGridRow is made on that row.
    ''' </summary>
    Private Sub KCtxGridMenuItemExpand_Click(sender As Object, e As EventArgs) Handles KCtxGridMenuItemExpand.Click
        CType(FindOutlookGrid().SelectedRows(0), OutlookGridRow).ExpandGroup()
    End Sub

    Private Sub KCtxGridMenuItemCollapse_Click(sender As Object, e As EventArgs) Handles KCtxGridMenuItemCollapse.Click
        CType(FindOutlookGrid().SelectedRows(0), OutlookGridRow).CollapseGroup()
    End Sub
#End Region

#Region "UI events: Ribbon"
    Private Sub KBtnRibbonSearchTabSearchNow_Click(sender As Object, e As EventArgs) Handles KBtnRibbonSearchTabSearchNow.Click
        AdvancedSearch(KRibbonTextBoxContextSearch.Text)
    End Sub

    Private Sub KBtnRibbonSearchTabClearSearch_Click(sender As Object, e As EventArgs) Handles KBtnRibbonSearchTabClearSearch.Click
        EraseSearch()
    End Sub

    ''' <summary>
    ''' Bound to KRibbonBtnToogleFilters. It flips every filter in DataManager and then raises
    ''' FiltersChanged with ActiveChanged. Unlike the clear button, it does not call LoadData itself
    ''' and leaves reloading to whatever handles that event.
    ''' </summary>
    Private Sub KRibbonBtnActiveFilters_Click(sender As Object, e As EventArgs) Handles KRibbonBtnToogleFilters.Click
        DataManager.Instance.ToogleAllFilters()
        EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.ActiveChanged))
    End Sub

    ''' <summary>
    ''' Filters are cleared in DataManager first, then the filter item list in the display control
    ''' is refreshed, and then all data is reloaded.
    ''' </summary>
    Private Sub KRibbonBtnClearFilters_Click(sender As Object, e As EventArgs) Handles KRibbonBtnClearFilters.Click
        DataManager.Instance.ClearAllFilters()
        FindUCGameDisplay.UpdateFilterItemsList()

        LoadData(True, True, True, True)
    End Sub
#End Region

#Region "UI events: Image List view"
    ''' <summary>
    ''' Opens the editor on its main page for the game selected on the image view page, rather than
    ''' on whichever page is active.
    ''' </summary>
    Private Sub ImageListViewDoubleClick(sender As Object, e As Manina.Windows.Forms.ItemClickEventArgs)
        EditGame(GetSelectedGame(PAGEIMAGEVIEW), GameEditorDetailedPage.Main)
    End Sub
#End Region

#Region "UI events: App Menu"
    Private Sub BtnSpecAppMenuExit_Click(sender As Object, e As EventArgs) Handles BtnSpecAppMenuExit.Click
        Me.Close()
    End Sub

    Private Sub KCtxtMenuItemNewGame_Click(sender As Object, e As EventArgs) Handles KCtxtMenuItemNewGame.Click
        AddGame()
    End Sub

    Private Sub KCtxtMenuItemSettings_Click(sender As Object, e As EventArgs) Handles KCtxtMenuItemSettings.Click
        LoadOptions()
    End Sub

    Private Sub KCtxtMenuItemUpdates_Click(sender As Object, e As EventArgs) Handles KCtxtMenuItemUpdates.Click
        ' A form shown with ShowDialog is not disposed when it closes, so each dialog here is
        ' disposed explicitly once it returns.
        Dim UpdateApp As New UpdateApplicationForm
        UpdateApp.ShowDialog()
        UpdateApp.Dispose()
    End Sub

    Private Sub KCtxtMenuItemAbout_Click(sender As Object, e As EventArgs) Handles KCtxtMenuItemAbout.Click
        Dim aboutApplication As New AboutForm
        aboutApplication.ShowDialog()
        aboutApplication.Dispose()
    End Sub
#End Region

#Region "Recent Game"

    ''' <summary>
    ''' Puts the game at the top of the ribbon's recent documents, creating an entry with a click
    ''' handler if none exists. The list is then trimmed to 9 entries.
    ''' </summary>
    Private Sub AddRecentGame(ByVal g As Game)
        Dim recentDoc As KryptonRibbonRecentDoc = Nothing

        ' Existing entries are matched by game Id, so games with the same name keep separate
        ' entries.
        For Each item In KryptonRibbon.RibbonAppButton.AppButtonRecentDocs
            If CInt(CType(item, KryptonRibbonRecentDoc).Tag) = g.Id Then
                recentDoc = item
                Exit For
            End If
        Next

        If recentDoc Is Nothing Then
            recentDoc = New KryptonRibbonRecentDoc
            AddHandler recentDoc.Click, AddressOf RecentDocItemClicked
            recentDoc.Text = g.Name
            recentDoc.Tag = g.Id
        End If

        ' Removing before inserting at index 0 moves an existing entry to the top instead of
        ' listing it twice.
        KryptonRibbon.RibbonAppButton.AppButtonRecentDocs.Remove(recentDoc)
        KryptonRibbon.RibbonAppButton.AppButtonRecentDocs.Insert(0, recentDoc)

        ' The loop removes from the end down to index 9. For example, with 10 entries it runs once
        ' for i = 10 and removes index 9, leaving 9. With 12 entries it removes indexes 11, 10 and
        ' 9.
        If KryptonRibbon.RibbonAppButton.AppButtonRecentDocs.Count > 9 Then
            For i As Integer = KryptonRibbon.RibbonAppButton.AppButtonRecentDocs.Count To 10 Step -1
                KryptonRibbon.RibbonAppButton.AppButtonRecentDocs.RemoveAt(i - 1)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the file (append is False) with one game Id per line, top entry first.
    ''' InitializeRibbonRecentDoc reads it back with Add, which restores the same order. Any error
    ''' is passed to CrashException instead of being thrown.
    ''' </summary>
    Private Sub SaveRecentGameToFile()
        Try
            Using sw As New StreamWriter(GetRecentGamesFile, False)
                For i As Integer = 0 To KryptonRibbon.RibbonAppButton.AppButtonRecentDocs.Count - 1
                    sw.WriteLine(KryptonRibbon.RibbonAppButton.AppButtonRecentDocs(i).Tag.ToString())
                Next
            End Using
        Catch ex As Exception
            CrashException(ex, Options.Instance.AnalyticsData)
        End Try
    End Sub

    ''' <summary>
    ''' A clicked entry moves to the top of the list, and its Tag Id is used to fetch and display
    ''' the game.
    ''' </summary>
    Private Sub RecentDocItemClicked(sender As Object, e As EventArgs)
        Dim item = CType(sender, KryptonRibbonRecentDoc)

        KryptonRibbon.RibbonAppButton.AppButtonRecentDocs.Remove(item)
        KryptonRibbon.RibbonAppButton.AppButtonRecentDocs.Insert(0, item)
        DisplayGame(DataManager.Instance.GetGame(CInt(item.Tag)), True)
    End Sub

    ''' <summary>
    ''' Entries are appended in file order and no cap is applied here. Ids for which GetGame returns
    ''' Nothing are skipped. A line that is not a number makes CInt throw, which stops loading and
    ''' goes to CrashException.
    ''' </summary>
    Private Sub InitializeRibbonRecentDoc(ByVal collectType As EnumCollectionType)
        Try
            ' The recent list is loaded only for game collections, only while it is empty, and only
            ' when the file exists.
            If collectType = EnumCollectionType.Game AndAlso KryptonRibbon.RibbonAppButton.AppButtonRecentDocs.Count = 0 AndAlso System.IO.File.Exists(GetRecentGamesFile()) Then
                Dim line As String
                Dim recentDoc As KryptonRibbonRecentDoc

                Using sr As New StreamReader(GetRecentGamesFile)
                    ' The loop checks for the end of file only after processing a line. The last
                    ' pass therefore converts the Nothing returned by ReadLine, which CInt turns
                    ' into 0, and adds an entry only if GetGame returns a game for it.
                    Do
                        line = sr.ReadLine()
                        Dim g As Game = DataManager.Instance.GetGame(CInt(line))
                        If Not g Is Nothing Then
                            recentDoc = New KryptonRibbonRecentDoc
                            AddHandler recentDoc.Click, AddressOf RecentDocItemClicked
                            recentDoc.Text = g.Name
                            recentDoc.Tag = g.Id
                            KryptonRibbon.RibbonAppButton.AppButtonRecentDocs.Add(recentDoc)
                        End If
                    Loop While Not line Is Nothing
                End Using
            End If
        Catch ex As Exception
            CrashException(ex, Options.Instance.AnalyticsData)
        End Try
    End Sub
#End Region

#Region "UI events: QAT"

    Private Sub KRibbonQATBtnBackup_Click(sender As Object, e As EventArgs) Handles KRibbonQATBtnBackup.Click
        Dim backupFrm As New BackupForm
        backupFrm.ShowDialog()
        backupFrm.Dispose()
    End Sub

    Private Sub KRibbonQATBtnReset_Click(sender As Object, e As EventArgs) Handles KRibbonQATBtnReset.Click
        ResetDockingToDefaultLayout()
    End Sub

    Private Sub ResetDockingToDefaultLayout()
        ' DisableEventsTemp stays True while the pages are torn down and rebuilt, and it is
        ' cleared at the very end whether or not the rebuild failed.
        DisableEventsTemp = True

        ' Both docked pages and workspace pages are removed, so LoadDefaultDockingLayout starts
        ' from an empty docking manager.
        Me.KryptonDockingManager.RemoveAllPages(True)
        Me.KryptonDockingManager.FindDockingWorkspace("Workspace").RemoveAllPages(True)

        Me.SuspendLayout()
        Try
            LoadDefaultDockingLayout()
            ' The grid column configuration is reset for the current collection type before
            ' LoadData fills the rebuilt views.
            DataGridViewSetup.Instance.LoadDefaultConfiguration(FindOutlookGrid(), DataManager.Instance.CollectionType)
            LoadData(True, True, True, True)

            ' The flag is set again after LoadData, so the two resize calls run with it set to
            ' True whatever LoadData left it as. The null-conditional calls skip any view that was
            ' not found.
            DisableEventsTemp = True
            FindUCGameDataGridView()?.OutlookGrid_Resize()
            FindUCGameThumbnailsView()?.ImageListView_Resize()

        Catch ex As Exception
            ' Errors during the rebuild are shown to the user with the message and stack trace
            ' instead of being thrown. Layout is resumed afterwards in either case.
            KryptonMessageBox.Show(Me, ex.Message & ex.StackTrace,
                                   "Error",
                                   MessageBoxButtons.OK,
                                   MessageBoxIcon.Error,
                                   MessageBoxDefaultButton.Button1,
                                   CType(&H40000, MessageBoxOptions))
        End Try
        Me.ResumeLayout()

        DisableEventsTemp = False
    End Sub

    Private Sub LoadDefaultDockingLayout()

        ' Adds the grid and thumbnail pages to the "Workspace" workspace first. The next line
        ' depends on the grid page already having a cell.
        KryptonDockingManager.AddToWorkspace("Workspace", New KryptonPage() {
                                             New KryptonPageGameDataGridView(),
                                             New KryptonPageGameThumbnailView()})

        'Add page on workspace - gameOverview
        Dim Workspace = CType(KryptonDockingManager.DockingCellForPage(PAGEDATAGRIDVIEW).WorkspaceParent, KryptonWorkspaceSequence)
        Dim workspaceCell1 = CreateCell("CellDetails", "")

        workspaceCell1.Pages.AddRange(New KryptonPage() {New KryptonPageGameDetails(),
                                                         New KryptonPageGameStatistics(countStatsPages),
                                                         New KryptonPageGameTotals()})
        ' countStatsPages is passed to the new statistics page and then incremented, so a later
        ' statistics page gets the next number.
        countStatsPages += 1
        workspaceCell1.Bar.TabBorderStyle = CType(4, TabBorderStyle)
        Workspace.Children.Add(workspaceCell1)

        ' game navigation workspace
        KryptonDockingManager.AddDockspace("Control", DockingEdge.Top,
                                               New KryptonPage() {
                                               New KryptonPageNavigation,
                                               New KryptonPageDisplay})

        ' Navigation, release display and collection display are reset to By title and All,
        ' matching the freshly built navigation and display pages.
        DataManager.Instance._gamesNavigation = GamesNavigation.ByTitle
        DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.All
        DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.All

        ' Only the first statistics page found is configured. It is set to by platform, a pie
        ' chart with values shown, and sorting by numbers. If no statistics page exists, this step
        ' is skipped.
        Dim gameStats = FindKryptonPagesGameStatistics()?.First.UCGameStatistics
        If Not gameStats Is Nothing Then
            gameStats.StatsType = GamesStatistics.ByPlatform
            gameStats.ChartType = DataVisualization.Charting.SeriesChartType.Pie
            gameStats.KCtxStatsOptionsShowValues.Checked = True
            gameStats.BtnSpecSortByAlphabetic.Checked = ButtonCheckState.Unchecked
            gameStats.BtnSpecSortByNumbers.Checked = ButtonCheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Adds the form's own settings to the docking manager's saved XML: a Layout element with the
    ''' version, the window's size, location and state, and the ribbon's minimized mode and QAT
    ''' location.
    ''' </summary>
    Private Sub KryptonDockingManager_GlobalSaving(sender As Object, e As DockGlobalSavingEventArgs) Handles KryptonDockingManager.GlobalSaving

        e.XmlWriter.WriteStartElement("Layout")
        e.XmlWriter.WriteAttributeString("V", DockingLayoutVersion)
        e.XmlWriter.WriteEndElement()

        e.XmlWriter.WriteStartElement("MainWindow")
        e.XmlWriter.WriteAttributeString("S", CommonHelper.SizeToString(Me.Size))
        e.XmlWriter.WriteAttributeString("L", CommonHelper.PointToString(Me.Location))
        e.XmlWriter.WriteAttributeString("WindowState", Me.WindowState.ToString())
        e.XmlWriter.WriteEndElement()

        e.XmlWriter.WriteStartElement("KryptonRibbon")
        e.XmlWriter.WriteAttributeString("MinimizedMode", KryptonRibbon.MinimizedMode.ToString())

        e.XmlWriter.WriteStartElement("QAT")
        e.XmlWriter.WriteAttributeString("L", KryptonRibbon.QATLocation.ToString())
        ' Each QAT button is written only as its visibility, in collection order. No button name
        ' or Id is saved, so position is the only thing that tells the buttons apart.
        For Each KryptonRibbonQATButton As KryptonRibbonQATButton In KryptonRibbon.QATButtons
            e.XmlWriter.WriteStartElement("QATButton")
            e.XmlWriter.WriteAttributeString("VI", KryptonRibbonQATButton.Visible.ToString())
            e.XmlWriter.WriteEndElement()
        Next
        e.XmlWriter.WriteEndElement()

        e.XmlWriter.WriteEndElement()
    End Sub
#End Region

End Class
