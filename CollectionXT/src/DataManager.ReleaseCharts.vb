' Fills Windows Forms charts with game counts: two charts by platform and release year (counts per
' year and running totals) and one by store. Each method filters the game list with the same
' collection and release-display settings read from Instance, joins it to the platform or store
' list, then groups and counts the games. It then sets up the chart axes and binds or builds the
' series. The platform charts can recolor each series with its platform's color when the options
' ask for it.
Imports CollectionXT.Data
Imports System.Text.RegularExpressions
Imports log4net
Imports System
Imports System.Text
Imports System.Net.Http
Imports KoenZomers.OneDrive.Api
Imports System.Windows.Forms
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports System.Data
Imports Newtonsoft.Json
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Data.Common
Partial Public NotInheritable Class DataManager

#Region "Métodos get graficas"
	''' <summary>
	''' Gráfica tablas jugados por plataforma y año salida
	''' </summary>
	''' <param name="chart">Gráfico</param>
	''' <param name="elementsNumber">Número de elementos</param>
	Public Sub GetGamesByReleaseYearAndPlatformChart(ByRef chart As System.Windows.Forms.DataVisualization.Charting.Chart, ByVal elementsNumber As Integer)
		' A game passes the collection filter in All mode, or else when IsWishList matches whether
		' the mode is WishlistOnly. Current needs a real date that is not in the future. Future
		' accepts a future date or the default DateTime. The last test drops year-1 dates, which
		' is the default DateTime, so undated games are left out of every mode here.
		Dim query = From g In IntelligentList(EnumCollectionType.Game).Cast(Of Game)() Join p In PPlatformList On g.IdPlatform Equals p.Id
							  Where ((Instance._gamesDisplayCollection = GamesDisplayCollection.All) Or (g.IsWishList = (Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly))) And
								 ((Instance._gamesDisplayRelease = GamesDisplayRelease.All) Or
								  ((Instance._gamesDisplayRelease = GamesDisplayRelease.Current) AndAlso (g.ReleaseDate <= DateTime.Now) AndAlso (g.ReleaseDate <> New DateTime())) Or
								  ((Instance._gamesDisplayRelease = GamesDisplayRelease.Future) AndAlso ((g.ReleaseDate > DateTime.Now) Or g.ReleaseDate = New DateTime()))) And Not (g.ReleaseDate.Year = 1)
							  Group g
				  By
				  Year = g.ReleaseDate.Year,
				  Name = p.Name
							  Into Group

		Dim orderedquery = From a In query Order By a.Year, a.Name
		' Each year becomes January 1 of that year so the X axis can use yearly date intervals
		' with the "yyyy" label format.
		Dim query2 = From a In orderedquery Select PlatformName = a.Name, Year = New DateTime(a.Year, 1, 1), TotalGames = a.Group.Count 'Poner el día 1
		' Holds every distinct year across all platforms, sorted, and is used below to fill the
		' gaps.
		Dim d = query2.Select(Function(r) r.Year).Distinct.OrderBy(Function(y) y).ToList

		chart.ChartAreas(0).AxisX.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Years
		chart.ChartAreas(0).AxisX.LabelStyle.Format = "yyyy"
		chart.ChartAreas(0).AxisX.IntervalOffsetType = DataVisualization.Charting.DateTimeIntervalType.Years
		chart.ChartAreas(0).AxisX.Interval = 1

		' Creates one series per distinct PlatformName, with Year as X and TotalGames as Y.
		chart.DataBindCrossTable(query2, "PlatformName", "Year", "TotalGames", "")
		For Each ss In chart.Series
			ss.XValueType = DataVisualization.Charting.ChartValueType.Date
			ss.EmptyPointStyle.CustomProperties = "EmptyPointValue = Zero"
		Next
		'Añadir cantidad 0 cuando no existe combinación
		For Each day In d
			For Each s In chart.Series
				' Grouping by year and name leaves at most one row per pair, so SingleOrDefault is
				' enough. When a platform has no row for a year, a zero point is added. Example: A
				' has games in 2001 and 2003, and B only in 2002, so A gets a zero at 2002 and B
				' gets zeros at 2001 and 2003.
				If query2.Where(Function(r) r.Year = day).Where(Function(r) r.PlatformName = s.Name).SingleOrDefault Is Nothing Then
					s.Points.Add(New DataVisualization.Charting.DataPoint(day.ToOADate(), 0))
				End If
			Next
		Next
		'Ordenar puntos dentro de cada serie por eje X
		For Each s In chart.Series
			' The padded points were appended after the bound ones, so without this sort their X
			' values would be out of order.
			s.Sort(DataVisualization.Charting.PointSortOrder.Ascending, "X")
		Next

		If Options.Instance.StatsUserDefinedColors Then
			For Each s In chart.Series
				' Series names come from the cross table, so each one is a platform name that can
				' be looked up.
				s.Color = Instance.GetPlatform(s.Name).Color
			Next
		End If
	End Sub

	''' <summary>
	''' Gráfica tablas jugados por plataforma y año salida.
	''' </summary>
	''' <param name="chart">Gráfico.</param>
	''' <param name="elementsNumber">Número de elementos.</param>
	Public Sub GetGamesByReleaseYearAndPlatformCumulativeChart(ByRef chart As System.Windows.Forms.DataVisualization.Charting.Chart, ByVal elementsNumber As Integer)
		Dim query = From g In IntelligentList(EnumCollectionType.Game).Cast(Of Game)() Join p In PPlatformList On g.IdPlatform Equals p.Id
			Where ((Instance._gamesDisplayCollection = GamesDisplayCollection.All) Or (g.IsWishList = (Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly))) And
				 ((Instance._gamesDisplayRelease = GamesDisplayRelease.All) Or
				  ((Instance._gamesDisplayRelease = GamesDisplayRelease.Current) AndAlso (g.ReleaseDate <= DateTime.Now) AndAlso (g.ReleaseDate <> New DateTime())) Or
				  ((Instance._gamesDisplayRelease = GamesDisplayRelease.Future) AndAlso ((g.ReleaseDate > DateTime.Now) Or g.ReleaseDate = New DateTime()))) And Not (g.ReleaseDate.Year = 1)
			Group g
				  By
				  Year = g.ReleaseDate.Year,
				  Name = p.Name
			Into Group

		Dim orderedquery = From a In query Order By a.Year, a.Name

		Dim query2 = From a In orderedquery Select PlatformName = a.Name, Year = New DateTime(a.Year, 1, 1), TotalGames = a.Group.Count 'Poner el día 1

		chart.ChartAreas(0).AxisX.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Years
		chart.ChartAreas(0).AxisX.LabelStyle.Format = "yyyy"
		chart.ChartAreas(0).AxisX.IntervalOffsetType = DataVisualization.Charting.DateTimeIntervalType.Years
		chart.ChartAreas(0).AxisX.Interval = 1

		Dim d = query2.Select(Function(r) r.Year).Distinct.OrderBy(Function(y) y).ToList
		' Each platform in this list becomes one series with that name, built by hand instead of
		' bound.
		Dim platforms = query2.Select(Function(r) r.PlatformName).Distinct.OrderBy(Function(y) y).ToList

		For Each plat In platforms
			Dim sum As Integer = 0
			Dim s As New System.Windows.Forms.DataVisualization.Charting.Series(plat)
			For Each day In d
				' Every year gets a point holding the running total, so the series need no padding
				' or sorting. Example: 3 games in 2001, none in 2002 and 2 in 2003 give the points
				' 3, 3 and 5.
				Dim item = query2.Where(Function(r) r.Year = day).Where(Function(r) r.PlatformName = plat).SingleOrDefault
				If item IsNot Nothing Then
					sum = sum + Convert.ToInt32(item.TotalGames)
				End If
				s.Points.AddXY(day.ToOADate(), CDbl(sum))
			Next
			chart.Series.Add(s)
		Next

		If Options.Instance.StatsUserDefinedColors Then
			For Each s In chart.Series
				s.Color = Instance.GetPlatform(s.Name).Color
			Next
		End If
	End Sub

	''' <summary>
	''' Gráfica tablas jugados por tienda.
	''' </summary>
	''' <param name="chart">Gráfico.</param>
	''' <param name="elementsNumber">Número de elementos.</param>
	Public Sub GetGamesByStoreChart(ByRef chart As System.Windows.Forms.DataVisualization.Charting.Chart, ByVal elementsNumber As Integer)
		' Unlike the platform charts, there is no year-1 test here, so in All and Future modes
		' undated games are counted under their store.
		Dim query = From g In IntelligentList(EnumCollectionType.Game).Cast(Of Game)() Join s In PStoreList On g.IdStore Equals s.Id
		Where ((Instance._gamesDisplayCollection = GamesDisplayCollection.All) Or (g.IsWishList = (Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly))) And
				 ((Instance._gamesDisplayRelease = GamesDisplayRelease.All) Or
				  ((Instance._gamesDisplayRelease = GamesDisplayRelease.Current) AndAlso (g.ReleaseDate <= DateTime.Now) AndAlso (g.ReleaseDate <> New DateTime())) Or
				  ((Instance._gamesDisplayRelease = GamesDisplayRelease.Future) AndAlso ((g.ReleaseDate > DateTime.Now) Or g.ReleaseDate = New DateTime())))
		Group s By Name = s.Name
		Into Group

		' Gives one row per store with its game count.
		Dim query2 = From a In query Select a.Name, TotalGames = a.Group.Count

		chart.DataSource = query2
		' The single series takes a localized name and reads Name and TotalGames through the
		' member settings below, which must be set before DataBind.
		chart.Series.Add(LangManager.Instance.GetString("SerieNumberGames"))
		chart.Series(0).XValueMember = "Name"
		chart.Series(0).YValueMembers = "TotalGames"
		chart.Series(0).XValueType = DataVisualization.Charting.ChartValueType.Auto
		chart.Series(0).SmartLabelStyle.Enabled = True
		' Auto interval with an empty format replaces the yearly date settings used by the
		' platform charts, and interval 1 draws a label for every store.
		chart.ChartAreas(0).AxisX.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Auto
		chart.ChartAreas(0).AxisX.LabelStyle.Format = ""
		chart.ChartAreas(0).AxisX.IntervalOffsetType = DataVisualization.Charting.DateTimeIntervalType.Auto
		chart.ChartAreas(0).AxisX.Interval = 1
		chart.DataBind()
	End Sub
#End Region

End Class
