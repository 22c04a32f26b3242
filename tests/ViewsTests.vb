Imports System.IO
Imports System.Windows.Forms
Imports ComponentFactory.Krypton.Docking
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Ribbon
Imports ComponentFactory.Krypton.Toolkit
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid

''' <summary>
''' The views of the main window used through the window's own controls, menus and
''' ribbon, as its user uses them.
''' </summary>
Public Class ViewsTests
    ''' <summary>
    ''' Setup only forwards TestSetup.Root, so the first use of the class's shared fields also reads
    ''' it; the saved chart picture is written under this folder.
    ''' </summary>
    Private Shared ReadOnly Root As String = Setup()
    ''' <summary>
    ''' Each game and platform this class makes starts with this prefix and a space, for example
    ''' "VW3f9c2a Quake", so the tests can pick out their own rows among any other data in the
    ''' collection.
    ''' </summary>
    Private Shared ReadOnly Prefix As String = "VW" & Guid.NewGuid().ToString("N").Substring(0, 6)

    Private Shared Function Setup() As String
        Return TestSetup.Root
    End Function


    ''' <summary>Three purchased games of this class on two platforms, through DataManager.</summary>
    Private Shared Sub AddGames()
        ' The connection is opened and DataManager initialised before PGameList is read; if a game
        ' with this run's prefix is already there, an earlier test of the class made the set and
        ' it is not made twice.
        DatabaseWrapper.Instance(EnumCollectionType.Game).OpenConnection()
        DataManager.Instance.Initialize(EnumCollectionType.Game)
        If DataManager.Instance.PGameList.Any(Function(g) g.Name.StartsWith(Prefix)) Then Return
        ' Platforms are created before the games, since each game takes t.Item2.Id from a platform
        ' that CreatePlatform has already handled.
        Dim pc As New Platform With {.Name = Prefix & " PC"}
        Dim console As New Platform With {.Name = Prefix & " Console"}
        DataManager.Instance.CreatePlatform(pc)
        DataManager.Instance.CreatePlatform(console)
        ' Only Quake gets played time (25 h 45 min), which the totals test looks for; all three
        ' are purchased at 10 against an initial 20, and their Status values are 1, 6 and 6.
        For Each t In {Tuple.Create("Portal", pc, 1), Tuple.Create("Quake", pc, 6), Tuple.Create("Zelda", console, 6)}
            DataManager.Instance.CreateGame(New Game With {.Name = Prefix & " " & t.Item1, .IdPlatform = t.Item2.Id, .Description = "", .Comments = "", .CDKey = "",
                                                           .ReleaseDate = New Date(2010, 1, 1), .PurchaseDate = New Date(2012, 1, 1), .IsPurchased = True,
                                                           .PurchasePrice = 10, .InitialPrice = 20, .Status = t.Item3,
                                                           .TimePlayed = If(t.Item1 = "Quake", New TimeSpan(25, 45, 0), TimeSpan.Zero)})
        Next
    End Sub

    ''' <summary>Every item of a Krypton menu, sub-menus included.</summary>
    Private Shared Function MenuItems(items As KryptonContextMenuCollection) As IEnumerable(Of KryptonContextMenuItem)
        ' The walk is depth first, in menu order: a KryptonContextMenuItems group adds only its
        ' children, while a KryptonContextMenuItem adds itself and then its sub-items; entries of
        ' any other type are left out.
        Dim all As New List(Of KryptonContextMenuItem)
        For Each i In items
            If TypeOf i Is KryptonContextMenuItems Then all.AddRange(MenuItems(DirectCast(i, KryptonContextMenuItems).Items))
            If TypeOf i Is KryptonContextMenuItem Then
                all.Add(DirectCast(i, KryptonContextMenuItem))
                all.AddRange(MenuItems(DirectCast(i, KryptonContextMenuItem).Items))
            End If
        Next
        Return all
    End Function

    ''' <summary>
    ''' Tags that are not Integer are dropped by OfType; ids GetGame doesn't know give Nothing
    ''' through ?. and are dropped, along with names lacking the prefix; Substring removes the
    ''' prefix and its space, so "VW3f9c2a Quake" becomes "Quake". Input order is kept.
    ''' </summary>
    Private Shared Function MyNames(Of TItem)(items As IEnumerable(Of TItem), id As Func(Of TItem, Object)) As String()
        Return items.Select(Function(i) id(i)).OfType(Of Integer)().Select(Function(n) DataManager.Instance.GetGame(n)?.Name).Where(Function(n) n IsNot Nothing AndAlso n.StartsWith(Prefix)).Select(Function(n) n.Substring(Prefix.Length + 1)).ToArray()
    End Function

    Private Shared Function GameRowNames(grid As KryptonOutlookGrid) As String()
        ' Group header rows are skipped; each data row carries its game id in Tag.
        Return MyNames(grid.Rows.Cast(Of OutlookGridRow)().Where(Function(r) Not r.IsGroupRow), Function(r) r.Tag)
    End Function

    ''' <summary>How many colours a picture file shows (sampled).</summary>
    Private Shared Function Colors(file As String) As Integer
        ' Every seventh pixel in each direction is read, and the result is the number of distinct
        ' ARGB values; a 700 × 350 picture gives 100 × 50 = 5000 samples. The tests take more than
        ' 2 colours to mean the picture is not blank.
        Using bmp As New Bitmap(file)
            Dim seen As New HashSet(Of Integer)
            For x = 0 To bmp.Width - 1 Step 7
                For y = 0 To bmp.Height - 1 Step 7
                    seen.Add(bmp.GetPixel(x, y).ToArgb())
                Next
            Next
            Return seen.Count
        End Using
    End Function

    <Fact>
    Public Sub GroupingAndSortingAreSavedInTheGridFileOnClosingAndLoadedOnStart()
        QuietStart()
        AddGames()
        RunMainForm(Sub(f)
                        Dim grid = FindAll(Of KryptonOutlookGrid)(f).Single()
                        ' What the column header menu does: group by this column, sort descending.
                        grid.GroupColumn("ColumnPlatform", SortOrder.Descending, Nothing)
                        grid.SortColumn(grid.FindFromColumnName("ColumnName"), SortOrder.Descending)
                        ' Platforms descending put "… PC" before "… Console" because P sorts after
                        ' C; inside PC, names descending put Quake before Portal, and Zelda is
                        ' alone under Console.
                        Assert.Equal({"Quake", "Portal", "Zelda"}, GameRowNames(grid))
                    End Sub)
        ' The file is read after RunMainForm has returned and the form has closed; the platform
        ' column must be stored with GroupIndex "0".
        Dim saved = XDocument.Load(PublicFcts.GetGridConfigFile(EnumCollectionType.Game))
        Assert.Equal("0", saved.Descendants("Column").Single(Function(c) c.Element("Name").Value = "ColumnPlatform").Element("GroupIndex").Value)

        ' The second start must rebuild the same grouping, sort direction and row order from the
        ' saved file.
        RunMainForm(Sub(f)
                        Dim grid = FindAll(Of KryptonOutlookGrid)(f).Single()
                        Assert.True(grid.FindFromColumnName("ColumnPlatform").IsGrouped)
                        Assert.Equal(SortOrder.Descending, grid.FindFromColumnName("ColumnName").SortDirection)
                        Assert.Equal({"Quake", "Portal", "Zelda"}, GameRowNames(grid))
                        ' The next start shows the plain grid again.
                        grid.ClearGroups()
                        grid.ResetAllSortingColumns()
                    End Sub)
    End Sub

    <Fact>
    Public Sub ThumbnailsShownLateAreGroupedByPlatformAndSortedByTitleFromTheirMenus()
        QuietStart()
        AddGames()
        RunMainForm(Sub(f)
                        ' The thumbnails page is shown after the tiles were made (the grid page is first).
                        Dim cell = FindAll(Of KryptonDockableWorkspace)(f).Single().FirstCell()
                        cell.SelectedPage = cell.Pages.Cast(Of KryptonPage)().Single(Function(p) p.UniqueName = "imgview")
                        ' Pending messages from the page change are handled before the thumbnails
                        ' view is looked for.
                        Application.DoEvents()
                        Dim view = FindAll(Of UCGameThumbnailsView)(f).Single()
                        ' Both menu items are matched by their Tag, which holds the grid column
                        ' name, not by their text.
                        Dim group = MenuItems(Find(Of KryptonDropButton)(view, "KDropBtnGroup").KryptonContextMenu.Items).Single(Function(i) "ColumnPlatform".Equals(i.Tag))
                        group.PerformClick()
                        MenuItems(Find(Of KryptonDropButton)(view, "KDropBtnSort").KryptonContextMenu.Items).Single(Function(i) "ColumnName".Equals(i.Tag)).PerformClick()

                        Dim list = view.ImageListView()
                        Dim names = MyNames(list.Items, Function(i) i.Tag)
                        ' The two platform groups may come in either order; inside each group
                        ' titles are ascending, so PC gives Portal,Quake and Console gives Zelda.
                        Assert.Contains(String.Join(",", names), {"Portal,Quake,Zelda", "Zelda,Portal,Quake"})
                        Dim grouper = list.Columns.Single(Function(c) c.Key = "ColumnPlatform").Grouper
                        ' Only this class's items are checked: each one's group from the platform
                        ' column's grouper must be named after the game's platform.
                        Dim mine = list.Items.Where(Function(i) DataManager.Instance.GetGame(CInt(i.Tag)).Name.StartsWith(Prefix))
                        Assert.All(mine, Sub(i) Assert.Equal(DataManager.Instance.GetPlatformName(DataManager.Instance.GetGame(CInt(i.Tag)).IdPlatform), grouper.GetGroupInfo(i).Name))
                    End Sub)
    End Sub

    <Fact>
    Public Sub TotalsFollowTheSearchOnlyWhenTheyDependOnFilters()
        QuietStart()
        AddGames()
        RunMainForm(Sub(f)
                        Dim totals = FindAll(Of UCGameTotals)(f).Single()
                        Dim depend = Find(Of CheckBox)(totals, "KCheckBoxDepend")
                        Dim owned = Find(Of TotalUCItem)(totals, "TotalGamesOwned")
                        ' The search text matches only Quake among this class's games; the Finally
                        ' block clears the search and the checkbox so later tests see unfiltered
                        ' totals.
                        EventsSingleton.Instance.Search(Me, New SearchEventArgs(Prefix & " Qua"))
                        Try
                            depend.Checked = True
                            ' While the totals depend on the filters they cover Quake alone: one
                            ' game owned, a real cost of 10 as currency, and 25:45 in the
                            ' language's time-span format.
                            Assert.Equal("1", owned.Value)
                            Assert.Equal((10D).ToString("C"), Find(Of TotalUCItem)(totals, "TotalRealCost").Value)
                            Assert.Equal(New TimeSpan(25, 45, 0).ToString(LangManager.Instance.GetString("GridFormatTimeSpan")), Find(Of TotalUCItem)(totals, "TotalHours").Value)
                            depend.Checked = False
                            ' Unchecked, the totals cover every game in PGameList, whatever the
                            ' search.
                            Dim all = DataManager.Instance.PGameList.Cast(Of Game)()
                            Assert.Equal(all.Count(Function(g) g.IsPurchased).ToString(), owned.Value)
                            ' The average is over the same games as the cost: all of them.
                            Assert.Equal((all.Where(Function(g) g.IsPurchased).Sum(Function(g) g.PurchasePrice) / all.Count()).ToString("C"), Find(Of TotalUCItem)(totals, "TotalAvgPrice").Value)
                        Finally
                            depend.Checked = False
                            EventsSingleton.Instance.Search(Me, New SearchEventArgs(""))
                        End Try
                    End Sub)
    End Sub

    <Fact>
    Public Sub TheStatusChartFillsFromTheTypeMenuTurnsIntoAHistogramAndSavesAsPng()
        QuietStart()
        AddGames()
        Dim png = Path.Combine(Root, Prefix & "-chart.png")
        RunMainForm(Sub(f)
                        Dim stats = FindAll(Of UCGameStatistics)(f).First()
                        Dim header = Find(Of KryptonHeader)(stats, "KryptonHeader1")
                        ' The header button that opens the chart-type menu is found by its
                        ' UniqueName.
                        Dim typeButton = header.ButtonSpecs.Cast(Of ButtonSpecAny)().Single(Function(b) b.UniqueName = "904994C8EBF5410F50A7833C6665CCE2")
                        MenuItems(typeButton.KryptonContextMenu.Items).Single(Function(i) i.Text = "Status").PerformClick()
                        Assert.Equal(LangManager.Instance.GetString("StatsTitleByStatus"), stats.Chart().Titles(0).Text)
                        Dim series = stats.Chart().Series(0)
                        ' The Finished point's value must equal the count of Finished games in
                        ' IntelligentList for the game collection.
                        Dim finished = DataManager.Instance.IntelligentList(EnumCollectionType.Game).Cast(Of Game)().Count(Function(g) g.Status = EnumGameStatus.Finished)
                        Assert.Equal(finished, CInt(series.Points.Single(Function(p) p.AxisLabel = LangManager.Instance.GetString("Finished")).YValues(0)))

                        ' The second header button turns the same series into a column chart;
                        ' series still refers to it, so its ChartType shows the change.
                        header.ButtonSpecs.Cast(Of ButtonSpecAny)().Single(Function(b) b.UniqueName = "BDFDF0DA896E43B18CB3D12D3325DCA3").PerformClick()
                        Assert.Equal(DataVisualization.Charting.SeriesChartType.Column, series.ChartType)
                        ' The picture is saved while the form is open and checked for colours
                        ' after it has closed.
                        stats.Chart().SaveImage(png, DataVisualization.Charting.ChartImageFormat.Png)

                        ' View > Statistics > "Add a statistics window": a new page with the platform pie.
                        Dim before = FindAll(Of UCGameStatistics)(f).ToList()
                        Dim statsMenu = RibbonButton(f, "Statistics").KryptonContextMenu
                        ' The ribbon's "Statistics ▾" button is clicked as the user would, and the
                        ' popup is closed at once so that no menu stays open while its item is
                        ' clicked.
                        FindAll(Of Button)(f).Single(Function(b) b.Text = "Statistics " & ChrW(&H25BE)).PerformClick()
                        statsMenu.Close()
                        MenuItems(statsMenu.Items).Single(Function(i) i.Text = LangManager.Instance.GetString("AddStatsWindow")).PerformClick()
                        ' The new statistics control is the only one that was not in the earlier
                        ' list.
                        Dim added = FindAll(Of UCGameStatistics)(f).Single(Function(s) Not before.Contains(s))
                        Assert.Equal(LangManager.Instance.GetString("StatsTitleByPlatform"), added.Chart().Titles(0).Text)
                        Assert.Equal(DataVisualization.Charting.SeriesChartType.Pie, added.Chart().Series(0).ChartType)
                    End Sub)
        Assert.True(Colors(png) > 2, "the saved chart is blank")
    End Sub

    <Fact>
    Public Sub ASavedLayoutIsAppliedAgainFromTheLayoutsWindow()
        QuietStart()
        AddGames()
        ' The layout name carries the run's prefix, so its files don't clash with other runs.
        Dim name = "L" & Prefix
        Dim applied = False
        ' The built-in layouts are read beside the executable, here the test runner.
        Directory.CreateDirectory(Application.StartupPath & "/Layouts")
        RunMainForm(Sub(f)
                        Dim ribbon = FindAll(Of KryptonRibbon)(f).Single()
                        ribbon.SelectedTab = ribbon.RibbonTabs.Cast(Of KryptonRibbonTab)().Single(Function(t) t.Text = "View")
                        Application.DoEvents()
                        Dim cell = FindAll(Of KryptonDockableWorkspace)(f).Single().FirstCell()
                        ' The grid page is selected before saving; the thumbnails page is selected
                        ' later, so applying the layout must bring the grid page back.
                        cell.SelectedPage = cell.Pages.Cast(Of KryptonPage)().Single(Function(p) p.UniqueName = "dgvview")
                        ' The save asks for a name in a box, which the second handler fills in;
                        ' three files must then exist under the layouts folder: the layout and
                        ' grid XML and a JPEG preview.
                        FindAll(Of Button)(f).Single(Function(b) b.Text.StartsWith("Save current layout")).PerformClick()
                        Assert.True(File.Exists(PublicFcts.GetLayoutFolder() & name & "_game_layout.xml"))
                        Assert.True(File.Exists(PublicFcts.GetLayoutFolder() & name & "_game_grid.xml"))
                        Assert.True(Colors(PublicFcts.GetLayoutFolder() & name & "_game.jpg") > 2, "the layout preview is blank")

                        cell.SelectedPage = cell.Pages.Cast(Of KryptonPage)().Single(Function(p) p.UniqueName = "imgview")
                        ' Manage layouts opens the LayoutsForm that the second handler answers;
                        ' applied must be True once the click returns.
                        MenuItems(RibbonButton(f, "Change layout").KryptonContextMenu.Items).Single(Function(i) i.Text = "Manage layouts").PerformClick()
                        Assert.True(applied)
                        cell = FindAll(Of KryptonDockableWorkspace)(f).Single().FirstCell()
                        Assert.Equal("dgvview", cell.SelectedPage.UniqueName)
                    End Sub,
                    Sub(box)
                        ' Each window passed here is answered by its kind; the LayoutsForm comes a
                        ' second time once the layout has been applied, and is then closed.
                        If TypeOf box Is LayoutsForm Then
                            If applied Then
                                Find(Of Button)(box, "KBtnClose").PerformClick()
                                Return
                            End If
                            Dim list = Find(Of ListBox)(box, "KryptonListBox1")
                            ' The saved layout is picked by its short text in the list.
                            list.SelectedIndex = list.Items.Cast(Of KryptonListItem)().ToList().FindIndex(Function(i) i.ShortText = name)
                            applied = True
                            ' Apply tells with a message that the layout comes when the window closes:
                            ' clicked once this tick is over, so that the next ticks answer the message.
                            box.BeginInvoke(New Action(Sub() Find(Of Button)(box, "KBtnApply").PerformClick()))
                        ElseIf box.Controls.OfType(Of TextBox)().Any() Then
                            ' The naming box has a single TextBox, which gets the layout name
                            ' before the box is accepted.
                            box.Controls.OfType(Of TextBox)().Single().Text = name
                            box.DialogResult = DialogResult.OK
                        Else
                            ' Any other box, such as a message, is accepted with OK.
                            box.DialogResult = DialogResult.OK
                        End If
                    End Sub)
    End Sub

    <Fact>
    Public Sub ThePaletteChosenFromTheThemeMenuIsKeptInTheSettingsAndAppliedOnStart()
        QuietStart()
        ' The Theme menu's item of that text, once the menu was opened.
        Dim themeItem = Function(f As MainForm, text As String)
                            ' The ribbon's theme button is found by its UniqueName; it is clicked
                            ' to open its menu, and the menu is closed before the item is looked
                            ' up.
                            Dim theme = FindAll(Of KryptonRibbon)(f).Single().ButtonSpecs.Cast(Of ButtonSpecAny)().Single(Function(b) b.UniqueName = "027F1FB4FBBA40F7ACBC9F6598B3A8A5")
                            theme.PerformClick()
                            theme.KryptonContextMenu.Close()
                            Return MenuItems(theme.KryptonContextMenu.Items).Single(Function(i) i.Text = text)
                        End Function
        Try
            ' A built-in palette, then a custom one.
            For Each chosen In {PaletteModeManager.Office2013White.ToString(), "Asphalt"}
                RunMainForm(Sub(f) themeItem(f, chosen).PerformClick())
                Options.Instance.Initialize()
                RunMainForm(Sub(f) Assert.True(themeItem(f, chosen).Checked, chosen))
            Next
        Finally
            ' Fixed palette settings are saved back, so later starts don't keep the palette chosen
            ' here.
            Options.Instance.SelectedPalette = "5"
            Options.Instance.CustomPaletteSelected = ""
            Options.Instance.Save()
        End Try
    End Sub

End Class
