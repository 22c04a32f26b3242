Imports ComponentFactory.Krypton.Docking
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Workspace
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid
Imports Manina.Windows.Forms
Imports Newtonsoft.Json

''' <summary>
''' The main window's start and end: the docking setup, the saved layout, grid and filters, the
''' shared events joined to their handlers, and what is saved on closing.
''' </summary>
Partial Public Class MainForm
    Inherits KryptonForm

    Private components As System.ComponentModel.IContainer
    Private waitForm As WaitingForm

    Private Shared ReadOnly PAGEDATAGRIDVIEW As String = StaticInfos.PAGEDATAGRIDVIEW
    Private Shared ReadOnly PAGEIMAGEVIEW As String = StaticInfos.PAGEIMAGEVIEW
    Private Shared ReadOnly DockingLayoutVersion As String = StaticInfos.DockingLayoutVersion

    ''' <summary>The rows of the current tree-mode fill, by game id, and DLC rows met before their parent.</summary>
    Private treeRows As List(Of OutlookGridRow)
    Private treeParentRows As Dictionary(Of Integer, OutlookGridRow)
    Private treeWaitingDlcRows As Dictionary(Of Integer, List(Of OutlookGridRow))

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        JoinEvents()

        Dim workspace As KryptonDockingWorkspace = KryptonDockingManager.ManageWorkspace("Workspace", KryptonDockableWorkspaceMain)
        KryptonDockingManager.ManageControl("Control", KryptonPanel1, workspace)
        KryptonDockingManager.ManageFloating("Floating", Me)

        Dim palette As Integer
        If Integer.TryParse(Options.Instance.SelectedPalette, palette) AndAlso palette <> PaletteModeManager.Custom Then
            KryptonManager1.GlobalPaletteMode = CType(palette, PaletteModeManager)
        ElseIf palette = PaletteModeManager.Custom Then
            ' The custom palette chosen in the Theme menu, by its unique name.
            Dim custom = KryptonPaletteContextMenu.CustomPalettes.Find(Function(c) c.UniqueName = Options.Instance.CustomPaletteSelected)
            If custom IsNot Nothing Then KryptonManager1.GlobalPalette = custom.Palette
        End If

        If Options.Instance.LoadAndSaveLayout AndAlso IO.File.Exists(GetLayoutFile()) Then
            Try
                KryptonDockingManager.LoadConfigFromFile(GetLayoutFile())
            Catch ex As Exception
                Logging.Instance.Log("Error when loading the layout", log4net.Core.Level.Error, ex)
                versionLayout = 0
            End Try
        End If
        ' A missing, unreadable or older layout gives way to the default one.
        If versionLayout.ToString() <> DockingLayoutVersion Then
            KryptonDockingManager.RemoveAllPages(True)
            LoadDefaultDockingLayout()
        End If

        BtnSpecColTypeGames.Checked = If(Options.Instance.CollectionType = EnumCollectionType.Game, ButtonCheckState.Checked, ButtonCheckState.Unchecked)
        BtnSpecColTypeBooks.Checked = If(Options.Instance.CollectionType = EnumCollectionType.Book, ButtonCheckState.Checked, ButtonCheckState.Unchecked)
        UpdateLangQATButton()
    End Sub

    ''' <summary>
    ''' The collection is loaded once the window is on screen and the splash screen has gone: under
    ''' Mono the splash screen's own message loop takes the X events that the tree waits for while
    ''' it expands, and the window would wait forever.
    ''' </summary>
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        SplashScreenManager.CloseSplashScreen()
        Dim limit As Date = Date.Now.AddSeconds(5)
        While Application.OpenForms.OfType(Of SplashScreenFormBase)().Any() AndAlso Date.Now < limit
            Threading.Thread.Sleep(50)
        End While

        UpdateInterfaceFromColType(Options.Instance.CollectionType)
        If Options.Instance.LoadAndSaveFilters AndAlso LoadFilters() Then
            FindUCGameDisplay()?.Initialize(DataManager.Instance.CollectionType)
            LoadData()
        End If
        DisableEventsTemp = False
        Activate()

        If Options.Instance.StartupGame = EnumStartupGame.Random Then
            DisplayGame(SelectRandomGame(), False)
        Else
            DisplayGame(SelectFirstGame(), False)
        End If

        If Options.Instance.ShowWelcomeScreen Then
            Using welcome As New WelcomeUserForm
                welcome.ShowDialog(Me)
            End Using
        End If

        If Options.Instance.AutoCheckUpdates AndAlso Not BgWorkerUpdates.IsBusy Then
            BgWorkerUpdates.RunWorkerAsync()
        End If
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Saving the layout also saves the grid configuration (PageSaving of the grid page).
            If Options.Instance.LoadAndSaveLayout Then KryptonDockingManager.SaveConfigToFile(GetLayoutFile())
            SaveRecentGameToFile()
            If Options.Instance.LoadAndSaveFilters Then SaveFilters()
        Catch ex As Exception
            CrashException(ex, Options.Instance.AnalyticsData)
        End Try
        If TimerTracker.Enabled Then TimerTracker.Stop()
        DatabaseWrapper.Instance(EnumCollectionType.Game).CloseConnection()
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If disposing Then
                LeaveEvents()
                ' The palette event is shared by every KryptonManager: a closed window stops hearing it.
                KryptonManager1 = Nothing
                components?.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Region "Shared events"
    Private Sub JoinEvents()
        Dim ev = EventsSingleton.Instance
        AddHandler ev.OnGridCellClick, AddressOf GridCellClick
        AddHandler ev.OnGridCellDoubleClick, AddressOf GridCellDoubleClick
        AddHandler ev.OnGridMouseClick, AddressOf GridMouseClick
        AddHandler ev.OnGridKeyDown, AddressOf GridKeyDown
        AddHandler ev.OnGamesImageListViewItemClick, AddressOf GamesImageListViewItemClick
        AddHandler ev.OnImageListViewDoubleClick, AddressOf ImageListViewDoubleClick
        AddHandler ev.OnGamesTreeNodeMouseClick, AddressOf GamesNavigationTreeNodeMouseClick
        AddHandler ev.OnGamesNavigationChanged, AddressOf GamesNavigationChanged
        AddHandler ev.OnGamesDisplayCollectionChanged, AddressOf GamesDisplayCollectionChanged
        AddHandler ev.OnGamesDisplayReleaseChanged, AddressOf GamesDisplayReleaseChanged
        AddHandler ev.OnFiltersChanged, AddressOf FiltersChanged
        AddHandler ev.OnSearch, AddressOf SearchRequested
        AddHandler ev.OnNeedRefreshTotals, AddressOf TotalsRefreshRequested
        AddHandler ev.OnImageListViewTypeCoverChanged, AddressOf ThumbnailCoverTypeChanged
    End Sub

    Private Sub LeaveEvents()
        Dim ev = EventsSingleton.Instance
        RemoveHandler ev.OnGridCellClick, AddressOf GridCellClick
        RemoveHandler ev.OnGridCellDoubleClick, AddressOf GridCellDoubleClick
        RemoveHandler ev.OnGridMouseClick, AddressOf GridMouseClick
        RemoveHandler ev.OnGridKeyDown, AddressOf GridKeyDown
        RemoveHandler ev.OnGamesImageListViewItemClick, AddressOf GamesImageListViewItemClick
        RemoveHandler ev.OnImageListViewDoubleClick, AddressOf ImageListViewDoubleClick
        RemoveHandler ev.OnGamesTreeNodeMouseClick, AddressOf GamesNavigationTreeNodeMouseClick
        RemoveHandler ev.OnGamesNavigationChanged, AddressOf GamesNavigationChanged
        RemoveHandler ev.OnGamesDisplayCollectionChanged, AddressOf GamesDisplayCollectionChanged
        RemoveHandler ev.OnGamesDisplayReleaseChanged, AddressOf GamesDisplayReleaseChanged
        RemoveHandler ev.OnFiltersChanged, AddressOf FiltersChanged
        RemoveHandler ev.OnSearch, AddressOf SearchRequested
        RemoveHandler ev.OnNeedRefreshTotals, AddressOf TotalsRefreshRequested
        RemoveHandler ev.OnImageListViewTypeCoverChanged, AddressOf ThumbnailCoverTypeChanged
    End Sub

    Private Sub SearchRequested(sender As Object, e As SearchEventArgs)
        Search(e.searchString)
    End Sub

    ''' <summary>
    ''' DataManager raises this once its totals are computed; the "depends on filters" box raises
    ''' it to have them computed again from the list it selects.
    ''' </summary>
    Private Sub TotalsRefreshRequested(sender As Object, e As EventArgs)
        If sender Is DataManager.Instance Then
            FindUCGameTotals()?.RefreshTotals()
        Else
            DataManager.Instance.UpdateTotals(DataManager.Instance.CollectionType)
        End If
    End Sub

    ''' <summary>The options already hold the new cover or caption type: the thumbnails are rebuilt with it.</summary>
    Private Sub ThumbnailCoverTypeChanged(sender As Object, e As TypeCoverEventArgs)
        LoadData(False, False, True, False)
    End Sub
#End Region

    Private Sub LoadData()
        LoadData(True, True, True, True)
    End Sub

    ''' <summary>
    ''' Adds a game's (or book's) grid row to the rows list and its thumbnail to the image list.
    ''' In tree mode a DLC row goes under its parent's row instead of the list.
    ''' </summary>
    Private Sub PopulateGridAndImageList(o As Object, grid As KryptonOutlookGrid, imgList As Manina.Windows.Forms.ImageListView, indexColumnWithTreeLine As Integer,
                                         gameListRows As List(Of OutlookGridRow), gameListRowImages As List(Of ImageListViewItem))
        Dim g As Game = TryCast(o, Game)
        Dim b As Data.Book = TryCast(o, Data.Book)
        Dim id As Integer = If(g IsNot Nothing, g.Id, b.Id)

        If grid IsNot Nothing Then
            Dim row As New OutlookGridRow()
            row.CreateCells(grid, If(g IsNot Nothing, DataGridViewSetup.Instance.CreateRowCells(g), DataGridViewSetup.Instance.CreateRowCells(b)))
            row.Tag = id
            If g IsNot Nothing AndAlso indexColumnWithTreeLine > -1 Then
                AddTreeRow(g, row, gameListRows)
            Else
                gameListRows.Add(row)
            End If
        End If

        If imgList IsNot Nothing Then
            Dim item As ImageListViewItem = If(g IsNot Nothing, GameImageListViewSetup.Instance.CreateItem(g), GameImageListViewSetup.Instance.CreateItem(b))
            item.Tag = id
            ' The columns exist once the thumbnails view has loaded.
            If imgList.Columns.Count > 0 Then GameImageListViewSetup.Instance.CreateSubItems(o, item.SubItems, imgList.Columns, DataManager.Instance.CollectionType)
            imgList.Items.Add(item)
            gameListRowImages.Add(item)
        End If
    End Sub

    Private Sub AddTreeRow(g As Game, row As OutlookGridRow, rows As List(Of OutlookGridRow))
        If treeRows IsNot rows Then
            treeRows = rows
            treeParentRows = New Dictionary(Of Integer, OutlookGridRow)
            treeWaitingDlcRows = New Dictionary(Of Integer, List(Of OutlookGridRow))
        End If
        If g.IsDlc() Then
            If treeParentRows.ContainsKey(g.IdDLC) Then
                treeParentRows(g.IdDLC).Nodes.Add(row)
            Else
                ' Stays a row of its own unless its parent comes later.
                rows.Add(row)
                If Not treeWaitingDlcRows.ContainsKey(g.IdDLC) Then treeWaitingDlcRows(g.IdDLC) = New List(Of OutlookGridRow)
                treeWaitingDlcRows(g.IdDLC).Add(row)
            End If
        Else
            rows.Add(row)
            If treeParentRows.ContainsKey(g.Id) Then Return
            treeParentRows(g.Id) = row
            If treeWaitingDlcRows.ContainsKey(g.Id) Then
                For Each dlcRow In treeWaitingDlcRows(g.Id)
                    rows.Remove(dlcRow)
                    row.Nodes.Add(dlcRow)
                Next
                treeWaitingDlcRows.Remove(g.Id)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows a page and selects it in its cell or panel. A closed page is created again when
    ''' recreate is True (the ribbon's panel buttons), and filled.
    ''' </summary>
    Private Sub ShowAndSelectPage(uniqueName As String, recreate As Boolean)
        Dim page As KryptonPage = If(uniqueName = StaticInfos.PAGESTATISTICS, FindKryptonPagesGameStatistics().FirstOrDefault(), KryptonDockingManager.PageForUniqueName(uniqueName))
        If page Is Nothing Then
            If Not recreate Then Return
            page = RecreatePage(uniqueName)
            If page Is Nothing Then Return
            If uniqueName = StaticInfos.PAGENAVIGATION OrElse uniqueName = StaticInfos.PAGEDISPLAY Then
                KryptonDockingManager.AddDockspace("Control", DockingEdge.Top, New KryptonPage() {page})
            Else
                KryptonDockingManager.AddToWorkspace("Workspace", New KryptonPage() {page})
            End If
            If uniqueName = StaticInfos.PAGEDATAGRIDVIEW Then DataGridViewSetup.Instance.SetupDataGridView(FindOutlookGrid(), DataManager.Instance.CollectionType)
            FindUCGameNavigation()?.Initialize(DataManager.Instance.CollectionType)
            FindUCGameDisplay()?.Initialize(DataManager.Instance.CollectionType)
            LoadData()
        End If
        KryptonDockingManager.ShowPage(page.UniqueName)
        If page.KryptonNavigator IsNot Nothing Then page.KryptonNavigator.SelectedPage = page
    End Sub

#Region "Filters file"
    Private Function GetFiltersFile() As String
        Return GetApplicationDataFolder() & If(DataManager.Instance.CollectionType = EnumCollectionType.Book, StaticInfos.BOOKFILTERSFILE, StaticInfos.GAMEFILTERSFILE)
    End Function

    Private Sub SaveFilters()
        IO.File.WriteAllText(GetFiltersFile(), JsonConvert.SerializeObject(DataManager.Instance.PFilterListSets, Formatting.Indented))
    End Sub

    ''' <summary>
    ''' Reads the filter sets saved on closing and filters the games with the current one. The
    ''' values come back from JSON as Long, Double, Date or String: whole numbers and play times
    ''' get back the types the filter editor gives them.
    ''' </summary>
    Private Function LoadFilters() As Boolean
        If Not IO.File.Exists(GetFiltersFile()) Then Return False
        Try
            Dim sets = JsonConvert.DeserializeObject(Of List(Of FilterSet))(IO.File.ReadAllText(GetFiltersFile()))
            If sets Is Nothing OrElse sets.Count = 0 Then Return False
            For Each f In sets.SelectMany(Function(s) s.List)
                If TypeOf f.Value Is Long Then f.Value = CInt(f.Value)
                If f.Field = "TimePlayed" AndAlso TypeOf f.Value Is String Then f.Value = TimeSpan.Parse(CStr(f.Value))
            Next
            DataManager.Instance.PFilterListSets = sets
            DataManager.Instance.PCurrentFilterItemsList = If(sets.FirstOrDefault(Function(s) s.Current), sets(0)).List
            DataManager.Instance.FilterGames()
            Return True
        Catch ex As Exception
            Logging.Instance.Log("Error when loading the filters", log4net.Core.Level.Error, ex)
            Return False
        End Try
    End Function
#End Region

End Class
