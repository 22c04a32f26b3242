Imports System.IO
Imports System.Windows.Forms
Imports ComponentFactory.Krypton.Ribbon
Imports ComponentFactory.Krypton.Toolkit
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid

''' <summary>
''' The display choices, the navigation tree and the advanced filters in the
''' running main window, and the filter predicates they rest on.
''' </summary>
Public Class FiltersTests
    ''' <summary>
    ''' Set once when the class is first used. Every game and platform made here starts with this
    ''' prefix, so Shown can ignore the other tests' games in the shared database.
    ''' </summary>
    Private Shared ReadOnly Prefix As String = "FT" & Guid.NewGuid().ToString("N").Substring(0, 6)
    ''' <summary>
    ''' Set by AddGames and read by the tree test to find its node and filter value.
    ''' </summary>
    Private Shared pc As Platform

    ''' <summary>
    ''' Unlike the other classes, nothing is opened here. AddGames opens the data itself.
    ''' </summary>
    Shared Sub New()
        Assert.NotNull(TestSetup.Root)
    End Sub

#Region "Main window"
    ''' <summary>Four games of this class: two bought on a new platform, one wished for, one not yet released.</summary>
    Private Shared Sub AddGames()
        ' The connection is opened before the upgrade is given it, and DataManager loads its lists
        ' only after the schema check.
        PublicFcts.InitializeDirectories()
        DatabaseWrapper.Instance(EnumCollectionType.Game).OpenConnection()
        Data.Database.CheckAndUpgradeDatabase(DatabaseWrapper.Instance(EnumCollectionType.Game).Connection)
        DataManager.Instance.Initialize(EnumCollectionType.Game)
        pc = DataManager.Instance.PPlatformList.FirstOrDefault(Function(p) p.Name = Prefix & " PC")
        ' A platform with this prefix means the four games were already added by an earlier test
        ' of this class. Returning keeps their count at four.
        If pc IsNot Nothing Then Return
        pc = New Platform With {.Name = Prefix & " PC"}
        DataManager.Instance.CreatePlatform(pc)
        ' Portal (9.99) and Quake (19.99) are bought and on pc. Zelda is neither bought nor on a
        ' platform. Future comes out five years after today, so it is never released.
        For Each g In {New Game With {.Name = Prefix & " Portal", .IdPlatform = pc.Id, .IsPurchased = True, .PurchasePrice = 9.99D, .ReleaseDate = New Date(2007, 10, 10)},
                       New Game With {.Name = Prefix & " Quake", .IdPlatform = pc.Id, .IsPurchased = True, .PurchasePrice = 19.99D, .ReleaseDate = New Date(1996, 6, 22)},
                       New Game With {.Name = Prefix & " Zelda", .ReleaseDate = New Date(2017, 3, 3)},
                       New Game With {.Name = Prefix & " Future", .ReleaseDate = Date.Today.AddYears(5)}}
            g.Description = "" : g.Comments = "" : g.CDKey = ""
            DataManager.Instance.CreateGame(g)
        Next
    End Sub

    ''' <summary>The names, without the prefix, of this class's games in the grid, sorted.</summary>
    Private Shared Function Shown(f As MainForm) As String()
        ' Keeps non-group rows, maps each Tag to its game (an unknown game gives ""), and keeps
        ' only this class's names. It then strips the prefix and the space, so "FTab12cd Portal"
        ' becomes "Portal", and sorts them so the assertions do not depend on grid order.
        Return FindControl(Of KryptonOutlookGrid)(f).Rows.Cast(Of OutlookGridRow)().Where(Function(r) Not r.IsGroupRow).
            Select(Function(r) CStr(If(DataManager.Instance.GetGame(r.Tag)?.Name, ""))).Where(Function(n) n.StartsWith(Prefix)).
            Select(Function(n) n.Substring(Prefix.Length + 1)).OrderBy(Function(n) n).ToArray()
    End Function

    Private Shared Function Radio(f As MainForm, name As String) As RadioButton
        Return Find(Of RadioButton)(f, name)
    End Function

    <Fact>
    Public Sub WishListAndReleaseChoicesOfTheDisplayPageFilterTheGrid()
        AddGames()
        RunMainForm(Sub(f)
                        ' Both choices are set to All first, so a choice left over from an earlier
                        ' run does not narrow the first assertion.
                        Radio(f, "KRadioBtnColAll").Checked = True
                        Radio(f, "KRadioBtnRellAll").Checked = True
                        Try
                            Radio(f, "KRadioBtnColWishlist").Checked = True
                            ' The wish list holds the two unbought games, Future and Zelda.
                            Assert.Equal({"Future", "Zelda"}, Shown(f))
                            Radio(f, "KRadioBtnRelReleased").Checked = True
                            ' Released also drops Future, whose date is five years ahead.
                            Assert.Equal({"Zelda"}, Shown(f))
                            Radio(f, "KRadioBtnColCollection").Checked = True
                            ' With Released still checked, the collection shows the two bought
                            ' games, which are both released.
                            Assert.Equal({"Portal", "Quake"}, Shown(f))
                        Finally
                            Radio(f, "KRadioBtnColAll").Checked = True
                            Radio(f, "KRadioBtnRellAll").Checked = True
                        End Try
                        ' Checked after the Finally block, so the restored choices show all four
                        ' games again.
                        Assert.Equal(4, Shown(f).Length)
                    End Sub)
    End Sub

    ''' <summary>
    ''' A node is clicked as the tree raises the click (NodeMouseClick before the selection moves);
    ''' "create filter" is the tree's context menu item after a right click on the node.
    ''' </summary>
    <Fact>
    Public Sub APlatformNodeClickAndItsCreatedFilterShowOnlyThatPlatform()
        AddGames()
        RunMainForm(Sub(f)
                        Dim nav = Find(Of ComboBox)(f, "KryptonComboBoxNav")
                        Dim tree = Find(Of KryptonTreeView)(f, "KryptonTreeView1")
                        ' Picks the navigation combo's item whose Tag holds the wanted mode.
                        Dim mode = Sub(m As GamesNavigation) nav.SelectedItem = nav.Items.Cast(Of KryptonListItem)().Single(Function(i) CType(i.Tag, GamesNavigation) = m)
                        Dim clickNode = Sub(button As MouseButtons)
                                            ' The platform node sits under the first root node,
                                            ' with the Tag "pla_" followed by the platform id.
                                            Dim node = tree.Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) CStr(n.Tag) = "pla_" & pc.Id)
                                            GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                                                Invoke(tree, {New TreeNodeMouseClickEventArgs(node, button, 1, 0, 0)})
                                        End Sub
                        Try
                            mode(GamesNavigation.ByPlatform)
                            clickNode(MouseButtons.Left)
                            Assert.Equal({"Portal", "Quake"}, Shown(f))
                            ' Another mode rebuilds the tree on "My games": the node's filter goes.
                            mode(GamesNavigation.ByReleaseYear)
                            ' All four games show again, so the platform node's filter did not
                            ' outlive the mode change.
                            Assert.Equal(4, Shown(f).Length)
                            ' A store added in the session has its node (and image) in "By store".
                            Dim store As New Store(Prefix & " Shop")
                            DataManager.Instance.CreateStore(store)
                            Dim bought = DataManager.Instance.PGameList.Single(Function(g) g.Name = Prefix & " Portal")
                            bought.IdStore = store.Id
                            DataManager.Instance.UpdateGame(bought)
                            mode(GamesNavigation.ByStore)
                            ' The store node's Tag is "sto_" followed by the new store's id.
                            Assert.Contains(tree.Nodes(0).Nodes.Cast(Of TreeNode)(), Function(n) CStr(n.Tag) = "sto_" & store.Id)
                            mode(GamesNavigation.ByPlatform)

                            tree.SelectedNode = tree.Nodes(0)
                            ' Clicking the root node, through the shared event handler, brings
                            ' back all four games.
                            EventsSingleton.Instance.GamesTreeViewNodeMouseClick(tree, New TreeNodeMouseClickEventArgs(tree.Nodes(0), MouseButtons.Left, 1, 0, 0))
                            Assert.Equal(4, Shown(f).Length)
                            clickNode(MouseButtons.Right)
                            tree.KryptonContextMenu.Close()
                            ' The first item of the menu's first item group is pressed, which
                            ' turns the node into a saved filter.
                            CType(CType(tree.KryptonContextMenu.Items(0), KryptonContextMenuItems).Items(0), KryptonContextMenuItem).PerformClick()
                            Assert.Equal({"Portal", "Quake"}, Shown(f))
                            ' Exactly one active filter is left, and its value is pc's id.
                            Assert.Equal(pc.Id, CInt(DataManager.Instance.PCurrentFilterItemsList.Single(Function(x) x.Active).Value))
                        Finally
                            ' Filters and navigation mode are reset even when an assertion fails,
                            ' so later tests do not inherit them.
                            DataManager.Instance.ClearAllFilters()
                            mode(GamesNavigation.ByTitle)
                        End Try
                    End Sub)
    End Sub

    ''' <summary>
    ''' The Search tab's filter group holds the column, operation and value inputs, the And/Not/Or
    ''' buttons and the add button; a ribbon button is clicked through the button the ribbon shows.
    ''' </summary>
    <Fact>
    Public Sub AFilterBuiltInTheSearchTabFiltersAndComesBackWithTheLayout()
        AddGames()
        ' With this option on, the filters built in the first run are saved and loaded again by
        ' the second RunMainForm.
        Options.Instance.LoadAndSaveFilters = True
        RunMainForm(Sub(f)
                        DataManager.Instance.ClearAllFilters()
                        EventsSingleton.Instance.FiltersChanged(Me, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.AddFilter))
                        Dim ribbon = FindControl(Of KryptonRibbon)(f)
                        ' The second group of the selected tab. Its second item holds the column,
                        ' operation and value inputs, in that order.
                        Dim group = ribbon.SelectedTab.Groups(1)
                        Dim inputs = CType(group.Items(1), KryptonRibbonGroupLines).Items
                        ' Ribbon items are not controls. The click goes to the first visible
                        ' Button anywhere under the ribbon whose text equals the item's first text
                        ' line.
                        Dim click = Sub(b As KryptonRibbonGroupItem) AllControls(ribbon).OfType(Of Button)().First(Function(x) x.Visible AndAlso x.Text = CType(b, KryptonRibbonGroupButton).TextLine1).PerformClick()
                        Dim addFilter = Sub(column As String, op As Filters.ComparisonOperator, value As String)
                                            Dim columns = CType(inputs(0), KryptonRibbonGroupComboBox), ops = CType(inputs(1), KryptonRibbonGroupComboBox)
                                            ' The column is picked by its Tag, and the operation
                                            ' by its Tag cast to the enum. FindIndex gives -1 if
                                            ' either is missing.
                                            columns.SelectedIndex = columns.Items.Cast(Of KryptonListItem)().ToList().FindIndex(Function(i) CStr(i.Tag) = column)
                                            ops.SelectedIndex = ops.Items.Cast(Of KryptonListItem)().ToList().FindIndex(Function(i) CType(i.Tag, Filters.ComparisonOperator) = op)
                                            CType(inputs(2), KryptonRibbonGroupTextBox).Text = value
                                            ' The first item of the fourth group item is the add
                                            ' button.
                                            click(CType(group.Items(3), KryptonRibbonGroupTriple).Items(0))
                                        End Sub
                        Try
                            addFilter(Filters.FILTERCOLUMNPURCHASEPRICE, Filters.ComparisonOperator.LessThan, "10")
                            ' Price below 10 keeps Portal (9.99), plus Future and Zelda, which
                            ' have no price set.
                            Assert.Equal({"Future", "Portal", "Zelda"}, Shown(f))
                            ' The third button of the And/Not/Or lines is Or, so the next
                            ' condition is joined with Or.
                            click(CType(group.Items(2), KryptonRibbonGroupLines).Items(2))
                            addFilter(Filters.FILTERCOLUMNNAME, Filters.ComparisonOperator.EndsWith, "Quake")
                            ' Or a name ending in "Quake" adds Quake, so all four games show.
                            Assert.Equal({"Future", "Portal", "Quake", "Zelda"}, Shown(f))
                            ' The Quake condition is taken out of the list directly, leaving only
                            ' the price condition.
                            DataManager.Instance.PCurrentFilterItemsList.RemoveAt(1)
                            ' The first button is And.
                            click(CType(group.Items(2), KryptonRibbonGroupLines).Items(0))
                            addFilter(Filters.FILTERCOLUMNNAME, Filters.ComparisonOperator.EndsWith, "a")
                            ' Of the games under 10, only Zelda's name ends in "a" (Future ends in
                            ' "e", Portal in "l").
                            Assert.Equal({"Zelda"}, Shown(f))
                        Catch
                            DataManager.Instance.ClearAllFilters()
                            Throw
                        End Try
                    End Sub)
        RunMainForm(Sub(f)
                        Try
                            ' The reloaded list holds the price filter and the And filter, and
                            ' these give the same single game.
                            Assert.Equal(2, DataManager.Instance.PCurrentFilterItemsList.Count)
                            Assert.Equal({"Zelda"}, Shown(f))
                        Finally
                            DataManager.Instance.ClearAllFilters()
                        End Try
                    End Sub)
    End Sub

    Private Shared Function AllControls(c As Control) As IEnumerable(Of Control)
        ' Depth first: each child comes before its own descendants. SelectMany keeps the recursion
        ' lazy.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function
