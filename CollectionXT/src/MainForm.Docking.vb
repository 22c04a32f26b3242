' Saves and restores the main window's screen layout through the docking manager's events, and
' handles ribbon, context-menu and workspace commands. On load, GlobalLoading reads the window and
' ribbon state first. RecreateLoadingPage then builds each saved page through RecreatePage, and
' PageLoading applies that page's attributes. On save, PageSaving writes the same attributes that
' PageLoading reads back, so the two must stay in step. KRibbonSaveCurrentLayout_Click ties it
' together by writing a named layout file, a grid file and a screenshot that share one base name.
Imports System.Threading
Imports ComponentFactory.Krypton.Docking
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Ribbon
Imports ComponentFactory.Krypton.Workspace
Imports JDHSoftware.Krypton.Toolkit.PalettesSelector
Imports JDHSoftware.Krypton.Toolkit.Utils

Partial Public Class MainForm
    Inherits KryptonForm

#Region "Variables"

#End Region

#Region "Code to save/load Screens Configuration"

    ''' <summary>
    ''' Reads the global part of a layout file in a fixed order: Layout, then MainWindow, then
    ''' KryptonRibbon with its QAT child. Each expected element is checked by name, so a file with a
    ''' different element order throws. Every exception is routed to CrashException, so a bad layout
    ''' is reported there rather than propagated to the docking manager.
    ''' </summary>
    Private Sub KryptonDockingManager_GlobalLoading(sender As Object, e As DockGlobalLoadingEventArgs) _
        Handles KryptonDockingManager.GlobalLoading
        Try
            e.XmlReader.Read()
            If e.XmlReader.Name <> "Layout" Then
                Throw New ArgumentException("Element name '" + "Layout" + "' was expected but found '" +
                                            e.XmlReader.Name + "' instead.")
            End If
            ' TryParse leaves versionLayout at 0 when the V attribute is missing or not numeric.
            Integer.TryParse(e.XmlReader.GetAttribute("V"), versionLayout)

            e.XmlReader.Read()
            If e.XmlReader.Name <> "MainWindow" Then
                Throw New ArgumentException("Element name '" + "MainWindow" + "' was expected but found '" +
                                            e.XmlReader.Name + "' instead.")
            End If
            Dim loc = CommonHelper.StringToPoint(e.XmlReader.GetAttribute("L"))
            Dim siz = CommonHelper.StringToSize(e.XmlReader.GetAttribute("S"))
            ' Saved bounds are applied only if the size is plausible (at least 200 wide and more
            ' than 30 high); otherwise the form keeps its default position and size.
            If siz.Width >= 200 AndAlso siz.Height > 30 Then
                ' GetWorkingArea returns the working area of the screen that holds most of the
                ' saved rectangle. The window is shifted back inside it on each axis. For example,
                ' a 1024x768 window saved at X = -50 on a 1920x1040 area starting at 0 is moved to
                ' X = 0. A window at X = 1500 gives 1500 + 1024 > 1920, so it is moved to X = 896.
                Dim workingArea As Rectangle = Screen.GetWorkingArea(New Rectangle(loc, siz))
                If loc.X < workingArea.X Then
                    loc.X = workingArea.X
                ElseIf loc.X + siz.Width > workingArea.Right Then
                    loc.X = workingArea.Right - siz.Width
                End If
                If loc.Y < workingArea.Y Then
                    loc.Y = workingArea.Y
                ElseIf loc.Y + siz.Height > workingArea.Bottom Then
                    loc.Y = workingArea.Bottom - siz.Height
                End If

                ' Manual start position is needed, or the form would ignore Location when it is
                ' first shown.
                StartPosition = FormStartPosition.Manual
                Location = loc
                Size = siz
            End If
            ' WindowState is applied separately from the bounds check, so a maximized state is
            ' restored even when the size was rejected.
            If Not String.IsNullOrEmpty(e.XmlReader.GetAttribute("WindowState")) Then
                WindowState = CType(
                                             [Enum].Parse(
                                                 GetType(FormWindowState),
                                                 e.XmlReader.GetAttribute("WindowState")), FormWindowState)
            End If

            e.XmlReader.Read()
            If e.XmlReader.Name <> "KryptonRibbon" Then
                Throw New ArgumentException("Element name '" + "KryptonRibbon" + "' was expected but found '" +
                                            e.XmlReader.Name + "' instead.")
            End If
            KryptonRibbon.MinimizedMode = CommonHelper.StringToBool(e.XmlReader.GetAttribute("MinimizedMode"))
            ' ReadToDescendant places the reader on the QAT element, whose L attribute holds the
            ' toolbar location as an enum name.
            e.XmlReader.ReadToDescendant("QAT")
            KryptonRibbon.QATLocation = CType(
                                               [Enum].Parse(
                                                   GetType(QATLocation), e.XmlReader.GetAttribute("L")), QATLocation)
            ' The loop walks the nodes after the first QATButton and matches them to the ribbon's
            ' QAT buttons by position. Every node read before the closing QAT tag moves idx
            ' forward by one, so the file must list the buttons in the same order as
            ' KryptonRibbon.QATButtons.
            e.XmlReader.ReadToDescendant("QATButton")
            Dim end_node As Boolean = False
            Dim idx As Integer = 0
            While Not end_node
                If e.XmlReader.NodeType = Xml.XmlNodeType.EndElement Then
                    end_node = (e.XmlReader.Name = "QAT")
                End If
                If Not end_node Then
                    CType(KryptonRibbon.QATButtons(idx), KryptonRibbonQATButton).Visible =
                        CommonHelper.StringToBool(e.XmlReader.GetAttribute("VI"))
                    idx += 1
                    ' Running out of input before the closing QAT tag counts as a malformed file.
                    If Not e.XmlReader.Read() Then
                        Throw New ArgumentException("An element was expected but could not be read in.")
                    End If
                End If
            End While
        Catch ex As Exception
            CrashException(ex, Options.Instance.AnalyticsData)
        End Try
    End Sub

    ''' <summary>
    ''' Adds page-specific attributes to each saved page element. KryptonStorePage instances are
    ''' skipped. Enum values are written as integers, which PageLoading converts back with CType.
    ''' </summary>
    Private Sub KryptonDockingManager_PageSaving(sender As Object, e As DockPageSavingEventArgs) Handles _
        KryptonDockingManager.PageSaving
        Try
            If Not e.Page.GetType() Is GetType(KryptonStorePage)
                Select Case e.Page.UniqueName
                    Case StaticInfos.PAGEDATAGRIDVIEW
                        ' The data grid writes nothing into the layout XML here; its configuration
                        ' is saved separately through DataGridViewSetup for the current collection
                        ' type.
                        DataGridViewSetup.Instance.SaveConfiguration(FindOutlookGrid(), DataManager.Instance.CollectionType)
                    Case StaticInfos.PAGEIMAGEVIEW
                        e.XmlWriter.WriteAttributeString("Size", CommonHelper.SizeToString(FindGameImageListView().ThumbnailSize))
                    Case StaticInfos.PAGENAVIGATION
                        e.XmlWriter.WriteAttributeString("Nav", CInt(DataManager.Instance._gamesNavigation))
                    Case StaticInfos.PAGEDISPLAY
                        e.XmlWriter.WriteAttributeString("Collection", CInt(DataManager.Instance._gamesDisplayCollection))
                        e.XmlWriter.WriteAttributeString("Release", CInt(DataManager.Instance._gamesDisplayRelease))
                    Case StaticInfos.PAGETOTALS
                        e.XmlWriter.WriteAttributeString("TotalDependFilters", CInt(DataManager.Instance.TotalDependFilters))
                    Case Else
                        ' Statistics pages can exist several times, so they are matched by name
                        ' prefix rather than by exact name.
                        If e.Page.UniqueName.StartsWith(StaticInfos.PAGESTATISTICS) Then
                            Dim UCGameStats As UCGameStatistics
                            ' When a statistics page is auto-hidden, the docking manager passes a
                            ' proxy page, so the real page is taken from the proxy before its
                            ' control is read.
                            If e.Page.GetType() Is GetType(KryptonAutoHiddenProxyPage)
                                UCGameStats = CType(CType(e.Page, KryptonAutoHiddenProxyPage).Page, KryptonPageGameStatistics).UCGameStatistics
                            Else
                                UCGameStats = CType(e.Page, KryptonPageGameStatistics).UCGameStatistics
                            End If
                            e.XmlWriter.WriteAttributeString("StatsType", CInt(UCGameStats.StatsType))
                            e.XmlWriter.WriteAttributeString("ChartType", CInt(UCGameStats.ChartType))
                            e.XmlWriter.WriteAttributeString("ShowValues", UCGameStats.KCtxStatsOptionsShowValues.Checked.ToString)
                            ' Only the Numbers button is checked here; any other state is saved as
                            ' Alphabetic.
                            e.XmlWriter.WriteAttributeString("SortOrder", If(UCGameStats.BtnSpecSortByNumbers.Checked = ButtonCheckState.Checked, "Numbers", "Alphabetic"))
                            e.XmlWriter.WriteAttributeString("ElementsNumber", UCGameStats.ElementsNumber.ToString)
                        End If
                End Select
            End If
        Catch ex As Exception
            CrashException(ex, Options.Instance.AnalyticsData)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the attributes written by PageSaving onto the page just recreated. e.Page can be
    ''' Nothing for names that RecreatePage does not know, and those pages are skipped. Each
    ''' attribute is applied only when present, so older files with fewer attributes still load.
    ''' </summary>
    Private Sub KryptonDockingManager_PageLoading(sender As Object, e As DockPageLoadingEventArgs) Handles _
        KryptonDockingManager.PageLoading
        Try
            If e.Page IsNot Nothing Then
                If Not e.Page.GetType() Is GetType(KryptonStorePage)
                    Select Case e.Page.UniqueName
                        Case StaticInfos.PAGEIMAGEVIEW
                            If Not String.IsNullOrEmpty(e.XmlReader.GetAttribute("Size")) Then
                                ' The thumbnail size is applied as saved, but the track bar only
                                ' takes values in its own range. For example, with Minimum 50 and
                                ' Maximum 300, a saved width of 400 sets the track bar to 300
                                ' while the thumbnails keep 400.
                                Dim siz = CommonHelper.StringToSize(e.XmlReader.GetAttribute("Size"))
                                CType(e.Page, KryptonPageGameThumbnailView).ImageListView().ThumbnailSize = siz
                                If siz.Width < CType(e.Page, KryptonPageGameThumbnailView).TrackBar().Minimum Then
                                    CType(e.Page, KryptonPageGameThumbnailView).TrackBar().Value =
                                        CType(e.Page, KryptonPageGameThumbnailView).TrackBar().Minimum
                                ElseIf siz.Width > CType(e.Page, KryptonPageGameThumbnailView).TrackBar().Maximum Then
                                    CType(e.Page, KryptonPageGameThumbnailView).TrackBar().Value =
                                        CType(e.Page, KryptonPageGameThumbnailView).TrackBar().Maximum
                                Else
                                    CType(e.Page, KryptonPageGameThumbnailView).TrackBar().Value = siz.Width
                                End If
                            End If
                        Case StaticInfos.PAGENAVIGATION
                            If Not String.IsNullOrEmpty(e.XmlReader.GetAttribute("Nav")) Then
                                ' CType from String to an enum parses the numeric string that
                                ' PageSaving wrote.
                                DataManager.Instance._gamesNavigation = CType(e.XmlReader.GetAttribute("Nav"), GamesNavigation)
                            End If
                        Case StaticInfos.PAGEDISPLAY
                            If Not String.IsNullOrEmpty(e.XmlReader.GetAttribute("Collection")) Then
                                DataManager.Instance._gamesDisplayCollection = CType(e.XmlReader.GetAttribute("Collection"), GamesDisplayCollection)
                            End If
                            If Not String.IsNullOrEmpty(e.XmlReader.GetAttribute("Release")) Then
                                DataManager.Instance._gamesDisplayRelease = CType(e.XmlReader.GetAttribute("Release"), GamesDisplayRelease)
                            End If
                            ' The radio buttons are refreshed after both values are set, because
                            ' they show DataManager state that was just changed.
                            CType(e.Page, KryptonPageDisplay).UCGameDisplay.UpdateRadioBtnCollection()
                            CType(e.Page, KryptonPageDisplay).UCGameDisplay.UpdateRadioBtnRelease()
                        Case StaticInfos.PAGETOTALS
                            DataManager.Instance.TotalDependFilters = CType(e.XmlReader.GetAttribute("TotalDependFilters"), Boolean)
                            CType(e.Page, KryptonPageGameTotals).UCGameTotals.UpdateCheckBoxDepend()
                        Case Else
                            If e.Page.UniqueName.StartsWith(StaticInfos.PAGESTATISTICS) Then
                                Dim kpPageGameStats As KryptonPageGameStatistics = CType(e.Page, KryptonPageGameStatistics)
                                ' The saved name is replaced with one built from the page's own
                                ' index. Statistics pages recreated in order 0, 1, 2 therefore get
                                ' names ending in _0, _1 and _2, whatever numbers the file held.
                                kpPageGameStats.UniqueName = StaticInfos.PAGESTATISTICS + "_" + kpPageGameStats.PageIndice.ToString()
                                Dim UCGameStats = kpPageGameStats.UCGameStatistics()

                                If Not String.IsNullOrEmpty(e.XmlReader.GetAttribute("StatsType")) Then
                                    UCGameStats.StatsType = CType(e.XmlReader.GetAttribute("StatsType"), GamesStatistics)
                                End If
                                If Not String.IsNullOrEmpty(e.XmlReader.GetAttribute("ChartType")) Then
                                    UCGameStats.ChartType = CType(e.XmlReader.GetAttribute("ChartType"), DataVisualization.Charting.SeriesChartType)
                                End If
                                If Not String.IsNullOrEmpty(e.XmlReader.GetAttribute("ShowValues")) Then
                                    UCGameStats.KCtxStatsOptionsShowValues.Checked = CommonHelper.StringToBool(e.XmlReader.GetAttribute("ShowValues"))
                                End If
                                If Not String.IsNullOrEmpty(e.XmlReader.GetAttribute("SortOrder")) Then
                                    ' The two sort buttons are set as an exclusive pair, so
                                    ' exactly one of them ends up checked.
                                    If (e.XmlReader.GetAttribute("SortOrder") = "Numbers")
                                        UCGameStats.BtnSpecSortByNumbers.Checked = ButtonCheckState.Checked
                                        UCGameStats.BtnSpecSortByAlphabetic.Checked = ButtonCheckState.Unchecked
                                    Else
                                        UCGameStats.BtnSpecSortByNumbers.Checked = ButtonCheckState.Unchecked
                                        UCGameStats.BtnSpecSortByAlphabetic.Checked = ButtonCheckState.Checked
                                    End If
                                End If
                                If Not String.IsNullOrEmpty(e.XmlReader.GetAttribute("ElementsNumber")) Then
                                    UCGameStats.CheckAccordingElementsNumber(CInt(e.XmlReader.GetAttribute("ElementsNumber")))
                                End If
                            End If
                    End Select
                End If
            End If
        Catch ex As Exception
            CrashException(ex, Options.Instance.AnalyticsData)
        End Try
    End Sub

    ''' <summary>
    ''' Gives the docking manager a real page for each saved page name. When RecreatePage returns
    ''' Nothing, e.Page is left as the manager supplied it.
    ''' </summary>
    Private Sub KryptonDockingManager_RecreateLoadingPage(sender As Object, e As RecreateLoadingPageEventArgs) Handles _
        KryptonDockingManager.RecreateLoadingPage
        Dim loadedPage = RecreatePage(e.UniqueName)
        If loadedPage IsNot Nothing
            e.Page = loadedPage
        End If
    End Sub

    ''' <summary>
    ''' Maps a saved unique name to a new, empty page of the matching type. Statistics pages get a
    ''' running index from countStatsPages, which goes up by one for each one created, so the
    ''' indices follow load order. Unknown names return Nothing.
    ''' </summary>
    Private Function RecreatePage(uniqueName As String) As KryptonPage
        Dim kPage As KryptonPage = Nothing
        Select Case uniqueName
            Case StaticInfos.PAGEDATAGRIDVIEW
                kPage = New KryptonPageGameDataGridView()
            Case StaticInfos.PAGEDETAILS
                kPage = New KryptonPageGameDetails()
            Case StaticInfos.PAGEDISPLAY
                kPage = New KryptonPageDisplay()
            Case StaticInfos.PAGEIMAGEVIEW
                kPage = New KryptonPageGameThumbnailView()
            Case StaticInfos.PAGENAVIGATION
                kPage = New KryptonPageNavigation()
            Case StaticInfos.PAGETOTALS
                kPage = New KryptonPageGameTotals()
            Case Else
                If uniqueName.StartsWith(StaticInfos.PAGESTATISTICS) Then
                    kPage = New KryptonPageGameStatistics(countStatsPages)
                    countStatsPages += 1

                End If
        End Select
        Return kPage
    End Function

