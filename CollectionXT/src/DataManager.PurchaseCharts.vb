' Builds three year-based game statistics charts into a Chart supplied by the caller: purchases
' per year split by platform, the same purchases as running totals per platform, and games per
' release year. Each method reads the games through IntelligentList and applies the collection and
' release display modes held on Instance. It then groups the games by year and writes the series
' and the X-axis settings into the chart. The two platform charts join games to platforms on
' IdPlatform. When user-defined colours are enabled, they also look up each series' platform by
' the series name to set its colour.
Option Strict Off

Imports System.Data.SqlClient
Imports System.IO.Compression
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Windows.Forms.DataVisualization.Charting
Imports CollectionXT.Parsers.Common
Imports CollectionXT.Parsers.HLTB
Imports CollectionXT.Parsers.IGDB
Imports CollectionXT.Parsers.PCGamingWiki
Imports CollectionXT.Utilities.Common

Partial Public NotInheritable Class DataManager

#Region "Public Charts"

    Public Sub GetGamesByPurchaseYearAndPlatformChart(ByRef chart As Chart, ByVal elementsNumber As Integer)
        Dim games As IEnumerable(Of Game) = IntelligentList(EnumCollectionType.Game).Cast(Of Game)()
        Dim platforms As List(Of Platform) = PPlatformList
        Dim gamesPlatforms = From g As Game In games Join p As Platform In platforms On g.IdPlatform Equals p.Id
        Select g, p

        ' In the collection filter, All keeps every game; any other mode keeps a game only when
        ' IsWishList equals whether WishlistOnly is selected. Current keeps games already released
        ' with a known date, while Future keeps games released after now or with Date.MinValue. A
        ' purchase year of 1 means no purchase date, so those games are dropped.
        Dim filteredGames = From a In gamesPlatforms
        Where
            (Instance._gamesDisplayCollection = GamesDisplayCollection.All Or a.g.IsWishList = (Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly)) And
            (Instance._gamesDisplayRelease = GamesDisplayRelease.All Or
             (Instance._gamesDisplayRelease = GamesDisplayRelease.Current AndAlso a.g.ReleaseDate <= Now AndAlso a.g.ReleaseDate <> Date.MinValue) Or
             (Instance._gamesDisplayRelease = GamesDisplayRelease.Future AndAlso (a.g.ReleaseDate > Now Or a.g.ReleaseDate = Date.MinValue))) And
            Not (a.g.PurchaseDate.Year = 1)
        Select a

        Dim gamesByYearAndPlatform = From a In filteredGames
        Group a.g By Year = a.g.PurchaseDate.Year, Name = a.p.Name Into Group
        Order By Year, Name

        ' Each year becomes 1 January of that year, so the X axis can use date intervals and show
        ' the "yyyy" label format.
        Dim result = From a In gamesByYearAndPlatform
                     Select New With {
                         .PlatformName = a.Name,
                         .Year = New DateTime(a.Year, 1, 1),
                         .TotalGames = a.Group.Count()
                     }

        Dim r2 = From r In result
                 Select r.Year
                 Distinct
                 Order By Year

        Dim finalResult As List(Of Date) = r2.ToList

        chart.ChartAreas(0).AxisX.IntervalType = DateTimeIntervalType.Years
        chart.ChartAreas(0).AxisX.LabelStyle.Format = "yyyy"
        chart.ChartAreas(0).AxisX.IntervalOffsetType = DateTimeIntervalType.Years
        chart.ChartAreas(0).AxisX.Interval = 1

        ' The cross-table binding creates one series per distinct PlatformName, using Year as X
        ' and TotalGames as Y.
        chart.DataBindCrossTable(result, "PlatformName", "Year", "TotalGames", "")

        ' The binding leaves a platform with no point in years when none of its games were bought.
        ' This loop adds a zero point for each missing year, for example (2018, 0) for a platform
        ' bought only in 2019 when the chart also holds 2018. SingleOrDefault finds at most one
        ' row, because the grouping is by year and name together.
        For Each d1 In finalResult
            For Each s As Series In chart.Series
                Dim q = From r In result
                        Where r.Year = d1 AndAlso r.PlatformName = s.Name
                        Select r

                If q.SingleOrDefault Is Nothing Then
                    s.Points.Add(New DataPoint(d1.ToOADate, 0))
                End If

            Next
        Next

        ' The zero points were added after the bound ones, so sorting on X puts each series back
        ' in year order before it is drawn.
        For Each s As Series In chart.Series
            s.Sort(PointSortOrder.Ascending, "X")
        Next

        If Options.Instance.StatsUserDefinedColors Then
            For Each s As Series In chart.Series
                ' Series names are platform names, set either by the cross-table binding or by the
                ' Series constructor.
                s.Color = Instance.GetPlatform(s.Name).Color
            Next
        End If
    End Sub

    Public Sub GetGamesByPurchaseYearAndPlatformCumulativeChart(ByRef chart As Chart, ByVal elementsNumber As Integer)
        Dim games As IEnumerable(Of Game) = IntelligentList(EnumCollectionType.Game).Cast(Of Game)()
        Dim platforms As List(Of Platform) = PPlatformList
        Dim gamesPlatforms = From g As Game In games Join p As Platform In platforms On g.IdPlatform Equals p.Id
        Select g, p

        Dim filteredGames = From a In gamesPlatforms
        Where
            (Instance._gamesDisplayCollection = GamesDisplayCollection.All Or a.g.IsWishList = (Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly)) And
            (Instance._gamesDisplayRelease = GamesDisplayRelease.All Or
             (Instance._gamesDisplayRelease = GamesDisplayRelease.Current AndAlso a.g.ReleaseDate <= Now AndAlso a.g.ReleaseDate <> Date.MinValue) Or
             (Instance._gamesDisplayRelease = GamesDisplayRelease.Future AndAlso (a.g.ReleaseDate > Now Or a.g.ReleaseDate = Date.MinValue))) And
            Not (a.g.PurchaseDate.Year = 1)
        Select a

        Dim gamesByYearAndPlatform = From a In filteredGames
        Group a.g By Year = a.g.PurchaseDate.Year, Name = a.p.Name Into Group
        Order By Year, Name

        Dim result = From a In gamesByYearAndPlatform
                     Select New With {
                         .PlatformName = a.Name,
                         .Year = New DateTime(a.Year, 1, 1),
                         .TotalGames = a.Group.Count()
                     }

        chart.ChartAreas(0).AxisX.IntervalType = DateTimeIntervalType.Years
        chart.ChartAreas(0).AxisX.LabelStyle.Format = "yyyy"
        chart.ChartAreas(0).AxisX.IntervalOffsetType = DateTimeIntervalType.Years
        chart.ChartAreas(0).AxisX.Interval = 1

        Dim r1 = From r In result
                 Select r.Year
                 Distinct
                 Order By Year

        Dim finalResult1 As List(Of Date) = r1.ToList

        Dim r2 = From r In result
                 Select r.PlatformName
                 Distinct
                 Order By PlatformName

        Dim finalResult As List(Of String) = r2.ToList

        ' The running total d2 starts at zero for each platform and gains that year's count. A
        ' point is added for every year, even one with no purchases, so the line stays flat there.
        ' For example, counts of 3 in 2018, none in 2019 and 2 in 2020 give the points 3, 3 and 5.
        For Each d As String In finalResult
            Dim d2 As Integer = 0
            Dim platformSeries As New Series(d)
            For Each d1 As Date In finalResult1
                Dim q = From r In result
                        Where r.Year = d1 AndAlso r.PlatformName = d
                        Select r

                Dim v = q.SingleOrDefault
                If Not v Is Nothing Then
                    d2 += Convert.ToInt32(v.TotalGames)
                End If
                platformSeries.Points.AddXY(d1.ToOADate, d2)
            Next
            chart.Series.Add(platformSeries)
        Next

        If Options.Instance.StatsUserDefinedColors Then
            For Each s As Series In chart.Series
                s.Color = Instance.GetPlatform(s.Name).Color
            Next
        End If
    End Sub

    Public Sub GetGamesByReleaseYearChart(ByRef chart As Chart, ByVal elementsNumber As Integer)
        Dim games As IEnumerable(Of Game) = IntelligentList(EnumCollectionType.Game).Cast(Of Game)()

        ' Because games with a release year of 1 are excluded here, the Date.MinValue case of the
        ' Future mode never survives. Future therefore keeps only games released after now.
        Dim gamesByYear = From g As Game In games
                          Where
                              (Instance._gamesDisplayCollection = GamesDisplayCollection.All Or g.IsWishList = (Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly)) And
                              (Instance._gamesDisplayRelease = GamesDisplayRelease.All Or
                               (Instance._gamesDisplayRelease = GamesDisplayRelease.Current AndAlso g.ReleaseDate <= Now AndAlso g.ReleaseDate <> Date.MinValue) Or
                               (Instance._gamesDisplayRelease = GamesDisplayRelease.Future AndAlso (g.ReleaseDate > Now Or g.ReleaseDate = Date.MinValue))) And
                              Not (g.ReleaseDate.Year = 1)
                          Group By Year = g.ReleaseDate.Year
                        Into Group

        Dim result = From a In gamesByYear
                     Select New With {
                         .Year = New DateTime(a.Year, 1, 1),
                         .TotalGames = a.Group.Count()
                     }

        ' The series reads its values through the anonymous type's Year and TotalGames members.
        ' This requires the chart to have no series already, since the new one is addressed as
        ' Series(0). Unlike the platform charts, this chart sets no fixed Interval.
        chart.DataSource = result
        chart.Series.Add(LangManager.Instance.GetString("SerieNumberGames"))
        chart.Series(0).XValueMember = "Year"
        chart.Series(0).YValueMembers = "TotalGames"
        chart.Series(0).XValueType = ChartValueType.Date
        chart.ChartAreas(0).AxisX.IntervalType = DateTimeIntervalType.Years
        chart.ChartAreas(0).AxisX.LabelStyle.Format = "yyyy"
        chart.ChartAreas(0).AxisX.IntervalOffsetType = DateTimeIntervalType.Years

        ' DataBind must run after the member names and value type are set, because it reads points
        ' from DataSource using them.
        chart.DataBind()
    End Sub

#End Region

End Class