#End Region

#Region "Filter predicates"
    ''' <summary>
    ''' In-memory games only, never saved. Matching keeps this order, so expected arrays list them
    ''' as Portal, Quake, Zelda.
    ''' </summary>
    Private Shared ReadOnly Games As Game() = {
        New Game With {.Name = "Portal", .PurchasePrice = 9.99D, .PricePerHour = 0.99D, .Profitability = 0.5, .ReleaseDate = New Date(2007, 10, 10), .TimePlayed = TimeSpan.FromHours(10), .Rating = 5},
        New Game With {.Name = "Quake", .PurchasePrice = 19.99D, .PricePerHour = 19.99D, .Profitability = 0.0, .ReleaseDate = New Date(1996, 6, 22), .TimePlayed = TimeSpan.FromHours(1), .Rating = 3},
        New Game With {.Name = "Zelda", .PurchasePrice = 0D, .ReleaseDate = New Date(2017, 3, 3), .TimePlayed = TimeSpan.Zero, .Rating = 4}}

    Private Shared Function Cond(field As String, op As Filters.ComparisonOperator, value As Object, Optional [or] As Boolean = False, Optional negative As Boolean = False) As FilterItem
        ' The optional or flag chooses OR over AND, and negative is passed through as given.
        Return New FilterItem(field, op, value, If([or], Filters.EnumPredicateOperator.OR, Filters.EnumPredicateOperator.AND), negative, True, False)
    End Function

    Private Shared Function Matching(ParamArray conditions As FilterItem()) As String()
        ' BuildPredicate gives an expression tree. Compile turns it into a delegate that Where can
        ' call on the array.
        Dim predicate = DataManager.Instance.BuildPredicate(conditions.ToList()).Compile()
        Return Games.Where(predicate).Select(Function(g) g.Name).ToArray()
    End Function

    <Fact>
    Public Sub Predicate_ConditionsFoldLeftToRightFromASeedThatSuitsTheFirstOperator()
        Dim lt = Filters.ComparisonOperator.LessThan, eq = Filters.ComparisonOperator.Equals
        ' Price below 10 (Portal, Zelda) or the name Quake gives all three.
        Assert.Equal({"Portal", "Quake", "Zelda"}, Matching(Cond("PurchasePrice", lt, 10D, True), Cond("Name", eq, "Quake", True)))
        ' Folded from left to right: (after 2010 And below 5) Or Quake gives Zelda, then Quake.
        ' Grouping it as after 2010 And (below 5 Or Quake) would drop Quake, whose date fails.
        Assert.Equal({"Quake", "Zelda"}, Matching(Cond("ReleaseDate", Filters.ComparisonOperator.GreaterThan, New Date(2010, 1, 1)), Cond("PurchasePrice", lt, 5D), Cond("Name", eq, "Quake", True)))
        ' "QUA" matches "Quake" regardless of case, and negative turns the match into an
        ' exclusion.
        Assert.Equal({"Portal", "Zelda"}, Matching(Cond("Name", Filters.ComparisonOperator.ContainsEx, "QUA", negative:=True)))
        Dim inactive = Cond("Name", eq, "Quake") : inactive.Active = False
        ' An inactive condition is left out, so nothing is filtered.
        Assert.Equal(3, Matching(inactive).Length)
    End Sub

    <Fact>
    Public Sub Predicate_TextOperations()
        ' Matches in spite of the different case: "ORT" is found in "Portal".
        Assert.Equal({"Portal"}, Matching(Cond("Name", Filters.ComparisonOperator.ContainsEx, "ORT")))
        Assert.Equal({"Quake"}, Matching(Cond("Name", Filters.ComparisonOperator.StartsWith, "Qu")))
        Assert.Equal({"Zelda"}, Matching(Cond("Name", Filters.ComparisonOperator.EndsWith, "da")))
        Assert.Equal({"Portal"}, Matching(Cond("Name", Filters.ComparisonOperator.Equals, "Portal")))
    End Sub

    ''' <summary>A saved filter comes back from JSON with a Double for a price and an Integer for a whole number.</summary>
    <Fact>
    Public Sub Predicate_DatesPricesAndPlayTimesCompareAsEnteredAndAsReloaded()
        Assert.Equal({"Portal", "Zelda"}, Matching(Cond("PurchasePrice", Filters.ComparisonOperator.LessThanOrEqual, 9.99D)))
        ' A Double bound is compared with the Decimal price, as a filter reloaded from JSON would
        ' be.
        Assert.Equal({"Portal", "Zelda"}, Matching(Cond("PurchasePrice", Filters.ComparisonOperator.LessThan, 10.0)))
        Assert.Equal({"Portal"}, Matching(Cond("PricePerHour", Filters.ComparisonOperator.LessThan, 1.5)))
        Assert.Equal({"Portal"}, Matching(Cond("Profitability", Filters.ComparisonOperator.GreaterThan, 0.25)))
        ' Portal's release date equals the bound, so it is kept by GreaterThanOrEqual and dropped
        ' by LessThan on the next line.
        Assert.Equal({"Portal", "Zelda"}, Matching(Cond("ReleaseDate", Filters.ComparisonOperator.GreaterThanOrEqual, New Date(2007, 10, 10))))
        Assert.Equal({"Quake"}, Matching(Cond("ReleaseDate", Filters.ComparisonOperator.LessThan, New Date(2007, 10, 10))))
        ' Quake's exactly one hour does not pass GreaterThan, and Zelda's zero does not either.
        Assert.Equal({"Portal"}, Matching(Cond("TimePlayed", Filters.ComparisonOperator.GreaterThan, TimeSpan.FromHours(1))))
        ' An Integer bound, as a whole number reloaded from JSON: Portal rates 5 and Zelda 4.
        Assert.Equal({"Portal", "Zelda"}, Matching(Cond("Rating", Filters.ComparisonOperator.GreaterThanOrEqual, 4)))
    End Sub
#End Region

End Class