#End Region

#Region "Code of KryptonContextMenu used for Grids"

    ''' <summary>
    ''' sender is typed Object, so HitTest is resolved at run time against the grid that raised the
    ''' click.
    ''' </summary>
    Private Sub GridMouseClick(sender As Object, e As MouseEventArgs)
        Dim hti As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
        ' Header rows and empty space give a RowIndex of -1, so the grid menu opens only on a
        ' right-click over a data row.
        If e.Button = MouseButtons.Right AndAlso hti.RowIndex > -1
            ' Tag is set before Show so that code reading the menu while it is open sees "Grid" as
            ' its value.
            KCtxMenuGrid.Tag = "Grid"
            KCtxMenuGrid.Show(Me)
        End If
    End Sub

#End Region

#Region "Code of KryptonRibbon"

    ''' <summary>
    ''' The backup form is modal; it is disposed explicitly because ShowDialog does not dispose the
    ''' form on close.
    ''' </summary>
    Private Sub KRibbonBackup_Click(sender As Object, e As EventArgs) Handles KRibbonBackup.Click
        Dim backupF = New BackupForm()
        backupF.ShowDialog()
        backupF.Dispose()
    End Sub

    Private Sub KRibbonTwitter_Click(sender As Object, e As EventArgs) Handles KRibbonTwitter.Click
        ' Process.Start with a web address opens it in the system's default browser.
        System.Diagnostics.Process.Start("https://twitter.com/examplevendor")
    End Sub

    Private Sub KRibbonJDHHome_Click(sender As Object, e As EventArgs) Handles KRibbonJDHHome.Click
        ' The home link picks the French site when the UI culture's language is French, and the
        ' other site for every other language.
        System.Diagnostics.Process.Start("https://www.vendor-" + If(Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName = "fr", "fr", "com") + ".example")
    End Sub

    Private Sub KRibbonReportBug_Click(sender As Object, e As EventArgs) Handles KRibbonReportBug.Click
        System.Diagnostics.Process.Start("https://www.vendor.example/forums/viewforum.php?f=63")
    End Sub

    Private Sub KRibbonForums_Click(sender As Object, e As EventArgs) Handles KRibbonForums.Click
        System.Diagnostics.Process.Start("https://www.vendor.example/forums/viewforum.php?f=60")
    End Sub

    Private Sub KRibbonFeatures_Click(sender As Object, e As EventArgs) Handles KRibbonFeatures.Click
        System.Diagnostics.Process.Start("https://www.vendor.example/forums/viewforum.php?f=62")
    End Sub

    ''' <summary>
    ''' Stores the chosen palette mode as its integer value in string form and saves options at
    ''' once, so the choice persists even if the app closes abnormally.
    ''' </summary>
    Private Sub KryptonPaletteContextMenu_PaletteSelected(sender As Object, e As PaletteSelectedEventArgs) _
        Handles KryptonPaletteContextMenu.PaletteSelected
        ' The null-conditional skips the expand when no tree view is found; when one is found, it
        ' is expected to have at least one root node.
        FindGameTreeview()?.Nodes(0).Expand()
        Options.Instance.SelectedPalette = CInt(e.PaletteMode).ToString()
        ' A custom palette name is kept only for the Custom mode and is cleared for every built-in
        ' mode.
        If e.PaletteMode = PaletteModeManager.Custom
            Options.Instance.CustomPaletteSelected = e.CustomPalette.UniqueName
        Else
            Options.Instance.CustomPaletteSelected = String.Empty
        End If
        Options.Instance.Save()
    End Sub

    ''' <summary>
    ''' Each list editor handler follows the same order: show the editor modally for one list, apply
    ''' the actions the editor recorded through DoActionsAfterFormClosed, then dispose it. The
    ''' actions must be read before Dispose. This ribbon button opens the Platforms list.
    ''' </summary>
    Private Sub KRibbonEditList_Click(sender As Object, e As EventArgs) Handles KRibbonEditList.Click
        Dim listEditorF As ListEditorForm = new ListEditorForm(EnumDataList.Platforms)
        listEditorF.ShowDialog()
        DoActionsAfterFormClosed(listEditorF.ListEditorActions)
        listEditorF.Dispose()
    End Sub

    Private Sub KCtxEditListPublisher_Click(sender As Object, e As EventArgs) Handles KCtxEditListPublisher.Click
        Dim listEditorF = New ListEditorForm(EnumDataList.Publishers)
        listEditorF.ShowDialog()
        DoActionsAfterFormClosed(listEditorF.ListEditorActions)
        listEditorF.Dispose()
    End Sub

    Private Sub KCtxEditListPlatform_Click(sender As Object, e As EventArgs) Handles KCtxEditListPlatform.Click
        Dim listEditorF = new ListEditorForm(EnumDataList.Platforms)
        listEditorF.ShowDialog()
        DoActionsAfterFormClosed(listEditorF.ListEditorActions)
        listEditorF.Dispose()
    End Sub

    Private Sub KCtxEditListDeveloper_Click(sender As Object, e As EventArgs) Handles KCtxEditListDeveloper.Click
        Dim listEditorF = New ListEditorForm(EnumDataList.Developers)
        listEditorF.ShowDialog()
        DoActionsAfterFormClosed(listEditorF.ListEditorActions)
        listEditorF.Dispose()
    End Sub

    Private Sub KCtxEditListStore_Click(sender As Object, e As EventArgs) Handles KCtxEditListStore.Click
        Dim listEditorF = New ListEditorForm(EnumDataList.Stores)
        listEditorF.ShowDialog()
        DoActionsAfterFormClosed(listEditorF.ListEditorActions)
        listEditorF.Dispose()
    End Sub

    Private Sub KCtxEditListGenre_Click(sender As Object, e As EventArgs) Handles KCtxEditListGenre.Click
        Dim listEditorF = New ListEditorForm(EnumDataList.Genres)
        listEditorF.ShowDialog()
        DoActionsAfterFormClosed(listEditorF.ListEditorActions)
        listEditorF.Dispose()
    End Sub

    Private Sub KCtxEditListTag_Click(sender As Object, e As EventArgs) Handles KCtxEditListTag.Click
        Dim listEditorF = New ListEditorForm(EnumDataList.Tags)
        listEditorF.ShowDialog()
        DoActionsAfterFormClosed(listEditorF.ListEditorActions)
        listEditorF.Dispose()
    End Sub

    Private Sub KCtxEditListFormat_Click(sender As Object, e As EventArgs) Handles KCtxEditListFormat.Click
        Dim listEditorF = New ListEditorForm(EnumDataList.Formats)
        listEditorF.ShowDialog()
        DoActionsAfterFormClosed(listEditorF.ListEditorActions)
        listEditorF.Dispose()
    End Sub

    ''' <summary>
    ''' The And and Or predicate buttons are kept exclusive: clicking one clears the other.
    ''' </summary>
    Private Sub KRibbonFilterPredicateAnd_Click(sender As Object, e As EventArgs) Handles KRibbonFilterPredicateAnd.Click
        KRibbonFilterPredicateOr.Checked = False
    End Sub

    Private Sub KRibbonFilterPredicateOr_Click(sender As Object, e As EventArgs) Handles KRibbonFilterPredicateOr.Click
        KRibbonFilterPredicateAnd.Checked = False
    End Sub

