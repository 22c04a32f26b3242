' Rebuilds the main window's views of the current collection: the navigation tree, the outlook
' grid, the thumbnail list, the statistics charts and the status strip. The collection is grouped
' by the chosen navigation mode, and each group becomes one tree node. Each item in a group passes
' through the shared display filters and through LoadDataParameter, and the items that pass go to
' PopulateGridAndImageList. That call fills the row and image lists, which are applied to the
' controls in one batch at the end. Running totals in DataManager are reset at the start,
' increased for each shown game and finished last.
Imports System.Linq
Imports JDHSoftware.Krypton.Toolkit

Partial Public Class MainForm
	Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

	''' <summary>
	''' Each flag chooses one view to rebuild, and the tree, grid and image list are rebuilt only if
	''' their control is also found. The grouping, the filtering and the status strip update always
	''' run.
	''' </summary>
	Private Sub LoadData(LoadTreeview As Boolean, LoadGrid As Boolean, LoadImagesList As Boolean, LoadChart As Boolean)

		Cursor.Current = Cursors.WaitCursor
		' Stays raised for the whole rebuild and is lowered only after all views are refilled, so
		' code that checks it can tell the controls are being repopulated.
		DisableEventsTemp = True

		' These lists collect the rows, thumbnails and child nodes while the groups are walked, so
		' each control gets them in one batch at the end instead of item by item.
		Dim gameListRows As New List(Of KryptonOutlookGrid.OutlookGridRow)
		Dim gameListRowImages As New List(Of Manina.Windows.Forms.ImageListViewItem)
		Dim treeNodes As New List(Of ComponentFactory.Krypton.Toolkit.KryptonTreeNode)
		' Counts every item handed to PopulateGridAndImageList. It drives the "no games" labels
		' and the displayed total in the status strip.
		Dim intelligentListCount As Integer = 0
		' Stays -1 unless DLCInTreeGrid is on and a tree-text column exists. Otherwise it holds
		' the index of the first such column.
		Dim indexColumnWithTreeLine As Integer = -1

		Dim gameImageListView As Manina.Windows.Forms.ImageListView = FindGameImageListView()
		Dim gameTreeView As ComponentFactory.Krypton.Toolkit.KryptonTreeView = FindGameTreeview()
		Dim gameOutlookGrid As KryptonOutlookGrid.KryptonOutlookGrid = FindOutlookGrid()
		Dim ucNavigation As UCGameNavigation = FindUCGameNavigation()
		' Refreshed before any node looks up its image key in objectAndImageListDictionnary below.
		ucNavigation?.CheckAndUpdateImagelist()

		If LoadGrid AndAlso gameOutlookGrid IsNot Nothing Then
			If Options.Instance.DLCInTreeGrid Then
				For j = 0 To gameOutlookGrid.Columns.Count - 1
					If TypeOf (gameOutlookGrid.Columns(j)) Is KryptonOutlookGrid.CustomColumns.KryptonDataGridViewTreeTextColumn Then
						indexColumnWithTreeLine = j
						Exit For
					End If
				Next
			End If

			' With DLC shown in the tree grid, rows are filled as groups plus child nodes with
			' tree lines. Otherwise rows are filled as flat groups only.
			gameOutlookGrid.ShowLines = Options.Instance.DLCInTreeGrid
			gameOutlookGrid.FillMode = If(Options.Instance.DLCInTreeGrid, KryptonOutlookGrid.FillMode.GROUPSANDNODES, KryptonOutlookGrid.FillMode.GROUPSONLY)

			' Layout stays suspended until ResumeLayout near the end, after the new rows are
			' assigned and filled.
			gameOutlookGrid.SuspendLayout()
			gameOutlookGrid.ClearInternalRows()
		End If


		If LoadImagesList AndAlso gameImageListView IsNot Nothing Then
			gameImageListView.Items.Clear()
			gameImageListView.SuspendLayout()
		End If

		If LoadTreeview AndAlso gameTreeView IsNot Nothing Then
			' The rebuilt tree selects "My games", so the old node's filter goes with it.
			LoadDataParameter = ""
			gameTreeView.BeginUpdate()
			gameTreeView.Nodes.Clear()

			Dim nodeMyCollection As New ComponentFactory.Krypton.Toolkit.KryptonTreeNode(LangManager.Instance.GetString("TreeviewMy$item$s", DataManager.Instance.CollectionType), 0, 0) With {.Tag = "all"}
			If Options.Instance.FolderCounter Then
				' Counts the whole list for the collection type before the wishlist and release
				' filters, so it can be larger than the sum of the child node counters.
				nodeMyCollection.LongText = "(" & DataManager.Instance.IntelligentList(DataManager.Instance.CollectionType).Count.ToString() & ")"
			End If
			gameTreeView.Nodes.Add(nodeMyCollection)
		End If

		' Restarted here, then fed one game at a time through AddIncrementalTotal and closed by
		' FinishIncrementalTotal at the end. The book branch adds no games to it.
		DataManager.Instance.ResetTotals()

		Select Case DataManager.Instance.CollectionType
			Case EnumCollectionType.Game
				Select Case DataManager.Instance._gamesNavigation
					Case GamesNavigation.ByTitle

						' Shared display filter, repeated in every game branch. CollectionOnly
						' keeps games with IsWishList False, because that flag is compared with a
						' False result. Current keeps games released by now with a known date.
						' Future keeps later dates and also Date.MinValue, so a game with no
						' release date shows only under Future or All. The games are then grouped
						' by the upper-cased first letter of the name.
						Dim query0 = DataManager.Instance.IntelligentList(EnumCollectionType.Game).Cast(Of Game)().Where(Function(g) ((DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.All) Or (g.IsWishList = (DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly))) And ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.All) Or ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Current) AndAlso (g.ReleaseDate <= Date.Now) AndAlso (g.ReleaseDate <> Date.MinValue)) Or ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Future) AndAlso ((g.ReleaseDate > Date.Now) Or (g.ReleaseDate = Date.MinValue))))).OrderBy(Function(g) g.Name).GroupBy(Function(g) g.Name.ToUpperInvariant.First()).Select(Function(x) New With {.Alphabetic = x.Key, .Games = x})
						For Each letterGroup In query0
							Dim objectTreeNode As New ComponentFactory.Krypton.Toolkit.KryptonTreeNode()
							With objectTreeNode
								' The letter comes from ToUpperInvariant in the grouping key, so
								' "apex" and "Alien" share the node "A".
								.Text = LangManager.Instance.GetString("Letter") & letterGroup.Alphabetic.ToString.ToUpper
								.ImageIndex = 2
								.SelectedImageIndex = .ImageIndex
								If Options.Instance.FolderCounter Then
									objectTreeNode.LongText = "(" & letterGroup.Games.Count.ToString & ")"
								End If
								' The text after the prefix is the same key that LoadDataParameter
								' is compared with below. A node tagged "tit_B" matches a
								' parameter of "B".
								.Tag = "tit_" & letterGroup.Alphabetic.ToString
							End With

							For Each g In letterGroup.Games

								' An empty parameter lets every game through. Otherwise only the
								' group whose key equals it is sent on. For example, with "B",
								' only B-titles reach the grid, while every letter node is still
								' built with its full counter.
								Dim condition1 As Boolean = String.IsNullOrEmpty(LoadDataParameter)
								Dim condition2 = (Not String.IsNullOrEmpty(LoadDataParameter) AndAlso LoadDataParameter.Equals(letterGroup.Alphabetic.ToString))
								If condition1 Or condition2 Then
									intelligentListCount += 1
									' The grid and image list are passed as Nothing when their
									' flag is off, so only the selected views receive items.
									PopulateGridAndImageList(g, If(LoadGrid, gameOutlookGrid, Nothing), If(LoadImagesList, gameImageListView, Nothing), indexColumnWithTreeLine, gameListRows, gameListRowImages)
									DataManager.Instance.AddIncrementalTotal(g)
								End If

							Next
							' Every group gets a node, even when LoadDataParameter excluded all of
							' its games.
							treeNodes.Add(objectTreeNode)
						Next

					Case GamesNavigation.ByPlatform
						' One shared placeholder with Id -1 stands in for every game with no
						' platform, so all such games fall into the same group.
						Dim unknownPlatform As New Platform()
						unknownPlatform.Name = LangManager.Instance.GetString("NodeUnknown")
						unknownPlatform.Id = -1
						' SelectMany pairs each game with each of its platforms, so a game with
						' three platforms yields three pairs and appears under three nodes. The
						' groups are ordered by platform name before grouping.
						Dim query0 = DataManager.Instance.IntelligentList(EnumCollectionType.Game).Cast(Of Game)().SelectMany(Function(g) If(g.Platforms.Count = 0, CType(New Platform() {unknownPlatform}, IEnumerable(Of Platform)), g.Platforms), Function(g, pl) New With {.game = g, .platform = pl}).Where(Function(a) ((DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.All) Or (a.game.IsWishList = (DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly))) And ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.All) Or ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Current) AndAlso (a.game.ReleaseDate <= Date.Now) AndAlso (a.game.ReleaseDate <> Date.MinValue)) Or ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Future) AndAlso ((a.game.ReleaseDate > Date.Now) Or (a.game.ReleaseDate = Date.MinValue))))).OrderBy(Function(x) x.platform.Name).GroupBy(Function(x) x.platform).Select(Function(x) New With {.Platform = x.Key, .Games = x})
						For Each plaf In query0
							Dim objectTreeNode As New ComponentFactory.Krypton.Toolkit.KryptonTreeNode()
							With objectTreeNode
								.Text = plaf.Platform.Name
								If plaf.Platform.Id <> -1 Then
									' If the image lookup for this platform throws, the node falls
									' back to the generic image 1 instead of aborting the rebuild.
									Try
										.ImageIndex = ucNavigation?.objectAndImageListDictionnary("pla_" & plaf.Platform.Id)
									Catch ex As Exception
										.ImageIndex = 1
									End Try
								Else
									.ImageIndex = 1
								End If

								.SelectedImageIndex = .ImageIndex
								If Options.Instance.FolderCounter Then
									objectTreeNode.LongText = "(" & plaf.Games.Count.ToString & ")"
								End If
								' The placeholder node gets the tag "pla_-1", and a parameter of
								' "-1" selects the games without a platform.
								.Tag = "pla_" & plaf.Platform.Id.ToString
							End With

							For Each tp In plaf.Games
								If String.IsNullOrEmpty(LoadDataParameter) Or (Not String.IsNullOrEmpty(LoadDataParameter) AndAlso LoadDataParameter.Equals(plaf.Platform.Id.ToString)) Then
									intelligentListCount += 1
									PopulateGridAndImageList(tp.game, If(LoadGrid, gameOutlookGrid, Nothing), If(LoadImagesList, gameImageListView, Nothing), indexColumnWithTreeLine, gameListRows, gameListRowImages)
									DataManager.Instance.AddIncrementalTotal(tp.game)
								End If
							Next
							treeNodes.Add(objectTreeNode)
						Next

					Case GamesNavigation.ByESD
						' Groups by the ESD value and orders the groups by its display name from
						' GetESDName.
						Dim query0 = DataManager.Instance.IntelligentList(EnumCollectionType.Game).Cast(Of Game)().Where(Function(g) ((DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.All) Or (g.IsWishList = (DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly))) And ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.All) Or ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Current) AndAlso (g.ReleaseDate <= Date.Now) AndAlso (g.ReleaseDate <> Date.MinValue)) Or ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Future) AndAlso ((g.ReleaseDate > Date.Now) Or (g.ReleaseDate = Date.MinValue))))).OrderBy(Function(x) DataManager.Instance.GetESDName(x.ESD)).GroupBy(Function(x) x.ESD).Select(Function(x) New With {.ESD = x.Key, .Games = x})
						For Each tp In query0

							Dim objectTreeNode As New ComponentFactory.Krypton.Toolkit.KryptonTreeNode
							With objectTreeNode
								.Text = DataManager.Instance.GetESDName(tp.ESD)
								' The lookup key uses the integer value of the ESD, as in "esd_3",
								' matching the numeric text in the tag and the parameter check.
								.ImageIndex = ucNavigation?.objectAndImageListDictionnary("esd_" & CType(tp.ESD, Integer))
								.SelectedImageIndex = .ImageIndex

								If Options.Instance.FolderCounter Then
									objectTreeNode.LongText = "(" & tp.Games.Count.ToString & ")"
								End If
								.Tag = "esd_" & Convert.ToInt32(tp.ESD).ToString
							End With
							For Each g In tp.Games
								If String.IsNullOrEmpty(LoadDataParameter) Or (Not String.IsNullOrEmpty(LoadDataParameter) AndAlso LoadDataParameter.Equals(Convert.ToInt32(tp.ESD).ToString)) Then
									intelligentListCount += 1
									PopulateGridAndImageList(g, If(LoadGrid, gameOutlookGrid, Nothing), If(LoadImagesList, gameImageListView, Nothing), indexColumnWithTreeLine, gameListRows, gameListRowImages)
									DataManager.Instance.AddIncrementalTotal(g)
								End If
							Next

							treeNodes.Add(objectTreeNode)
						Next

					Case GamesNavigation.ByReleaseYear
						' The groups run from the newest year to the oldest. Games with no release
						' date hold Date.MinValue, which has Year 1 and therefore comes last.
						Dim query0 = DataManager.Instance.IntelligentList(EnumCollectionType.Game).Cast(Of Game)().Where(Function(g) ((DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.All) Or (g.IsWishList = (DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly))) And ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.All) Or ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Current) AndAlso (g.ReleaseDate <= Date.Now) AndAlso (g.ReleaseDate <> Date.MinValue)) Or ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Future) AndAlso ((g.ReleaseDate > Date.Now) Or (g.ReleaseDate = Date.MinValue))))).OrderByDescending(Function(g) g.ReleaseDate).GroupBy(Function(g) g.ReleaseDate.Year).Select(Function(x) New With {.Year = x.Key, .Games = x})

						For Each tp In query0

							Dim nodeTP As New ComponentFactory.Krypton.Toolkit.KryptonTreeNode
							With nodeTP
								' Year 1 comes only from Date.MinValue, so that group gets the
								' "unknown" label and image 1 instead of a year.
								If tp.Year = 1 Then
									.Text = LangManager.Instance.GetString("NodeUnknown")
									.ImageIndex = 1
								Else
									' The year integer is converted to text implicitly, so 2015
									' shows as "2015".
									.Text = tp.Year
									.ImageIndex = 3
								End If
								.SelectedImageIndex = .ImageIndex
								.Tag = "rel_" & tp.Year.ToString
								If Options.Instance.FolderCounter Then
									nodeTP.LongText = "(" & tp.Games.Count.ToString & ")"
								End If
							End With

							For Each g In tp.Games
								If String.IsNullOrEmpty(LoadDataParameter) Or (Not String.IsNullOrEmpty(LoadDataParameter) AndAlso LoadDataParameter.Equals(tp.Year.ToString)) Then
									intelligentListCount += 1
									PopulateGridAndImageList(g, If(LoadGrid, gameOutlookGrid, Nothing), If(LoadImagesList, gameImageListView, Nothing), indexColumnWithTreeLine, gameListRows, gameListRowImages)

									DataManager.Instance.AddIncrementalTotal(g)
								End If
							Next

							treeNodes.Add(nodeTP)
						Next

					Case GamesNavigation.ByPurchaseYear
						' Grouping and ordering use PurchaseDate, but the shared filter still
						' tests ReleaseDate. An unset purchase date falls into year 1, which is
						' shown as unknown.
						Dim query0 = DataManager.Instance.IntelligentList(EnumCollectionType.Game).Cast(Of Game)().Where(Function(g) ((DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.All) Or (g.IsWishList = (DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly))) And ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.All) Or ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Current) AndAlso (g.ReleaseDate <= Date.Now) AndAlso (g.ReleaseDate <> Date.MinValue)) Or ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Future) AndAlso ((g.ReleaseDate > Date.Now) Or (g.ReleaseDate = Date.MinValue))))).OrderByDescending(Function(g) g.PurchaseDate).GroupBy(Function(g) g.PurchaseDate.Year).Select(Function(x) New With {.Year = x.Key, .Games = x})

						For Each tp In query0

							Dim nodeTP As New ComponentFactory.Krypton.Toolkit.KryptonTreeNode
							With nodeTP
								If tp.Year = 1 Then
									.Text = LangManager.Instance.GetString("NodeUnknown")
									.ImageIndex = 1
								Else
									.Text = tp.Year
									.ImageIndex = 3
								End If
								.SelectedImageIndex = .ImageIndex
								.Tag = "pur_" & tp.Year.ToString
								If Options.Instance.FolderCounter Then
									nodeTP.LongText = "(" & tp.Games.Count.ToString & ")"
								End If
							End With
							For Each g In tp.Games

								If String.IsNullOrEmpty(LoadDataParameter) Or (Not String.IsNullOrEmpty(LoadDataParameter) AndAlso LoadDataParameter.Equals(tp.Year.ToString)) Then
									intelligentListCount += 1
									PopulateGridAndImageList(g, If(LoadGrid, gameOutlookGrid, Nothing), If(LoadImagesList, gameImageListView, Nothing), indexColumnWithTreeLine, gameListRows, gameListRowImages)
									DataManager.Instance.AddIncrementalTotal(g)
								End If
							Next

							treeNodes.Add(nodeTP)

						Next

					Case GamesNavigation.ByStore
						' Same placeholder approach as platforms: games without stores share one
						' Id -1 store, and each game appears once per store.
						Dim unknownStore As New Store()
						unknownStore.Name = LangManager.Instance.GetString("NodeUnknown")
						unknownStore.Id = -1
						Dim query0 = DataManager.Instance.IntelligentList(EnumCollectionType.Game).Cast(Of Game)().SelectMany(Function(g) If(g.Stores.Count = 0, CType(New Store() {unknownStore}, IEnumerable(Of Store)), g.Stores), Function(g, st) New With {.game = g, .store = st}).Where(Function(a) ((DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.All) Or (a.game.IsWishList = (DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly))) And ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.All) Or ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Current) AndAlso (a.game.ReleaseDate <= Date.Now) AndAlso (a.game.ReleaseDate <> Date.MinValue)) Or ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Future) AndAlso ((a.game.ReleaseDate > Date.Now) Or (a.game.ReleaseDate = Date.MinValue))))).OrderBy(Function(x) x.store.Name).GroupBy(Function(x) x.store).Select(Function(x) New With {.Store = x.Key, .Games = x})
						For Each tp In query0
							Dim objectTreeNode As New ComponentFactory.Krypton.Toolkit.KryptonTreeNode()
							With objectTreeNode
								.Text = tp.Store.Name
								If tp.Store.Id <> -1 Then
									' No fallback here: a store without a registered image key
									' reaches the lookup directly.
									.ImageIndex = ucNavigation?.objectAndImageListDictionnary("sto_" & tp.Store.Id)
								Else
									.ImageIndex = 1
								End If
								.SelectedImageIndex = .ImageIndex
								If Options.Instance.FolderCounter Then
									objectTreeNode.LongText = "(" & tp.Games.Count.ToString & ")"
								End If
								.Tag = "sto_" & tp.Store.Id.ToString
							End With
							For Each ts In tp.Games
								If String.IsNullOrEmpty(LoadDataParameter) Or (Not String.IsNullOrEmpty(LoadDataParameter) AndAlso LoadDataParameter.Equals(tp.Store.Id.ToString)) Then
									intelligentListCount += 1

									PopulateGridAndImageList(ts.game, If(LoadGrid, gameOutlookGrid, Nothing), If(LoadImagesList, gameImageListView, Nothing), indexColumnWithTreeLine, gameListRows, gameListRowImages)
									DataManager.Instance.AddIncrementalTotal(ts.game)
								End If
							Next

							treeNodes.Add(objectTreeNode)

						Next

					Case GamesNavigation.ByStatus
						' Groups by status and orders the groups by the enum's underlying value,
						' not by the translated text.
						Dim query0 = DataManager.Instance.IntelligentList(EnumCollectionType.Game).Cast(Of Game)().Where(Function(g) ((DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.All) Or (g.IsWishList = (DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly))) And ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.All) Or ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Current) AndAlso (g.ReleaseDate <= Date.Now) AndAlso (g.ReleaseDate <> Date.MinValue)) Or ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Future) AndAlso ((g.ReleaseDate > Date.Now) Or (g.ReleaseDate = Date.MinValue))))).OrderBy(Function(g) g.Status).GroupBy(Function(g) g.Status).Select(Function(x) New With {.Status = x.Key, .Games = x})

						For Each tp In query0
							Dim objectTreeNode As New ComponentFactory.Krypton.Toolkit.KryptonTreeNode()
							With objectTreeNode
								' The enum member name serves as the language key for the node
								' label.
								.Text = LangManager.Instance.GetString([Enum].GetName(GetType(EnumGameStatus), tp.Status))
								' Status is keyed by the member name from ToString, unlike ESD,
								' which is keyed by its integer value.
								.ImageIndex = ucNavigation?.objectAndImageListDictionnary("sta_" & tp.Status.ToString)
								.SelectedImageIndex = .ImageIndex

								If Options.Instance.FolderCounter Then
									objectTreeNode.LongText = "(" & tp.Games.Count.ToString & ")"
								End If
								.Tag = "sta_" & tp.Status.ToString
							End With
							For Each g In tp.Games
								If String.IsNullOrEmpty(LoadDataParameter) Or (Not String.IsNullOrEmpty(LoadDataParameter) AndAlso LoadDataParameter.Equals(tp.Status.ToString)) Then
									intelligentListCount += 1
									PopulateGridAndImageList(g, If(LoadGrid, gameOutlookGrid, Nothing), If(LoadImagesList, gameImageListView, Nothing), indexColumnWithTreeLine, gameListRows, gameListRowImages)
									DataManager.Instance.AddIncrementalTotal(g)
								End If
							Next

							treeNodes.Add(objectTreeNode)
						Next

					Case GamesNavigation.ByTag
						Dim unknownTag As New Tag()
						unknownTag.Name = LangManager.Instance.GetString("NodeUnknown")
						unknownTag.Id = -1
						' Same pairing as platforms and stores, with games without tags gathered
						' under a shared Id -1 tag. The groups are ordered by tag name.
						Dim query0 = DataManager.Instance.IntelligentList(EnumCollectionType.Game).Cast(Of Game)().SelectMany(Function(g) If(g.Tags.Count = 0, CType(New Tag() {unknownTag}, IEnumerable(Of Tag)), g.Tags), Function(g, tg) New With {.game = g, .tag = tg}).Where(Function(a) ((DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.All) Or (a.game.IsWishList = (DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly))) And ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.All) Or ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Current) AndAlso (a.game.ReleaseDate <= Date.Now) AndAlso (a.game.ReleaseDate <> Date.MinValue)) Or ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Future) AndAlso ((a.game.ReleaseDate > Date.Now) Or (a.game.ReleaseDate = Date.MinValue))))).OrderBy(Function(x) x.tag.Name).GroupBy(Function(x) x.tag).Select(Function(x) New With {.Tag = x.Key, .Games = x})

						' Holds the ids of games already sent, so a game with several tags is
						' shown and totalled only once in the unfiltered view.
						Dim alreadyAddedGame As New List(Of Integer)
						For Each tp In query0
							Dim objectTreeNode As New ComponentFactory.Krypton.Toolkit.KryptonTreeNode()
							With objectTreeNode
								.Text = tp.Tag.Name
								If tp.Tag.Id <> -1 Then
									.ImageIndex = ucNavigation?.objectAndImageListDictionnary("tag_" & tp.Tag.Id.ToString)
								Else
									.ImageIndex = 1
								End If
								.SelectedImageIndex = .ImageIndex
								If Options.Instance.FolderCounter Then
									objectTreeNode.LongText = "(" & tp.Games.Count.ToString & ")"
								End If
								.Tag = "tag_" & tp.Tag.Id.ToString
							End With

							For Each ts In tp.Games
								' With no parameter, a game is sent only the first time it is met,
								' in tag-name order. For example, game 7 tagged "Indie" and "RPG"
								' is sent under "Indie" and skipped under "RPG". With a parameter,
								' only the matching tag is sent and the id check is bypassed.
								If (Not (alreadyAddedGame.Contains(ts.game.Id)) AndAlso String.IsNullOrEmpty(LoadDataParameter)) Or (Not String.IsNullOrEmpty(LoadDataParameter) AndAlso LoadDataParameter.Equals(tp.Tag.Id.ToString)) Then
									intelligentListCount += 1
									PopulateGridAndImageList(ts.game, If(LoadGrid, gameOutlookGrid, Nothing), If(LoadImagesList, gameImageListView, Nothing), indexColumnWithTreeLine, gameListRows, gameListRowImages)
									alreadyAddedGame.Add(ts.game.Id)
									DataManager.Instance.AddIncrementalTotal(ts.game) 'Because game can be found several time into list, we need a counter to avoid increment counter a several time for the same game
								End If
							Next

							treeNodes.Add(objectTreeNode)
						Next

					Case GamesNavigation.ByGenre
						Dim unknownGenre As New Genre()
						unknownGenre.Title = LangManager.Instance.GetString("NodeUnknown")
						unknownGenre.Id = -1
						' Genres follow the tag pattern but use Title for the name. The
						' placeholder Id -1 genre gathers games without genres.
						Dim query0 = DataManager.Instance.IntelligentList(EnumCollectionType.Game).Cast(Of Game)().SelectMany(Function(g) If(g.Genres.Count = 0, CType(New Genre() {unknownGenre}, IEnumerable(Of Genre)), g.Genres), Function(g, gen) New With {.game = g, .genre = gen}).Where(Function(a) ((DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.All) Or (a.game.IsWishList = (DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly))) And ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.All) Or ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Current) AndAlso (a.game.ReleaseDate <= Date.Now) AndAlso (a.game.ReleaseDate <> Date.MinValue)) Or ((DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Future) AndAlso ((a.game.ReleaseDate > Date.Now) Or (a.game.ReleaseDate = Date.MinValue))))).OrderBy(Function(x) x.genre.Title).GroupBy(Function(x) x.genre).Select(Function(x) New With {.Genre = x.Key, .Games = x})

						Dim alreadyAddedGame As New List(Of Integer)
						For Each tp In query0
							Dim objectTreeNode As New ComponentFactory.Krypton.Toolkit.KryptonTreeNode()
							With objectTreeNode
								.Text = tp.Genre.Title
								If tp.Genre.Id <> -1 Then
									' Every real genre gets the fixed image 5. Only the
									' placeholder gets image 1, and no dictionary lookup is made.
									.ImageIndex = 5
								Else
									.ImageIndex = 1
								End If
								.SelectedImageIndex = .ImageIndex
								If Options.Instance.FolderCounter Then
									objectTreeNode.LongText = "(" & tp.Games.Count.ToString & ")"
								End If
								.Tag = "gen_" & tp.Genre.Id.ToString
							End With

							For Each ts In tp.Games
								' Same first-seen rule as tags: a game with several genres is
								' counted once, under the genre whose title sorts first.
								If (Not (alreadyAddedGame.Contains(ts.game.Id)) AndAlso String.IsNullOrEmpty(LoadDataParameter)) Or (Not String.IsNullOrEmpty(LoadDataParameter) AndAlso LoadDataParameter.Equals(tp.Genre.Id.ToString)) Then
									intelligentListCount += 1
									PopulateGridAndImageList(ts.game, If(LoadGrid, gameOutlookGrid, Nothing), If(LoadImagesList, gameImageListView, Nothing), indexColumnWithTreeLine, gameListRows, gameListRowImages)
									alreadyAddedGame.Add(ts.game.Id)
									DataManager.Instance.AddIncrementalTotal(ts.game) 'Because game can be found several time into list, we need a counter to avoid increment counter a several time for the same game
								End If
							Next

							treeNodes.Add(objectTreeNode)
						Next

				End Select 'game

			Case EnumCollectionType.Book
				' Books skip the wishlist and release filters and are grouped only by the
				' upper-cased first letter of the name.
				For Each bookGroup In DataManager.Instance.IntelligentList(EnumCollectionType.Book).Cast(Of Data.Book)().Select(Function(b) b).OrderBy(Function(g) g.Name).GroupBy(Function(g) g.Name.ToUpperInvariant.First()).Select(Function(x) New With {.Alphabetic = x.Key, .Books = x})
					Dim objectTreeNode As New ComponentFactory.Krypton.Toolkit.KryptonTreeNode()
					With objectTreeNode
						.Text = LangManager.Instance.GetString("Letter") & bookGroup.Alphabetic.ToString.ToUpper
						.ImageIndex = 2
						.SelectedImageIndex = .ImageIndex
						If Options.Instance.FolderCounter Then
							objectTreeNode.LongText = "(" & bookGroup.Books.Count.ToString & ")"
						End If
						.Tag = "tit_" & bookGroup.Alphabetic.ToString
					End With

					For Each b In bookGroup.Books
						Dim condition1 = String.IsNullOrEmpty(LoadDataParameter)
						Dim condition2 = (Not String.IsNullOrEmpty(LoadDataParameter) AndAlso LoadDataParameter.Equals(bookGroup.Alphabetic.ToString))
						If condition1 Or condition2 Then
							intelligentListCount += 1
							' The book reaches the same grid and image list as games, but it adds
							' nothing to the incremental totals.
							PopulateGridAndImageList(b, If(LoadGrid, gameOutlookGrid, Nothing), If(LoadImagesList, gameImageListView, Nothing), indexColumnWithTreeLine, gameListRows, gameListRowImages)
						End If
					Next
					treeNodes.Add(objectTreeNode)
				Next

		End Select 'DataManager.Instance.CollectionType


		'*** Finally add gamelist (i.e. outlook grid rows) sorted
		If LoadTreeview AndAlso gameTreeView IsNot Nothing Then
			' The child nodes go under the root in one AddRange while updates are still suspended,
			' and EndUpdate then redraws the tree once.
			gameTreeView.Nodes(0).Nodes.AddRange(treeNodes.ToArray())
			gameTreeView.EndUpdate()
			' Selecting the root matches the LoadDataParameter cleared earlier, and expanding it
			' shows the new group nodes.
			gameTreeView.SelectedNode = gameTreeView.Nodes(0)
			gameTreeView.Nodes(0).Expand()
		End If

		If LoadGrid AndAlso gameOutlookGrid IsNot Nothing Then
			' Rows are assigned only when the grid has columns. Otherwise it stays cleared, but
			' layout is still resumed below.
			If gameOutlookGrid.Columns.Count > 0 Then
				gameOutlookGrid.AssignRows(gameListRows)
				gameOutlookGrid.ForceRefreshGroupBox()
				' Builds the visible rows from the assigned list using the FillMode chosen at the
				' start.
				gameOutlookGrid.Fill()
			End If
			gameOutlookGrid.ResumeLayout()
		End If

		If LoadImagesList AndAlso gameImageListView IsNot Nothing Then
			' Sorts the thumbnails after they are all added, because they were added in group
			' order.
			gameImageListView.Sort()
			gameImageListView.ResumeLayout()
		End If

		If LoadChart Then
			' Each open statistics page reloads its chart, separately from the tree, grid and
			' image list.
			For Each statisticsPage In FindKryptonPagesGameStatistics()
				statisticsPage.UCGameStatistics().LoadDataChart()
			Next
		End If

		If FindKryptonPageGameDataGridView() IsNot Nothing Then
			' The empty label shows only when no item passed the filters and the parameter. It
			' does not depend on whether the grid or image list were rebuilt.
			FindKryptonPageGameDataGridView().SetNoGamesLabelVisible(intelligentListCount = 0)
		End If
		If FindKryptonPageGameThumbnailView() IsNot Nothing Then
			FindKryptonPageGameThumbnailView().SetNoGamesLabelVisible(intelligentListCount = 0)
		End If

		'Update status strip labels
		ToolStripLblTotal.Text = String.Format(LangManager.Instance.GetString("StatusStripTextTotal"), DataManager.Instance.GetCountTotalGames().ToString(), DataManager.Instance.GetCountTotalPlatforms().ToString())
		' Both strings stay empty if a display setting matches none of the listed values.
		Dim str1 As String = ""
		Dim str2 As String = ""
		Select Case DataManager.Instance._gamesDisplayCollection
			Case GamesDisplayCollection.All
				str1 = LangManager.Instance.GetString("StatusStripCollectionAndWhishlist")
			Case GamesDisplayCollection.CollectionOnly
				str1 = LangManager.Instance.GetString("StatusStripCollectionOnly")
			Case GamesDisplayCollection.WishlistOnly
				str1 = LangManager.Instance.GetString("StatusStripWishlistOnly")
		End Select
		Select Case DataManager.Instance._gamesDisplayRelease
			Case GamesDisplayRelease.All
				str2 = LangManager.Instance.GetString("StatusStripRealeasedOrNot")
			Case GamesDisplayRelease.Current
				str2 = LangManager.Instance.GetString("StatusStripReleasedOnly")
			Case GamesDisplayRelease.Future
				str2 = LangManager.Instance.GetString("StatusStripNotYetReleasedOnly")
		End Select
		' The displayed total is intelligentListCount. Only the tag and genre branches skip
		' repeats of the same game, so in the other branches a game with several groups is counted
		' once per group.
		ToolStripLblTotalDisplayed.Text = String.Format(LangManager.Instance.GetString("StatusStripTextTotalDisplayed"), intelligentListCount.ToString(), str1, str2)

		' Switches the status strip icon to show whether any filter is active in DataManager.
		If DataManager.Instance.IsFiltered Then
			ToolStripStatusFilters.Image = My.Resources.switch2_on
		Else
			ToolStripStatusFilters.Image = My.Resources.switch2_off
		End If

		DisableEventsTemp = False
		' Closes the running totals only after every game has been added through
		' AddIncrementalTotal.
		DataManager.Instance.FinishIncrementalTotal()

	End Sub


End Class
