Option Strict On

Imports CollectionXT.Data.DB
Imports SQLite

Partial Public NotInheritable Class DataManager

#Region "Charts"

    ''' <summary>
    ''' Builds a bar chart of how many filtered games fall under each genre by pairing every
    ''' filtered game with every entry of PGenreList, keeping the pairs where the game holds that
    ''' genre, and counting per genre title. The collection filter keeps all games or only those
    ''' whose IsWishList matches the wishlist-only setting. The release filter keeps games released
    ''' by now for Current, and games with a later or unset release date for Future, where unset
    ''' means the default Date that Nothing compares equal to. Example: game A with Action and RPG
    ''' and game B with Action give Action 2 and RPG 1.
    ''' </summary>
    Public Sub GetGamesByGenreChart(ByRef chart As System.Windows.Forms.DataVisualization.Charting.Chart, elementsNumber As Integer)

        ' A game with several genres is counted once per genre, so the bars can add up to more
        ' than the number of games. Games with no genre do not appear.
        Dim GamesGenre = From g In IntelligentList(CollectionXT.EnumCollectionType.Game).Cast(Of Game)()
                         From ge In PGenreList
                         Where ((Instance._gamesDisplayCollection = GamesDisplayCollection.All Or g.IsWishList = (Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly)) And
                             (Instance._gamesDisplayRelease = GamesDisplayRelease.All Or
                              (Instance._gamesDisplayRelease = GamesDisplayRelease.Current AndAlso g.ReleaseDate <= Date.Now AndAlso g.ReleaseDate <> Nothing) Or
                              (Instance._gamesDisplayRelease = GamesDisplayRelease.Future AndAlso (g.ReleaseDate > Date.Now Or g.ReleaseDate = Nothing))
                             ) And
                             g.Genres.Contains(ge))
                         Group ge By ge.Title Into Group
                         Select New With {.Name = Title, .TotalGames = Group.Count}


        ' The query is lazy and only runs at DataBind, so the filter settings are read at that
        ' moment.
        chart.DataSource = GamesGenre
        ' Series(0) below must be the series added here, so the chart has to arrive with no
        ' series.
        chart.Series.Add(LangManager.Instance.GetString("SerieNumberGames"))
        ' These strings must match the anonymous type's property names exactly, because DataBind
        ' looks the values up by name.
        chart.Series(0).XValueMember = "Name"
        chart.Series(0).YValueMembers = "TotalGames"
        ' A String X type makes each genre title a category label, so the bars are placed side by
        ' side in result order rather than on a numeric scale.
        chart.Series(0).XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.String
        ' These axis settings clear the Years and "yyyy" setup that GetMoneySpentPerYear applies,
        ' so a reused chart area shows plain category labels.
        chart.ChartAreas(0).AxisX.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        chart.ChartAreas(0).AxisX.LabelStyle.Format = ""
        chart.ChartAreas(0).AxisX.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        ' The query runs here and creates one point per group, so a filter that matches nothing
        ' leaves the series empty.
        chart.DataBind()

    End Sub

    ''' <summary>
    ''' Builds the same kind of count chart for tags, joining filtered games with PTagsList and
    ''' grouping by tag Name, with the same collection and release filters as the genre chart.
    ''' Unlike the genre chart, it can colour each bar from its tag. Example: tags Co-op on three
    ''' games and Indie on one give bars of 3 and 1.
    ''' </summary>
    Public Sub GetGamesByTagChart(chart As System.Windows.Forms.DataVisualization.Charting.Chart, elementsNumber As Integer)
        ' Like the genre chart, a game is counted once for each of its tags.
        Dim GamesTag = From g In IntelligentList(CollectionXT.EnumCollectionType.Game).Cast(Of Game)()
                       From t In PTagsList
                       Where ((Instance._gamesDisplayCollection = GamesDisplayCollection.All Or g.IsWishList = (Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly)) And
                           (Instance._gamesDisplayRelease = GamesDisplayRelease.All Or
                            (Instance._gamesDisplayRelease = GamesDisplayRelease.Current AndAlso g.ReleaseDate <= Date.Now AndAlso g.ReleaseDate <> Nothing) Or
                            (Instance._gamesDisplayRelease = GamesDisplayRelease.Future AndAlso (g.ReleaseDate > Date.Now Or g.ReleaseDate = Nothing))
                           ) And
                           g.Tags.Contains(t))
                       Group t By t.Name Into Group
                       Select New With {.Name = Name, .TotalGames = Group.Count}

        ' Binding to the lazy query means the filter settings and tag list are read when DataBind
        ' runs.
        chart.DataSource = GamesTag
        chart.Series.Add(LangManager.Instance.GetString("SerieNumberGames"))
        chart.Series(0).XValueMember = "Name"
        chart.Series(0).YValueMembers = "TotalGames"
        chart.Series(0).XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.String
        chart.ChartAreas(0).AxisX.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        chart.ChartAreas(0).AxisX.LabelStyle.Format = ""
        chart.ChartAreas(0).AxisX.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        chart.DataBind()
        ' Points exist only after DataBind, so the colours must be set afterwards. Each point's
        ' AxisLabel is the tag name used for the lookup.
        If Options.Instance.StatsUserDefinedColors Then
            For Each p As System.Windows.Forms.DataVisualization.Charting.DataPoint In chart.Series(0).Points
                ' Takes the BackColor of the tag that GetTag returns for the bar's name.
                p.Color = Instance.GetTag(p.AxisLabel).BackColor
            Next
        End If
    End Sub

    ''' <summary>
    ''' Counts filtered games per status, each game once, since status is a single value and needs
    ''' no join. Sorting by Status before grouping makes the groups, and so the bars, come out in
    ''' ascending enum order. Each label is the enum member name used as a LangManager key, so the
    ''' bar shows the translated status. Example: statuses 2, 0, 2 give a bar for 0 with 1 game,
    ''' then a bar for 2 with 2 games.
    ''' </summary>
    Friend Sub GetGamesByStatusChart(chart As System.Windows.Forms.DataVisualization.Charting.Chart, elementsNumber As Integer)
        Dim GamesStatus = From g In IntelligentList(CollectionXT.EnumCollectionType.Game).Cast(Of Game)()
                          Where ((Instance._gamesDisplayCollection = GamesDisplayCollection.All Or g.IsWishList = (Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly)) And
                              (Instance._gamesDisplayRelease = GamesDisplayRelease.All Or
                               (Instance._gamesDisplayRelease = GamesDisplayRelease.Current AndAlso g.ReleaseDate <= Date.Now AndAlso g.ReleaseDate <> Nothing) Or
                               (Instance._gamesDisplayRelease = GamesDisplayRelease.Future AndAlso (g.ReleaseDate > Date.Now Or g.ReleaseDate = Nothing))
                              ))
                          Order By g.Status
                          Group By g.Status Into Group
                          Select New With {.Name = LangManager.Instance.GetString([Enum].GetName(GetType(CollectionXT.EnumGameStatus), Status)), .TotalGames = Group.Count}

        ' The point labels set here from the translated names are what the colour step reads back.
        chart.DataSource = GamesStatus
        chart.Series.Add(LangManager.Instance.GetString("SerieNumberGames"))
        chart.Series(0).XValueMember = "Name"
        chart.Series(0).YValueMembers = "TotalGames"
        chart.Series(0).XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.String
        chart.ChartAreas(0).AxisX.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        chart.ChartAreas(0).AxisX.LabelStyle.Format = ""
        chart.ChartAreas(0).AxisX.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        chart.DataBind()
        ' The colour is found by reversing the localized label, so this relies on each status
        ' having a distinct translation.
        If Options.Instance.StatsUserDefinedColors Then
            For Each p As System.Windows.Forms.DataVisualization.Charting.DataPoint In chart.Series(0).Points
                ' The label is mapped back to the status, and CInt turns it into the integer that
                ' GetStatusColor takes.
                p.Color = Instance.GetStatusColor(CInt(GetEnumGameStatusFromLocalizedText(p.AxisLabel)))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Counts filtered games per ESD value and labels each group with GetESDName. With no Order By,
    ''' bars appear in the order each ESD value first occurs in the filtered list. Two ESD values
    ''' sharing a display name would give two bars with the same label.
    ''' </summary>
    Friend Sub GetGamesByESDChart(chart As System.Windows.Forms.DataVisualization.Charting.Chart, elementsNumber As Integer)
        Dim GamesESD = From g In IntelligentList(CollectionXT.EnumCollectionType.Game).Cast(Of Game)()
                       Where ((Instance._gamesDisplayCollection = GamesDisplayCollection.All Or g.IsWishList = (Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly)) And
                           (Instance._gamesDisplayRelease = GamesDisplayRelease.All Or
                            (Instance._gamesDisplayRelease = GamesDisplayRelease.Current AndAlso g.ReleaseDate <= Date.Now AndAlso g.ReleaseDate <> Nothing) Or
                            (Instance._gamesDisplayRelease = GamesDisplayRelease.Future AndAlso (g.ReleaseDate > Date.Now Or g.ReleaseDate = Nothing))
                           ))
                       Group By g.ESD Into Group
                       Select New With {.Name = Instance.GetESDName(ESD), .TotalGames = Group.Count}

        ' The same filters as the other count charts apply, read at DataBind.
        chart.DataSource = GamesESD
        chart.Series.Add(LangManager.Instance.GetString("SerieNumberGames"))
        chart.Series(0).XValueMember = "Name"
        chart.Series(0).YValueMembers = "TotalGames"
        chart.Series(0).XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.String
        chart.ChartAreas(0).AxisX.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        chart.ChartAreas(0).AxisX.LabelStyle.Format = ""
        chart.ChartAreas(0).AxisX.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Auto
        chart.DataBind()
        If Options.Instance.StatsUserDefinedColors Then
            For Each p As System.Windows.Forms.DataVisualization.Charting.DataPoint In chart.Series(0).Points
                ' This lookup uses the display name from GetESDName, not the ESD value itself.
                p.Color = Instance.GetESDColorFromTranslatedString(p.AxisLabel)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sums PurchasePrice of the filtered games per purchase year, in ascending year order. Games
    ''' whose purchase year is 1, the year of the default Date, are left out, so games without a set
    ''' purchase date add nothing. Each year becomes a Date on 1 January, which lets the X axis
    ''' treat the points as dates. Example: purchases of 20 and 35.5 in 2019 give one point at 1
    ''' January 2019 with 55.5.
    ''' </summary>
    Friend Sub GetMoneySpentPerYear(chart As System.Windows.Forms.DataVisualization.Charting.Chart, elementsNumber As Integer)
        Dim MoneySpentPerYear = From g In IntelligentList(CollectionXT.EnumCollectionType.Game).Cast(Of Game)()
                                Where (Instance._gamesDisplayCollection = GamesDisplayCollection.All Or g.IsWishList = (Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly)) And
                                    (Instance._gamesDisplayRelease = GamesDisplayRelease.All Or
                                     (Instance._gamesDisplayRelease = GamesDisplayRelease.Current AndAlso g.ReleaseDate <= Date.Now AndAlso g.ReleaseDate <> Nothing) Or
                                     (Instance._gamesDisplayRelease = GamesDisplayRelease.Future AndAlso (g.ReleaseDate > Date.Now Or g.ReleaseDate = Nothing))
                                    ) And
                                    g.PurchaseDate.Year <> 1
                                Order By g.PurchaseDate.Year
                                Group g By g.PurchaseDate.Year Into Group
                                Select New With {.Year = New Date(Year, 1, 1), .TotalPrice = Group.Sum(Function(x) x.PurchasePrice)}


        ' As with the count charts, the query is only run at DataBind.
        chart.DataSource = MoneySpentPerYear
        chart.Series.Add(LangManager.Instance.GetString("SerieMoneyValue"))
        ' The bound property is a Date, which is why the X value type below is DateTime rather
        ' than String.
        chart.Series(0).XValueMember = "Year"
        chart.Series(0).YValueMembers = "TotalPrice"
        ' C2 shows the total as currency in the current culture, with two decimals.
        chart.Series(0).LabelFormat = "C2"
        chart.Series(0).XValueType = System.Windows.Forms.DataVisualization.Charting.ChartValueType.DateTime
        ' A Years interval gives one tick per year, and the category charts reset it to Auto when
        ' the chart area is reused.
        chart.ChartAreas(0).AxisX.IntervalType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Years
        ' Only the year is shown, since every point sits on 1 January.
        chart.ChartAreas(0).AxisX.LabelStyle.Format = "yyyy"
        chart.ChartAreas(0).AxisX.IntervalOffsetType = System.Windows.Forms.DataVisualization.Charting.DateTimeIntervalType.Years
        ' No colour step follows, since the points stand for years and not for items that have a
        ' colour of their own.
        chart.DataBind()
    End Sub

#End Region

End Class