#End Region

#Region "Code of KryptonDockableWorkspace"

    ''' <summary>
    ''' Pages from a loaded configuration that have no place to go are moved into the workspace
    ''' named "Workspace", so they stay visible instead of being dropped.
    ''' </summary>
    Private Sub KryptonDockingManager_OrphanedPages(sender As Object, e As PagesEventArgs) Handles _
        KryptonDockingManager.OrphanedPages
        KryptonDockingManager.AddToWorkspace("Workspace", e.Pages.ToArray())
    End Sub

#End Region

#Region "Other Code"

    ''' <summary>
    ''' Saves the current layout under a name the user types. Three files share one base name made
    ''' of that name plus a collection suffix. For a game collection and the name "Main", these are
    ''' Main_game_layout.xml, Main_game_grid.xml and Main_game.jpg.
    ''' </summary>
    Private Sub KRibbonSaveCurrentLayout_Click(sender As Object, e As EventArgs) Handles KRibbonSaveCurrentLayout.Click
        Dim StrInputName As String = KryptonInputBox.Show(LangManager.Instance.GetString("SaveLayoutInputText"),
                                                          LangManager.Instance.GetString("SaveLayoutInputTitle"))
        ' Underscores are refused because the underscore already separates the user's name from
        ' the collection suffix in the file names.
        If StrInputName.Contains("_")
            KryptonMessageBox.Show(LangManager.Instance.GetString("LayoutNameForbidden"),
                LangManager.Instance.GetString("Warning"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim fileName As String
        Select Case DataManager.Instance.CollectionType
            Case EnumCollectionType.Game
                fileName = "_game"
            Case EnumCollectionType.Book
                fileName = "_book"
            Case Else
                ' Collection types other than Game and Book throw here, before anything is
                ' written; this handler has no Try block.
                Throw New Exception("Type not supported: " + DataManager.Instance.CollectionType.ToString())
        End Select

        ' An empty name, as returned when the input box is dismissed, saves nothing.
        If Not String.IsNullOrEmpty(StrInputName)
            ' AndAlso binds tighter than OrElse, so the save goes ahead when neither the layout
            ' file nor the grid file exists. If either one exists, it goes ahead only when the
            ' user does not answer No.
            If Not IO.File.Exists(GetLayoutFolder() + StrInputName + fileName + "_layout.xml") AndAlso
               Not IO.File.Exists(GetLayoutFolder() + StrInputName + fileName + "_grid.xml") OrElse
               Not KryptonMessageBox.Show(LangManager.Instance.GetString("SaveLayoutOverwriteText"),
                                           LangManager.Instance.GetString("SaveLayoutOverwriteTitle"),
                                           MessageBoxButtons.YesNo,
                                           MessageBoxIcon.Question) = DialogResult.No
                KryptonDockingManager.SaveConfigToFile(GetLayoutFolder() + StrInputName + fileName + "_layout.xml")
                ' The grid file is written only when a grid page is present, tagged with the
                ' latest grid configuration version for the current collection type.
                If Not FindOutlookGrid() Is Nothing
                    FindOutlookGrid().PersistConfiguration(GetLayoutFolder() + StrInputName + fileName + "_grid.xml",
                                                           CStr(GetGridConfigLatestVersion(DataManager.Instance.CollectionType)))
                End If

                ' A screenshot of the main window is saved as a JPEG next to the layout files,
                ' using the same base name.
                Dim myScreenCapture = new ScreenCapture()
                myScreenCapture.CaptureWindowToFile(
                                Me.Handle, GetLayoutFolder() + StrInputName + fileName + ".jpg",
                                System.Drawing.Imaging.ImageFormat.Jpeg)
            End if
        End if
    End Sub

#End Region
End Class
