Imports System.IO
Imports System.Windows.Forms
Imports ComponentFactory.Krypton.Docking
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid

' The tests share the program's singletons (options, database, data manager): one test at a time,
' all on one thread (Mono's WinForms posts the program's Await continuations to a single thread).
<Assembly: CollectionBehavior(CollectionBehavior.CollectionPerAssembly, MaxParallelThreads:=1)>

''' <summary>
''' The main window started as Main.vb starts it (New MainForm, Application.Run) and driven
''' through the program's own joins.
''' </summary>
Public Class MainFormTests
    ''' <summary>
    ''' Setup only reads TestSetup.Root, so making it a field initialiser forces the common setup
    ''' before any test of this class runs.
    ''' </summary>
    Private Shared ReadOnly Root As String = Setup()
    ''' <summary>
    ''' Six hex characters of a new Guid mark this run's rows, for example "MF3fa91c Quake", apart
    ''' from games other tests add to the shared database.
    ''' </summary>
    Private Shared ReadOnly Prefix As String = "MF" & Guid.NewGuid().ToString("N").Substring(0, 6)

    Private Shared Function Setup() As String
        Return TestSetup.Root
    End Function

    ''' <summary>Three games of this test class on two platforms, through DataManager.</summary>
    Private Shared Sub AddGames()
        ' The connection is opened and DataManager initialised first, because these games are
        ' created outside the main window.
        DatabaseWrapper.Instance(EnumCollectionType.Game).OpenConnection()
        DataManager.Instance.Initialize(EnumCollectionType.Game)
        ' The games are added once per run; later tests reuse them, which keeps the expected count
        ' of prefixed rows at three.
        If DataManager.Instance.PGameList.Any(Function(g) g.Name.StartsWith(Prefix)) Then Return
        Dim pc As New Platform With {.Name = Prefix & " PC"}
        Dim console As New Platform With {.Name = Prefix & " Console"}
        ' The platforms are created before the games so that their Id is set when each game refers
        ' to it.
        DataManager.Instance.CreatePlatform(pc)
        DataManager.Instance.CreatePlatform(console)
        For Each t In {Tuple.Create("Portal", pc), Tuple.Create("Quake", pc), Tuple.Create("Zelda", console)}
            DataManager.Instance.CreateGame(New Game With {.Name = Prefix & " " & t.Item1, .IdPlatform = t.Item2.Id, .Description = "About " & t.Item1, .Comments = "",
                                                           .ReleaseDate = New Date(2010, 1, 1), .CDKey = ""})
        Next
    End Sub

    Private Shared Function GameRows(f As MainForm) As List(Of OutlookGridRow)
        ' Group rows are skipped, and a row whose Tag finds no game is given an empty name, so
        ' StartsWith never runs on nothing.
        Return FindControl(Of KryptonOutlookGrid)(f).Rows.Cast(Of OutlookGridRow)().Where(Function(r) Not r.IsGroupRow AndAlso If(DataManager.Instance.GetGame(r.Tag)?.Name, "").StartsWith(Prefix)).ToList()
    End Function

    <Fact>
    Public Sub StartCreatesTheDataAndTheLayoutSavedOnClosingLoadsBack()
        RunMainForm(Sub(f)
                        Assert.True(f.Visible)
                        ' The image-view page is selected before the window closes; the second run
                        ' checks that the layout saved on closing brings it back.
                        Dim cell = FindControl(Of KryptonDockableWorkspace)(f).FirstCell()
                        cell.SelectedPage = cell.Pages.Cast(Of ComponentFactory.Krypton.Navigator.KryptonPage)().Single(Function(p) p.UniqueName = "imgview")
                    End Sub)
        Assert.True(File.Exists(PublicFcts.GetSettingsFile()))
        Assert.True(File.Exists(PublicFcts.GetDatabaseFilePath()))
        Assert.True(File.Exists(PublicFcts.GetLayoutFile()))
        Assert.True(File.Exists(PublicFcts.GetGridConfigFile(EnumCollectionType.Game)))

        RunMainForm(Sub(f) Assert.Equal("imgview", FindControl(Of KryptonDockableWorkspace)(f).FirstCell().SelectedPage.UniqueName))
    End Sub

    <Fact>
    Public Sub AClickedGridRowShowsTheGameInTheDetails()
        QuietStart()
        AddGames()
        RunMainForm(Sub(f)
                        Dim row = GameRows(f).First(Function(r) DataManager.Instance.GetGame(r.Tag).Name.EndsWith("Zelda"))
                        ' The click is raised through the program's event hub as the grid raises
                        ' it, with column 1 and the row's index.
                        EventsSingleton.Instance.GridCellClick(Me, New DataGridViewCellEventArgs(1, row.Index))
                        Dim g As Game = DataManager.Instance.GetGame(row.Tag)
                        ' The details page is written as an HTML file named by the game id.
                        Dim page = PublicFcts.GetHTMLFolder(EnumCollectionType.Game) & g.Id & ".html"
                        Assert.Contains(g.Name, File.ReadAllText(page))
                        Assert.Contains("About Zelda", File.ReadAllText(page))
                        ' WebView2 loads asynchronously, so messages are pumped for up to ten
                        ' seconds until its Text shows the game.
                        Dim limit = Date.Now.AddSeconds(10)
                        Dim browser = FindControl(Of Microsoft.Web.WebView2.WinForms.WebView2)(f)
                        While Not browser.Text.Contains(g.Name) AndAlso Date.Now < limit
                            Application.DoEvents()
                        End While
                        Assert.Contains(g.Name, browser.Text)
                        ' A game just added without a description, as an import without a look-up adds it, has its page too.
                        Dim bare As New Game With {.Name = "Bare " & Guid.NewGuid().ToString("N")}
                        DataManager.Instance.CreateGame(bare)
                        FindControl(Of UCGameDetails)(f).LoadLocalHTML(bare)
                        Assert.True(File.Exists(PublicFcts.GetHTMLFolder(EnumCollectionType.Game) & bare.Id & ".html"))
                    End Sub)
    End Sub

    <Fact>
    Public Sub TheBooksButtonSwitchesTheCollection()
        QuietStart()
        AddGames()
        RunMainForm(Sub(f)
                        Dim ribbon = FindControl(Of ComponentFactory.Krypton.Ribbon.KryptonRibbon)(f)
                        Dim books = ribbon.ButtonSpecs.Cast(Of ComponentFactory.Krypton.Toolkit.ButtonSpecAny)().Single(Function(b) b.UniqueName = "FB52F4FB761743F20A91BE5C7C358766")
                        Dim gameColumns = FindControl(Of KryptonOutlookGrid)(f).Columns.Count
                        books.PerformClick()
                        Assert.Equal(EnumCollectionType.Book, DataManager.Instance.CollectionType)
                        ' A different column count shows that the grid was rebuilt for Books.
                        Assert.NotEqual(gameColumns, FindControl(Of KryptonOutlookGrid)(f).Columns.Count)
                        ribbon.ButtonSpecs.Cast(Of ComponentFactory.Krypton.Toolkit.ButtonSpecAny)().Single(Function(b) b.UniqueName = "2B180628C08A474B92B5D489A15D3108").PerformClick()
                        Assert.Equal(EnumCollectionType.Game, DataManager.Instance.CollectionType)
                        ' After switching back, the three prefixed games are shown again.
                        Assert.Equal(3, GameRows(f).Count)
                    End Sub)
    End Sub

    <Fact>
    Public Sub QuickSearchFiltersTheGridAndClearingItShowsAllAgain()
        QuietStart()
        AddGames()
        RunMainForm(Sub(f)
                        Assert.Equal(3, GameRows(f).Count)
                        ' The search text matches only the Quake game of the three.
                        EventsSingleton.Instance.Search(Me, New SearchEventArgs(Prefix & " Qua"))
                        Assert.Equal({Prefix & " Quake"}, GameRows(f).Select(Function(r) DataManager.Instance.GetGame(r.Tag).Name).ToArray())
                        EventsSingleton.Instance.Search(Me, New SearchEventArgs(""))
                        Assert.Equal(3, GameRows(f).Count)
                    End Sub)
    End Sub

    <Fact>
    Public Sub NavigationByPlatformGroupsTheGridByPlatform()
        QuietStart()
        AddGames()
        Try
            RunMainForm(Sub(f)
                            ' The option is reset in Finally so that later tests see it off even
                            ' when an assert fails.
                            Options.Instance.GridStatsChangeOnNavigation = True
                            EventsSingleton.Instance.GamesNavigationChanged(Me, New GamesNavigationEventArgs(GamesNavigation.ByPlatform))
                            Dim grid = FindControl(Of KryptonOutlookGrid)(f)
                            Dim groups = grid.Rows.Cast(Of OutlookGridRow)().Where(Function(r) r.IsGroupRow).ToList()
                            Dim pcGroup = groups.Single(Function(r) r.Group.Text.Contains(Prefix & " PC"))
                            ' Game rows are matched to the PC group by reference to its Group
                            ' object.
                            Dim under = grid.Rows.Cast(Of OutlookGridRow)().Where(Function(r) Not r.IsGroupRow AndAlso r.Group Is pcGroup.Group).Select(Function(r) DataManager.Instance.GetGame(r.Tag).Name)
                            Assert.Equal({Prefix & " Portal", Prefix & " Quake"}, under.OrderBy(Function(n) n).ToArray())
                        End Sub)
        Finally
            Options.Instance.GridStatsChangeOnNavigation = False
        End Try
    End Sub

End Class
