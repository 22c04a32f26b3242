Imports System.IO
Imports System.Windows.Forms
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Ribbon
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid

''' <summary>
''' The game features not covered by EditingTests (simple page and bulk add, status kept,
''' price history and DLC parent, copy and paste and group rows, random and recent games, web page URLs).
''' </summary>
Public Class GamesTests

    Shared Sub New()
        Assert.NotNull(TestSetup.Root)
        OpenData()
    End Sub

    Private Shared Function Unique(prefix As String) As String
        Return prefix & " " & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    Private Shared Function NewGame(name As String) As Game
        ' IdPlatform is -1 and the texts are empty. CreateGame fills in the Id that later tests
        ' use.
        Dim g As New Game With {.Name = name, .Description = "", .Comments = "", .CDKey = "", .IdPlatform = -1}
        DataManager.Instance.CreateGame(g)
        Return g
    End Function

    ''' <summary>Runs the main window quietly until act has run once it is shown.</summary>
    Private Shared Sub RunMainForm(act As Action(Of MainForm))
        QuietStart()
        TestSetup.RunMainForm(act)
    End Sub

    Private Shared Sub ClickRibbon(f As MainForm, text As String)
        ' Single fails if no ribbon button, or more than one, has exactly this text.
        FindAll(Of Button)(FindAll(Of KryptonRibbon)(f).Single()).Single(Function(b) b.Text = text).PerformClick()
    End Sub

    <Fact>
    Public Sub TheTitleTypedOnTheSimplePageIsSaved()
        Dim name = Unique("Simple")
        Using f As New GameEditorForm(EnumCollectionType.Game, EditAddType.ADD, GameEditorMode.Simple)
            f.Show()
            Find(Of TextBox)(f, "KTextBoxTitleSimple").Text = name
            ' A refusal ("Please enter a title") is answered so that the test fails instead of waiting.
            Using t As New Timer With {.Interval = 100}
                ' Closes whatever modal window is open at each tick, so a refusal cannot block the
                ' save.
                AddHandler t.Tick, Sub() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(o) o.Modal)?.Close()
                t.Start()
                Find(Of Button)(f, "KBtnSave").PerformClick()
            End Using
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        ' Exactly one game of this name was saved.
        Assert.Single(DataManager.Instance.PGameList, Function(g) g.Name = name)
    End Sub

    <Fact>
    Public Sub BulkAddKeepsTheEditorOpenForTheNextGame()
        Dim first = Unique("Bulk"), second = Unique("Bulk")
        Using f As New GameEditorForm(EnumCollectionType.Game, EditAddType.ADD, GameEditorMode.Simple)
            f.Show()
            ' Pressed before the first save. From then on, a save clears the title box and leaves
            ' the editor open instead of closing it.
            Find(Of KryptonNavigator)(f, "KryptonNavigatorMode").Button.ButtonSpecs(0).PerformClick()
            Find(Of TextBox)(f, "KTextBoxTitleSimple").Text = first
            Find(Of Button)(f, "KBtnSave").PerformClick()
            Assert.Equal("", Find(Of TextBox)(f, "KTextBoxTitleSimple").Text)
            Find(Of TextBox)(f, "KTextBoxTitleSimple").Text = second
            Find(Of Button)(f, "KBtnSave").PerformClick()
            ' Still shown after the second save, so neither save closed the editor.
            Assert.True(f.Visible)
        End Using
        Assert.Single(DataManager.Instance.PGameList, Function(g) g.Name = first)
        Assert.Single(DataManager.Instance.PGameList, Function(g) g.Name = second)
    End Sub

    <Fact>
    Public Sub SavingAnEditedGameKeepsItsStatusPriorityStoreAndTypedTimePlayed()
        Dim g = NewGame(Unique("Kept"))
        g.Status = EnumGameStatus.Finished
        g.WishlistPriority = WishListPriority.High
        g.ESD = ESD.Steam
        ' Saved before the editor opens, so the editor starts from these values.
        DataManager.Instance.UpdateGame(g)
        Using f As New GameEditorForm(EnumCollectionType.Game, EditAddType.EDIT, GameEditorMode.Detailed, g)
            f.Show()
            ' Typed in the number box's text, as the user types 3 over its 0.
            Find(Of NumericUpDown)(f, "KTimePlayedHours").Controls.OfType(Of TextBox)().Single().Text = "3"
            Find(Of Button)(f, "KBtnSave").PerformClick()
        End Using
        ' The game object is updated in place: the typed 3 becomes three hours.
        Assert.Equal(TimeSpan.FromHours(3), g.TimePlayed)
        ' Status is compared as an Integer.
        Assert.Equal(CInt(EnumGameStatus.Finished), g.Status)
        Assert.Equal(WishListPriority.High, g.WishlistPriority)
        Assert.Equal(ESD.Steam, g.ESD)
    End Sub

    <Fact>
    Public Sub APriceAddedInThePriceHistoryPageIsSaved()
        Dim g = NewGame(Unique("Priced"))
        Using f As New GameEditorForm(EnumCollectionType.Game, EditAddType.EDIT, GameEditorMode.Detailed, g, GameEditorDetailedPage.PriceHistory)
            f.Show()
            ' The price history page's header has a button with the text "Add".
            Dim add = Find(Of Control)(f, "KryptonHeader1").Controls.OfType(Of Button)().Single(Function(b) b.Text = "Add")
            Using t As New Timer With {.Interval = 50}
                AddHandler t.Tick, Sub()
                                       Dim ph = Application.OpenForms.OfType(Of PriceHistoryEditorForm)().FirstOrDefault()
                                       If ph Is Nothing Then Return
                                       ' The timer stops as soon as the price window is found, so
                                       ' it is filled and saved only once.
                                       t.Stop()
                                       Find(Of NumericUpDown)(ph, "KNumericUpDownInitPrice").Value = 12.5D
                                       Find(Of Button)(ph, "KBtnSave").PerformClick()
                                   End Sub
                t.Start()
                ' The timer is started before this click, which does not return until the price
                ' window has been closed.
                add.PerformClick()
            End Using
            ' The game editor's Save is what writes the new price to the PriceHistory table,
            ' checked below.
            Find(Of Button)(f, "KBtnSave").PerformClick()
        End Using
        Assert.Equal(12.5D, g.PriceHistory.Single().HistoryPrice)
        Using db As New Microsoft.Data.Sqlite.SqliteConnection("Data Source=" & PublicFcts.GetDatabaseFilePath())
            db.Open()
            Using cmd As New Microsoft.Data.Sqlite.SqliteCommand("SELECT COUNT(*) FROM PriceHistory WHERE IdGame=@v", db)
                cmd.Parameters.AddWithValue("@v", g.Id)
                Assert.Equal(1L, CLng(cmd.ExecuteScalar()))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AGameMadeTheDlcOfAnotherShowsUnderItsParentInTheTreeGrid()
        Dim parent = NewGame(Unique("Parent")), dlc = NewGame(Unique("Dlc"))
        Using f As New GameEditorForm(EnumCollectionType.Game, EditAddType.EDIT, GameEditorMode.Detailed, dlc)
            f.Show()
            Find(Of CheckBox)(f, "KCheckBoxDLC").Checked = True
            Find(Of ComboBox)(f, "KComboBoxDLCParent").SelectedValue = parent.Id
            Find(Of Button)(f, "KBtnSave").PerformClick()
        End Using
        Assert.Equal(parent.Id, dlc.IdDLC)
        ' The options are set and saved before the main window starts, so the window reads
        ' DLCInTreeGrid on.
        Options.Instance.Initialize()
        Options.Instance.DLCInTreeGrid = True
        Options.Instance.Save()
        RunMainForm(Sub(f)
                        Dim rows = FindAll(Of KryptonOutlookGrid)(f).Single().Rows.Cast(Of OutlookGridRow)()
                        Dim parentRow = rows.Single(Function(r) Not r.IsGroupRow AndAlso CInt(r.Tag) = parent.Id)
                        ' The parent's row holds exactly one child node, and its Tag is the DLC's
                        ' id.
                        Assert.Equal(dlc.Id, CInt(parentRow.Nodes.Cast(Of OutlookGridRow)().Single().Tag))
                    End Sub)
    End Sub

    ''' <summary>Collapse and Expand of the grid menu call these on the selected group row.</summary>
    <Fact>
    Public Sub AGroupRowCollapsesAndExpandsItsGames()
        Dim name = Unique("Grouped")
        NewGame(name)
        RunMainForm(Sub(f)
                        Dim grid = FindAll(Of KryptonOutlookGrid)(f).Single()
                        grid.GroupColumn("ColumnPlatform", SortOrder.Ascending, Nothing)
                        grid.Fill()
                        Dim rows = grid.Rows.Cast(Of OutlookGridRow)().ToList()
                        Dim gameRow = rows.Single(Function(r) Not r.IsGroupRow AndAlso DataManager.Instance.GetGame(r.Tag)?.Name = name)
                        ' The closest group row above the game's row is the heading of the game's
                        ' group.
                        Dim groupRow = rows.Last(Function(r) r.IsGroupRow AndAlso r.Index < gameRow.Index)
                        groupRow.CollapseGroup()
                        Assert.False(gameRow.Visible)
                        Assert.True(groupRow.Visible)
                        groupRow.ExpandGroup()
                        Assert.True(gameRow.Visible)
                        ' The grouping is removed before the window closes, so it does not carry
                        ' into later runs.
                        grid.ClearGroups()
                    End Sub)
    End Sub

    <Fact>
    Public Sub CopyAndPasteFromTheRibbonMakesASecondGame()
        Dim name = Unique("Copied")
        Dim source = NewGame(name)
        ' New picture ids on the source let the assertions below tell its pictures apart from the
        ' copy's.
        source.IdCoverPicturePfDependent = Guid.NewGuid()
        source.IdBackDropPicture = Guid.NewGuid()
        DataManager.Instance.UpdateGame(source)
        RunMainForm(Sub(f)
                        Dim grid = FindAll(Of KryptonOutlookGrid)(f).Single()
                        ' The grid's page is made the selected page of the workspace before a row
                        ' is selected.
                        FindAll(Of ComponentFactory.Krypton.Docking.KryptonDockableWorkspace)(f).Single().FirstCell().SelectedPage = FindAll(Of KryptonPage)(f).Single(Function(p) p.UniqueName = "dgvview")
                        grid.ClearSelection()
                        grid.Rows.Cast(Of OutlookGridRow)().Single(Function(r) Not r.IsGroupRow AndAlso DataManager.Instance.GetGame(r.Tag)?.Name = name).Selected = True
                        ' Checks that the main window sees the chosen row as its selected game
                        ' before Copy is pressed.
                        Assert.Equal(name, f.GetSelectedGame()?.Name)
                        ClickRibbon(f, "Copy game")
                        ClickRibbon(f, "Paste game")
                    End Sub)
        Assert.Equal(2, DataManager.Instance.PGameList.Where(Function(g) g.Name = name).Count())
        ' The copy has pictures of its own: deleting it leaves the source's files.
        Assert.Single(DataManager.Instance.PGameList, Function(g) g.IdCoverPicturePfDependent = source.IdCoverPicturePfDependent)
        ' Each picture id belongs to one game only, so the paste gave the copy ids of its own.
        Assert.Single(DataManager.Instance.PGameList, Function(g) g.IdBackDropPicture = source.IdBackDropPicture)
    End Sub

    <Fact>
    Public Sub TheRandomGameGoesToTheRecentListKeptInRecentTxt()
        ' At least one game exists for Random to pick.
        NewGame(Unique("Random"))
        Dim twinName = Unique("Twin")
        Dim twins = {NewGame(twinName), NewGame(twinName)}
        Dim shown As Game = Nothing
        RunMainForm(Sub(f)
                        ClickRibbon(f, "Random game")
                        shown = f.GetSelectedGame()
                        Assert.NotNull(shown)
                        ' The picked game is at the head of the ribbon's recent documents, with
                        ' its id as the Tag.
                        Assert.Equal(shown.Id, CInt(FindAll(Of KryptonRibbon)(f).Single().RibbonAppButton.AppButtonRecentDocs(0).Tag))
                    End Sub)
        ' The first line of the recent games file is the picked game's id.
        Assert.Equal(shown.Id.ToString(), File.ReadAllLines(PublicFcts.GetRecentGamesFile())(0))
        RunMainForm(Sub(f)
                        Dim ribbon = FindAll(Of KryptonRibbon)(f).Single()
                        ' Books, then Games again: the list is read once.
                        For Each id In {"FB52F4FB761743F20A91BE5C7C358766", "2B180628C08A474B92B5D489A15D3108"}
                            ribbon.ButtonSpecs.Cast(Of ComponentFactory.Krypton.Toolkit.ButtonSpecAny)().Single(Function(b) b.UniqueName = id).PerformClick()
                        Next
                        Dim docs = ribbon.RibbonAppButton.AppButtonRecentDocs
                        Assert.Contains(shown.Name, docs.Select(Function(d) d.Text))
                        ' No id appears twice, so switching back to Games did not read the list a
                        ' second time.
                        Assert.Equal(docs.Count, docs.Select(Function(d) d.Tag).Distinct().Count())
                        ' Two games of one name, clicked in turn in the grid: each keeps its own entry.
                        Dim rows = FindAll(Of KryptonOutlookGrid)(f).Single().Rows.Cast(Of OutlookGridRow)()
                        For Each twin In twins
                            ' Column 1 of the row whose Tag holds each twin's id is clicked, so
                            ' the first twin is clicked first.
                            EventsSingleton.Instance.GridCellClick(Me, New DataGridViewCellEventArgs(1, rows.Single(Function(r) twin.Id.Equals(r.Tag)).Index))
                        Next
                        ' The newest click comes first, and the twins' two entries are kept apart
                        ' by id even though they share a name.
                        Assert.Equal({twins(1).Id, twins(0).Id}, docs.Take(2).Select(Function(d) CInt(d.Tag)))
                    End Sub)
    End Sub

    <Fact>
    Public Sub TheWebPageUrlsAreBuiltFromTheGame()
        Dim g As New Game With {.Name = "Half Life", .IdSteam = "70", .IdTheGamesDB = "1", .UrlIGDB = "https://igdb.example/half-life"}
        ' The Steam URL is built from IdSteam, here 70, and the TheGamesDB URL from IdTheGamesDB.
        Assert.Equal("http://store.steampowered.com/app/70/", g.ProvideUrl(Parsers.Providers.GameProviders.Steam))
        Assert.Equal("https://thegamesdb.net/game.php?id=1", g.ProvideUrl(Parsers.Providers.GameProviders.TheGamesDB))
        ' For IGDB the game's own UrlIGDB is returned as it is.
        Assert.Equal(g.UrlIGDB, g.ProvideUrl(Parsers.Providers.GameProviders.IGDB))
        ' With an empty second argument the search uses the game's name, with its space encoded as
        ' %20. A given name is used instead, as the next line shows.
        Assert.Contains("keywords=Half%20Life", DataManager.Instance.GetAmazonSearchLink(g, ""))
        Assert.Contains("keywords=Other%20Name", DataManager.Instance.GetAmazonSearchLink(g, "Other Name"))
    End Sub

End Class
