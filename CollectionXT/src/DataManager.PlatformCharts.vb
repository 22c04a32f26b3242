Imports CollectionXT.Data
Imports log4net
Imports System.Net.Http
Imports KoenZomers.OneDrive.Api.Entities
Imports Google.Apis.Drive.v3.Data
Imports ImageListView
Imports CollectionXT.GoogleDrive
Imports Microsoft.WindowsAPICodePack.Shell
Imports System.IO.Compression
Imports Microsoft.Web.WebView2.Core
Imports ComponentFactory.Krypton.Navigator
Imports Microsoft.Web.WebView2.WinForms
Imports System.Text.RegularExpressions
Imports System.Net.Mail
Imports System.Windows.Forms.DataVisualization.Charting
Imports Ini

Partial Public NotInheritable Class DataManager

#Region "Statistics"

    Friend Sub GetMoneySpentPerPlatform(chart As Chart, ByVal elementsNumber As Integer)
        ' Totals purchase price per platform. Games whose IdPlatform matches no platform are
        ' dropped by the join. The collection test keeps every game under All; otherwise a game's
        ' IsWishList must equal whether the mode is WishlistOnly, so any other mode keeps only
        ' non-wishlist games. The release test treats an unset ReleaseDate (Nothing) as future, so
        ' such a game counts under Future and never under Current.
        Dim results = From g As Game In IntelligentList(EnumCollectionType.Game)
                      Join p In PPlatformList On g.IdPlatform Equals p.Id
                      Where (Instance._gamesDisplayCollection = GamesDisplayCollection.All Or g.IsWishList = (Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly)) And
                        (Instance._gamesDisplayRelease = GamesDisplayRelease.All Or
                        (Instance._gamesDisplayRelease = GamesDisplayRelease.Current And (g.ReleaseDate <= Date.Now AndAlso g.ReleaseDate <> Nothing)) Or
                        (Instance._gamesDisplayRelease = GamesDisplayRelease.Future And (g.ReleaseDate > Date.Now Or g.ReleaseDate = Nothing)))
                      Group By p.Name Into TotalPrice = Sum(g.PurchasePrice)

        ' The anonymous members Name and TotalPrice from the grouping are the names that
        ' XValueMember and YValueMembers bind to below.
        chart.DataSource = results
        ' The series just added is then used as Series(0), so the chart must arrive without
        ' series.
        chart.Series.Add(LangManager.Instance.GetString("SerieMoneyValue"))

        chart.Series(0).XValueMember = "Name"
        chart.Series(0).YValueMembers = "TotalPrice"
        ' C2 shows each label as currency with two decimals in the current culture.
        chart.Series(0).LabelFormat = "C2"
        chart.Series(0).XValueType = ChartValueType.String
        chart.Series(0).SmartLabelStyle.Enabled = True
        chart.ChartAreas(0).AxisX.IntervalType = DateTimeIntervalType.Auto
        chart.ChartAreas(0).AxisX.LabelStyle.Format = String.Empty
        chart.ChartAreas(0).AxisX.IntervalOffsetType = DateTimeIntervalType.Auto

        ' DataBind creates the points from DataSource, so point colors and labels can only be set
        ' after this call.
        chart.DataBind()

        If Options.Instance.StatsUserDefinedColors Then
            For Each lPoint As DataPoint In chart.Series(0).Points
                ' Each point's axis label is the bound platform name, and the color is looked up
                ' from the platform by that name.
                lPoint.Color = Instance.GetPlatform(lPoint.AxisLabel).Color
            Next
        End If
    End Sub
    ''' <summary>
    ''' Averages PricePerHour per platform rather than summing it, using the same join and display
    ''' filters as the money chart. The result keeps the member name TotalPrice, so the binding
    ''' below still matches.
    ''' </summary>
    Friend Sub GetPricePerHourPerPlatform(chart As Chart, ByVal elementsNumber As Integer)
        Dim results = From g As Game In IntelligentList(EnumCollectionType.Game)
                      Join p In PPlatformList On g.IdPlatform Equals p.Id
                      Where (Instance._gamesDisplayCollection = GamesDisplayCollection.All Or g.IsWishList = (Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly)) And
                        (Instance._gamesDisplayRelease = GamesDisplayRelease.All Or
                        (Instance._gamesDisplayRelease = GamesDisplayRelease.Current And (g.ReleaseDate <= Date.Now AndAlso g.ReleaseDate <> Nothing)) Or
                        (Instance._gamesDisplayRelease = GamesDisplayRelease.Future And (g.ReleaseDate > Date.Now Or g.ReleaseDate = Nothing)))
                      Group By p.Name Into TotalPrice = Average(g.PricePerHour)

        chart.DataSource = results
        chart.Series.Add(LangManager.Instance.GetString("SerieMoneyValue"))

        chart.Series(0).XValueMember = "Name"
        chart.Series(0).YValueMembers = "TotalPrice"
        chart.Series(0).LabelFormat = "C2"
        chart.Series(0).XValueType = ChartValueType.String
        chart.Series(0).SmartLabelStyle.Enabled = True
        chart.ChartAreas(0).AxisX.IntervalType = DateTimeIntervalType.Auto
        chart.ChartAreas(0).AxisX.LabelStyle.Format = String.Empty
        chart.ChartAreas(0).AxisX.IntervalOffsetType = DateTimeIntervalType.Auto

        chart.DataBind()

        If Options.Instance.StatsUserDefinedColors Then
            For Each lPoint As DataPoint In chart.Series(0).Points
                lPoint.Color = Instance.GetPlatform(lPoint.AxisLabel).Color
            Next
        End If
    End Sub
    ''' <summary>
    ''' Sum cannot add TimeSpan values, so the ticks are summed instead. For example, 1 hour and 30
    ''' minutes give 36,000,000,000 + 18,000,000,000 = 54,000,000,000 ticks per platform.
    ''' </summary>
    Friend Sub GetTimePlayedPerPlatform(chart As Chart, ByVal elementsNumber As Integer)
        Dim results = From g As Game In IntelligentList(EnumCollectionType.Game)
                      Join p In PPlatformList On g.IdPlatform Equals p.Id
                      Where (Instance._gamesDisplayCollection = GamesDisplayCollection.All Or g.IsWishList = (Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly)) And
                        (Instance._gamesDisplayRelease = GamesDisplayRelease.All Or
                        (Instance._gamesDisplayRelease = GamesDisplayRelease.Current And (g.ReleaseDate <= Date.Now AndAlso g.ReleaseDate <> Nothing)) Or
                        (Instance._gamesDisplayRelease = GamesDisplayRelease.Future And (g.ReleaseDate > Date.Now Or g.ReleaseDate = Nothing)))
                      Group By p.Name Into TotalTime = Sum(g.TimePlayed.Ticks)

        chart.DataSource = results
        chart.Series.Add(LangManager.Instance.GetString("SerieTimeValue"))

        chart.Series(0).XValueMember = "Name"
        chart.Series(0).YValueMembers = "TotalTime"
        chart.Series(0).XValueType = ChartValueType.String
        chart.Series(0).SmartLabelStyle.Enabled = True
        chart.ChartAreas(0).AxisX.IntervalType = DateTimeIntervalType.Auto
        ' The axis format comes from the same localized time-span format string that the point
        ' labels use below.
        chart.ChartAreas(0).AxisX.LabelStyle.Format = LangManager.Instance.GetString("GridFormatTimeSpan")
        chart.ChartAreas(0).AxisX.IntervalOffsetType = DateTimeIntervalType.Auto

        chart.DataBind()

        ' The Y values are raw tick counts, so each label is rebuilt as a TimeSpan. CLng turns the
        ' double Y value back into ticks, and 54,000,000,000 shows as 1 hour 30 minutes in the
        ' localized format.
        For Each lPoint As DataPoint In chart.Series(0).Points
            lPoint.Label = New TimeSpan(CLng(lPoint.YValues(0))).ToString(LangManager.Instance.GetString("GridFormatTimeSpan"))
        Next

        ' Colors are applied after the labels and loop over the same points.
        If Options.Instance.StatsUserDefinedColors Then
            For Each lPoint As DataPoint In chart.Series(0).Points
                lPoint.Color = Instance.GetPlatform(lPoint.AxisLabel).Color
            Next
        End If
    End Sub
    ''' <summary>
    ''' Counts games per format name. Games without a matching format are dropped by the join, and
    ''' formats that share a name fall into one group.
    ''' </summary>
    Friend Sub GetGamesByFormat(chart As Chart, ByVal elementsNumber As Integer)
        Dim results = From g As Game In IntelligentList(EnumCollectionType.Game)
                      Join gf In PFormatList On g.IdFormat Equals gf.Id
                      Where (Instance._gamesDisplayCollection = GamesDisplayCollection.All Or g.IsWishList = (Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly)) And
                        (Instance._gamesDisplayRelease = GamesDisplayRelease.All Or
                        (Instance._gamesDisplayRelease = GamesDisplayRelease.Current And (g.ReleaseDate <= Date.Now AndAlso g.ReleaseDate <> Nothing)) Or
                        (Instance._gamesDisplayRelease = GamesDisplayRelease.Future And (g.ReleaseDate > Date.Now Or g.ReleaseDate = Nothing)))
                      Group gf By gf.Name Into Group
                      Select
                        ' These member names must stay equal to the XValueMember and YValueMembers
                        ' strings set below.
                        Name,
                        TotalGames = Group.Count()

        chart.DataSource = results
        chart.Series.Add(LangManager.Instance.GetString("SerieNumberGames"))

        chart.Series(0).XValueMember = "Name"
        chart.Series(0).YValueMembers = "TotalGames"
        ' Unlike the platform charts, the X value type is left to the chart to infer.
        chart.Series(0).XValueType = ChartValueType.Auto
        chart.Series(0).SmartLabelStyle.Enabled = True
        chart.ChartAreas(0).AxisX.IntervalType = DateTimeIntervalType.Auto
        chart.ChartAreas(0).AxisX.LabelStyle.Format = String.Empty
        chart.ChartAreas(0).AxisX.IntervalOffsetType = DateTimeIntervalType.Auto
        ' Fixing the interval at 1 stops the axis from skipping format names when there are many
        ' points.
        chart.ChartAreas(0).AxisX.Interval = 1

        chart.DataBind()
    End Sub

#End Region

End Class
