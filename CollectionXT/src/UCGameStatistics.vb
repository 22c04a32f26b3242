' A user control that draws game-collection statistics in a chart and lets the user pick the
' statistic, chart type, sort order, visible series and value labels from context menus and
' toolbar buttons. LoadDataChart is the central path: it clears the chart, asks DataManager to
' fill it for the current statistic, rebuilds the series menu and then runs the button-state,
' styling and sort steps in a fixed order. _StatsType and _ChartType are the shared state that
' every menu handler, button handler and styling routine reads or writes. Colours follow the
' global Krypton palette through OnGlobalPaletteChanged, which runs on load, after every restyle
' and on each global palette change.
Imports ComponentFactory.Krypton.Toolkit
Imports JDHSoftware.Krypton.Toolkit.KryptonChart
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' Menu and button handlers write _StatsType or _ChartType straight into the fields and then either
''' reload the data (statistic change) or only restyle the series already loaded (chart-type
''' change).
''' </summary>
Public Class UCGameStatistics
    ''' <summary>
    ''' Chart type applied to every series by CustomizeChart. UpdateEnabledBtnSpecsChartType can
    ''' overwrite it when the chosen statistic does not allow the current type.
    ''' </summary>
    Private _ChartType As System.Windows.Forms.DataVisualization.Charting.SeriesChartType
    ''' <summary>
    ''' Selected statistic. It decides which DataManager call fills the chart, which chart types and
    ''' sort buttons are enabled, and how OrderByChart sorts the first series.
    ''' </summary>
    Private _StatsType As GamesStatistics
    ''' <summary>
    ''' Passed unchanged to every DataManager chart call in LoadDataChart. Nothing in this control
    ''' writes it except the property setter.
    ''' </summary>
    Private _ElementsNumber As Integer


    ''' <summary>
    ''' Returns the same Chart1 instance that the rest of the control works on. Callers that change
    ''' its series change what the menus and sort routines act on.
    ''' </summary>
    Public Function Chart() As System.Windows.Forms.DataVisualization.Charting.Chart
        Return Chart1
    End Function

    ''' <summary>
    ''' Setting this only stores the value. The chart is not restyled until CustomizeChart runs, for
    ''' example through LoadDataChart.
    ''' </summary>
    Public Property ChartType As SeriesChartType
        Get
            Return Me._ChartType
        End Get
        Set(ByVal value As SeriesChartType)
            Me._ChartType = value
        End Set
    End Property

    ''' <summary>
    ''' Like ChartType, setting this does not reload anything. Call LoadDataChart afterwards to show
    ''' the new statistic.
    ''' </summary>
    Public Property StatsType As GamesStatistics
        Get
            Return Me._StatsType
        End Get
        Set(ByVal value As GamesStatistics)
            Me._StatsType = value
        End Set
    End Property
    ''' <summary>
    ''' Setting this does not reload the chart. The new value is used on the next LoadDataChart.
    ''' </summary>
    Public Property ElementsNumber As Integer
        Get
            Return _ElementsNumber
        End Get
        Set(value As Integer)
            _ElementsNumber = value
        End Set
    End Property


    ''' <summary>
    ''' Builds the designer controls first, because Init writes to menu items, buttons and Chart1,
    ''' which exist only after InitializeComponent. The chart stays empty until LoadDataChart is
    ''' called.
    ''' </summary>
    Public Sub New(ByVal _chartType As SeriesChartType, ByVal _statsType As GamesStatistics)
        Me.InitializeComponent()
        Me.Init(_chartType, _statsType)
    End Sub

    ''' <summary>
    ''' Designer-friendly constructor. It does not call Init, so the fields keep their type defaults
    ''' and the option menus keep their designer state until a caller sets the properties and calls
    ''' LoadDataChart.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
    End Sub


    ''' <summary>
    ''' Stores the starting chart type and statistic and sets the default options. It does not load
    ''' any data.
    ''' </summary>
    Private Sub Init(ByVal _chartType As SeriesChartType, ByVal _statsType As GamesStatistics)
        ChartType = _chartType
        StatsType = _statsType

        '=== OPTIONS ==='
        Me.KCtxStatsOptionsShowValues.Checked = True
        ' Alphabetic sort starts checked and numeric unchecked, so exactly one of the two sort
        ' buttons is checked. The sort click handlers keep them exclusive from then on.
        Me.BtnSpecSortByAlphabetic.Checked = ButtonCheckState.Checked
        Me.BtnSpecSortByNumbers.Checked = ButtonCheckState.Unchecked
        ' Uses the same -1 argument that the "All" element-count menu item passes.
        Me.CheckAccordingElementsNumber(-1)

        ' Anti-aliasing for both graphics and text is set once here. These chart-wide settings are
        ' not touched again by the styling routines.
        Me.Chart1.AntiAliasing = AntiAliasingStyles.All
        Me.Chart1.TextAntiAliasingQuality = TextAntiAliasingQuality.High


    End Sub
    ''' <summary>
    ''' Palette None makes the chart draw series with PaletteCustomColors, which are filled from the
    ''' Krypton colour table for the current global palette mode.
    ''' </summary>
    Private Sub UCGameStatistics_Load(sender As Object, e As EventArgs) Handles Me.Load
        Chart1.Palette = ChartColorPalette.None

        ' A new KryptonManager is created only to read the global palette mode, which is then
        ' turned into a colour array for the chart.
        Dim newManager As New ComponentFactory.Krypton.Toolkit.KryptonManager
        Dim palette As PaletteModeManager = newManager.GlobalPaletteMode
        Chart1.PaletteCustomColors = JDHSoftware.Krypton.Toolkit.KryptonChart.KryptonChartPalette.GetColors(palette)
        ' Applies the palette-dependent colours once before subscribing, so the first paint
        ' already matches the current theme.
        Me.OnGlobalPaletteChanged(Me, Nothing)
        ' GlobalPaletteChanged is reached through the type name, so it is a shared event that
        ' holds a reference to this control until the handler is removed in the Disposed handler.
        AddHandler KryptonManager.GlobalPaletteChanged, AddressOf OnGlobalPaletteChanged
    End Sub

    ''' <summary>
    ''' Detaching from the shared event here stops the static event from keeping the disposed
    ''' control alive and calling into it after disposal.
    ''' </summary>
    Private Sub UCGameStatistics_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        RemoveHandler KryptonManager.GlobalPaletteChanged, AddressOf OnGlobalPaletteChanged
    End Sub


#Region "====== Menu GameStatistics Types ======"
    ''' <summary>
    ''' Every statistic menu handler follows the same pattern: it stores the statistic directly in
    ''' the field and then runs the full LoadDataChart path, which also updates the menu checkmarks
    ''' and button states.
    ''' </summary>
    Private Sub KCtxStatsTypeGByPurchaseDate_Click(sender As Object, e As EventArgs) Handles KCtxStatsTypePurYear.Click
        Me._StatsType = GamesStatistics.ByYearPurchase
        LoadDataChart()
    End Sub

    Private Sub KCtxStatsTypeGByStore_Click(sender As Object, e As EventArgs) Handles KCtxStatsTypeStore.Click
        Me._StatsType = GamesStatistics.ByStore
        LoadDataChart()
    End Sub

    Private Sub KCtxStatsTypeGByRelDateAndPlatform_Click(sender As Object, e As EventArgs) Handles KCtxStatsTypeRelYearAndPlatform.Click
        Me._StatsType = GamesStatistics.ByYearReleaseAndPlatform
        LoadDataChart()
    End Sub

    Private Sub KCtxStatsTypeRelDateAndPlatformTotal_Click(sender As Object, e As EventArgs) Handles KCtxStatsTypeRelYearAndPlatformCumul.Click
        Me._StatsType = GamesStatistics.ByYearReleaseAndPlatformCumulative
        LoadDataChart()
    End Sub

    Private Sub KCtxStatsTypeyPurchaseDateAndPlatform_Click(sender As Object, e As EventArgs) Handles KCtxStatsTypePurYearAndPlatform.Click
        Me._StatsType = GamesStatistics.ByYearPurchaseAndPlatform
        LoadDataChart()
    End Sub

    Private Sub KCtxStatsTypeyPurchaseDateAndPlatformTotal_Click(sender As Object, e As EventArgs) Handles KCtxStatsTypePurYearAndPlatformCumul.Click
        Me._StatsType = GamesStatistics.ByYearPurchaseAndPlatformCumulative
        LoadDataChart()
    End Sub

    Private Sub KCtxStatsTypeGenre_Click(sender As Object, e As EventArgs) Handles KCtxStatsTypeGenre.Click
        Me._StatsType = GamesStatistics.ByGenre
        LoadDataChart()
    End Sub

    Private Sub KCtxStatsTypeTag_Click(sender As Object, e As EventArgs) Handles KCtxStatsTypeTag.Click
        Me._StatsType = GamesStatistics.ByTag
        LoadDataChart()
    End Sub

    Private Sub KCtxStatsTypeGByPlatform_Click(sender As Object, e As EventArgs) Handles KCtxStatsTypePlatform.Click
        Me._StatsType = GamesStatistics.ByPlatform
        LoadDataChart()
    End Sub

    Private Sub KCtxStatsTypeGByRelDate_Click(sender As Object, e As EventArgs) Handles KCtxStatsTypeRelYear.Click
        Me._StatsType = GamesStatistics.ByYearRelease
        LoadDataChart()
    End Sub

    Private Sub KCtxStatsTypeStatus_Click(sender As Object, e As EventArgs) Handles KCtxStatsTypeStatus.Click
        Me._StatsType = GamesStatistics.ByStatus
        LoadDataChart()
    End Sub

    Private Sub KCtxStatsTypeESD_Click(sender As Object, e As EventArgs) Handles KCtxStatsTypeESD.Click
        Me._StatsType = GamesStatistics.ByESD
        LoadDataChart()
    End Sub

    Private Sub KCtxStatsTypeMoneyPerYear_Click(sender As Object, e As EventArgs) Handles KCtxStatsTypeMoneyPerYear.Click
        Me._StatsType = GamesStatistics.MoneySpentPerYear
        LoadDataChart()
    End Sub

    Private Sub KCtxStatsTypeMoneyPerPlatform_Click(sender As Object, e As EventArgs) Handles KCtxStatsTypeMoneyPerPlatform.Click
        Me._StatsType = GamesStatistics.MoneySpentPerPlatform
        LoadDataChart()
    End Sub

    Private Sub KCtxStatsTypePricePerHourPerPlatform_Click(sender As Object, e As EventArgs) Handles KCtxStatsTypePricePerHourPerPlatform.Click
        Me._StatsType = GamesStatistics.PricePerHourPerPlatform
        LoadDataChart()
    End Sub

    Private Sub KCtxStatsTypeTimePlayedPerPlatform_Click(sender As Object, e As EventArgs) Handles KCtxStatsTypeTimePlayedPerPlatform.Click
        Me._StatsType = GamesStatistics.TimePlayedPerPlatform
        LoadDataChart()
    End Sub

    Private Sub KCtxStatsTypeGamesByFormat_Click(sender As Object, e As EventArgs) Handles KCtxStatsTypeGamesByFormat.Click
        Me._StatsType = GamesStatistics.ByFormat
        LoadDataChart()
    End Sub

    Private Sub KCtxStatsTypeGamesByFormatType_Click(sender As Object, e As EventArgs) Handles KCtxStatsTypeGamesByFormatType.Click
        Me._StatsType = GamesStatistics.ByFormatType
        LoadDataChart()
    End Sub


#End Region

#Region "=== Toolbar Stats Options Buttons ==="
    ''' <summary>
    ''' Enables the chart-type buttons allowed for the current statistic and, when the current
    ''' _ChartType is no longer allowed, replaces it with a fallback. This runs before
    ''' UpdateCheckedBtnSpecsChartType and CustomizeChart so that both see the corrected type.
    ''' Example: with Pie selected, switching to ByYearPurchaseAndPlatform disables Pie, Doughnut
    ''' and Radar and turns _ChartType into StackedArea.
    ''' </summary>
    Private Sub UpdateEnabledBtnSpecsChartType()
        Select Case _StatsType
            ' Single-category statistics allow pie, doughnut, column, bar and radar. StackedArea
            ' and Line are disabled, and a current StackedArea or Line falls back to Pie. Any
            ' other allowed type, such as Column, is kept.
            Case GamesStatistics.ByPlatform : Me.BtnSpecChartPie.Enabled = ButtonEnabled.True : Me.BtnSpecChartDoughnut.Enabled = ButtonEnabled.True : Me.BtnSpecChartStackedArea.Enabled = ButtonEnabled.False : Me.BtnSpecChartHistogram.Enabled = ButtonEnabled.True : Me.BtnSpectChartBar.Enabled = ButtonEnabled.True : Me.BtnSpecChartLine.Enabled = ButtonEnabled.False : Me.BtnSpecChartRadar.Enabled = ButtonEnabled.True
                If Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Line Then Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
            Case GamesStatistics.ByStore : Me.BtnSpecChartPie.Enabled = ButtonEnabled.True : Me.BtnSpecChartDoughnut.Enabled = ButtonEnabled.True : Me.BtnSpecChartStackedArea.Enabled = ButtonEnabled.False : Me.BtnSpecChartHistogram.Enabled = ButtonEnabled.True : Me.BtnSpectChartBar.Enabled = ButtonEnabled.True : Me.BtnSpecChartLine.Enabled = ButtonEnabled.False : Me.BtnSpecChartRadar.Enabled = ButtonEnabled.True
                If Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Line Then Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
            Case GamesStatistics.ByGenre : Me.BtnSpecChartPie.Enabled = ButtonEnabled.True : Me.BtnSpecChartDoughnut.Enabled = ButtonEnabled.True : Me.BtnSpecChartStackedArea.Enabled = ButtonEnabled.False : Me.BtnSpecChartHistogram.Enabled = ButtonEnabled.True : Me.BtnSpectChartBar.Enabled = ButtonEnabled.True : Me.BtnSpecChartLine.Enabled = ButtonEnabled.False : Me.BtnSpecChartRadar.Enabled = ButtonEnabled.True
                If Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Line Then Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
            Case GamesStatistics.ByTag : Me.BtnSpecChartPie.Enabled = ButtonEnabled.True : Me.BtnSpecChartDoughnut.Enabled = ButtonEnabled.True : Me.BtnSpecChartStackedArea.Enabled = ButtonEnabled.False : Me.BtnSpecChartHistogram.Enabled = ButtonEnabled.True : Me.BtnSpectChartBar.Enabled = ButtonEnabled.True : Me.BtnSpecChartLine.Enabled = ButtonEnabled.False : Me.BtnSpecChartRadar.Enabled = ButtonEnabled.True
                If Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Line Then Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie

            ' Year-only statistics swap radar for line: Line is enabled and Radar is disabled.
            ' StackedArea and Radar fall back to Pie.
            Case GamesStatistics.ByYearPurchase : Me.BtnSpecChartPie.Enabled = ButtonEnabled.True : Me.BtnSpecChartDoughnut.Enabled = ButtonEnabled.True : Me.BtnSpecChartStackedArea.Enabled = ButtonEnabled.False : Me.BtnSpecChartHistogram.Enabled = ButtonEnabled.True : Me.BtnSpectChartBar.Enabled = ButtonEnabled.True : Me.BtnSpecChartLine.Enabled = ButtonEnabled.True : Me.BtnSpecChartRadar.Enabled = ButtonEnabled.False
                If Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar Then Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
            ' Year-and-platform statistics, plain or cumulative, disable pie, doughnut and radar
            ' and allow StackedArea and Line. Pie, Doughnut and Radar fall back to StackedArea.
            Case GamesStatistics.ByYearPurchaseAndPlatform : Me.BtnSpecChartPie.Enabled = ButtonEnabled.False : Me.BtnSpecChartDoughnut.Enabled = ButtonEnabled.False : Me.BtnSpecChartStackedArea.Enabled = ButtonEnabled.True : Me.BtnSpecChartHistogram.Enabled = ButtonEnabled.True : Me.BtnSpectChartBar.Enabled = ButtonEnabled.True : Me.BtnSpecChartLine.Enabled = ButtonEnabled.True : Me.BtnSpecChartRadar.Enabled = ButtonEnabled.False
                If Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar Then Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea
            Case GamesStatistics.ByYearPurchaseAndPlatformCumulative : Me.BtnSpecChartPie.Enabled = ButtonEnabled.False : Me.BtnSpecChartDoughnut.Enabled = ButtonEnabled.False : Me.BtnSpecChartStackedArea.Enabled = ButtonEnabled.True : Me.BtnSpecChartHistogram.Enabled = ButtonEnabled.True : Me.BtnSpectChartBar.Enabled = ButtonEnabled.True : Me.BtnSpecChartLine.Enabled = ButtonEnabled.True : Me.BtnSpecChartRadar.Enabled = ButtonEnabled.False
                If Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar Then Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea
            Case GamesStatistics.ByYearRelease : Me.BtnSpecChartPie.Enabled = ButtonEnabled.True : Me.BtnSpecChartDoughnut.Enabled = ButtonEnabled.True : Me.BtnSpecChartStackedArea.Enabled = ButtonEnabled.False : Me.BtnSpecChartHistogram.Enabled = ButtonEnabled.True : Me.BtnSpectChartBar.Enabled = ButtonEnabled.True : Me.BtnSpecChartLine.Enabled = ButtonEnabled.True : Me.BtnSpecChartRadar.Enabled = ButtonEnabled.False
                If Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar Then Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
            Case GamesStatistics.ByYearReleaseAndPlatform : Me.BtnSpecChartPie.Enabled = ButtonEnabled.False : Me.BtnSpecChartDoughnut.Enabled = ButtonEnabled.False : Me.BtnSpecChartStackedArea.Enabled = ButtonEnabled.True : Me.BtnSpecChartHistogram.Enabled = ButtonEnabled.True : Me.BtnSpectChartBar.Enabled = ButtonEnabled.True : Me.BtnSpecChartLine.Enabled = ButtonEnabled.True : Me.BtnSpecChartRadar.Enabled = ButtonEnabled.False
                If Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar Then Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea
            Case GamesStatistics.ByYearReleaseAndPlatformCumulative : Me.BtnSpecChartPie.Enabled = ButtonEnabled.False : Me.BtnSpecChartDoughnut.Enabled = ButtonEnabled.False : Me.BtnSpecChartStackedArea.Enabled = ButtonEnabled.True : Me.BtnSpecChartHistogram.Enabled = ButtonEnabled.True : Me.BtnSpectChartBar.Enabled = ButtonEnabled.True : Me.BtnSpecChartLine.Enabled = ButtonEnabled.True : Me.BtnSpecChartRadar.Enabled = ButtonEnabled.False
                If Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar Then Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea

            Case GamesStatistics.ByStatus : Me.BtnSpecChartPie.Enabled = ButtonEnabled.True : Me.BtnSpecChartDoughnut.Enabled = ButtonEnabled.True : Me.BtnSpecChartStackedArea.Enabled = ButtonEnabled.False : Me.BtnSpecChartHistogram.Enabled = ButtonEnabled.True : Me.BtnSpectChartBar.Enabled = ButtonEnabled.True : Me.BtnSpecChartLine.Enabled = ButtonEnabled.False : Me.BtnSpecChartRadar.Enabled = ButtonEnabled.True
                If Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Line Then Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
            Case GamesStatistics.ByESD : Me.BtnSpecChartPie.Enabled = ButtonEnabled.True : Me.BtnSpecChartDoughnut.Enabled = ButtonEnabled.True : Me.BtnSpecChartStackedArea.Enabled = ButtonEnabled.False : Me.BtnSpecChartHistogram.Enabled = ButtonEnabled.True : Me.BtnSpectChartBar.Enabled = ButtonEnabled.True : Me.BtnSpecChartLine.Enabled = ButtonEnabled.False : Me.BtnSpecChartRadar.Enabled = ButtonEnabled.True
                If Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Line Then Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie

            ' Money per year allows only Column, Bar and Line. Any of the four disabled types
            ' falls back to Column.
            Case GamesStatistics.MoneySpentPerYear : Me.BtnSpecChartPie.Enabled = ButtonEnabled.False : Me.BtnSpecChartDoughnut.Enabled = ButtonEnabled.False : Me.BtnSpecChartStackedArea.Enabled = ButtonEnabled.False : Me.BtnSpecChartHistogram.Enabled = ButtonEnabled.True : Me.BtnSpectChartBar.Enabled = ButtonEnabled.True : Me.BtnSpecChartLine.Enabled = ButtonEnabled.True : Me.BtnSpecChartRadar.Enabled = ButtonEnabled.False
                If Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar Then Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Column
            ' Money per platform follows the same rules as the single-category statistics above,
            ' with Pie as the fallback.
            Case GamesStatistics.MoneySpentPerPlatform : Me.BtnSpecChartPie.Enabled = ButtonEnabled.True : Me.BtnSpecChartDoughnut.Enabled = ButtonEnabled.True : Me.BtnSpecChartStackedArea.Enabled = ButtonEnabled.False : Me.BtnSpecChartHistogram.Enabled = ButtonEnabled.True : Me.BtnSpectChartBar.Enabled = ButtonEnabled.True : Me.BtnSpecChartLine.Enabled = ButtonEnabled.False : Me.BtnSpecChartRadar.Enabled = ButtonEnabled.True
                If Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Line Then Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
            ' Price per hour allows Column, Bar and Radar only. Pie, Doughnut, StackedArea and
            ' Line fall back to Column.
            Case GamesStatistics.PricePerHourPerPlatform : Me.BtnSpecChartPie.Enabled = ButtonEnabled.False : Me.BtnSpecChartDoughnut.Enabled = ButtonEnabled.False : Me.BtnSpecChartStackedArea.Enabled = ButtonEnabled.False : Me.BtnSpecChartHistogram.Enabled = ButtonEnabled.True : Me.BtnSpectChartBar.Enabled = ButtonEnabled.True : Me.BtnSpecChartLine.Enabled = ButtonEnabled.False : Me.BtnSpecChartRadar.Enabled = ButtonEnabled.True
                If Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Line Then Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Column
            ' Time played per platform enables the same buttons as the category statistics, but
            ' its fallback is Column rather than Pie.
            Case GamesStatistics.TimePlayedPerPlatform : Me.BtnSpecChartPie.Enabled = ButtonEnabled.True : Me.BtnSpecChartDoughnut.Enabled = ButtonEnabled.True : Me.BtnSpecChartStackedArea.Enabled = ButtonEnabled.False : Me.BtnSpecChartHistogram.Enabled = ButtonEnabled.True : Me.BtnSpectChartBar.Enabled = ButtonEnabled.True : Me.BtnSpecChartLine.Enabled = ButtonEnabled.False : Me.BtnSpecChartRadar.Enabled = ButtonEnabled.True
                If Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Line Then Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Column

            Case GamesStatistics.ByFormat : Me.BtnSpecChartPie.Enabled = ButtonEnabled.True : Me.BtnSpecChartDoughnut.Enabled = ButtonEnabled.True : Me.BtnSpecChartStackedArea.Enabled = ButtonEnabled.False : Me.BtnSpecChartHistogram.Enabled = ButtonEnabled.True : Me.BtnSpectChartBar.Enabled = ButtonEnabled.True : Me.BtnSpecChartLine.Enabled = ButtonEnabled.False : Me.BtnSpecChartRadar.Enabled = ButtonEnabled.True
                If Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Line Then Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
            Case GamesStatistics.ByFormatType : Me.BtnSpecChartPie.Enabled = ButtonEnabled.True : Me.BtnSpecChartDoughnut.Enabled = ButtonEnabled.True : Me.BtnSpecChartStackedArea.Enabled = ButtonEnabled.False : Me.BtnSpecChartHistogram.Enabled = ButtonEnabled.True : Me.BtnSpectChartBar.Enabled = ButtonEnabled.True : Me.BtnSpecChartLine.Enabled = ButtonEnabled.False : Me.BtnSpecChartRadar.Enabled = ButtonEnabled.True
                If Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea Or Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Line Then Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie

            ' An unlisted statistic enables every chart-type button and leaves _ChartType
            ' unchanged.
            Case Else : Me.BtnSpecChartPie.Enabled = ButtonEnabled.True : Me.BtnSpecChartDoughnut.Enabled = ButtonEnabled.True : Me.BtnSpecChartStackedArea.Enabled = ButtonEnabled.True : Me.BtnSpecChartHistogram.Enabled = ButtonEnabled.True : Me.BtnSpectChartBar.Enabled = ButtonEnabled.True : Me.BtnSpecChartLine.Enabled = ButtonEnabled.True : Me.BtnSpecChartRadar.Enabled = ButtonEnabled.True
        End Select
    End Sub

    ''' <summary>
    ''' Enables the two sort buttons only for statistics whose points have no natural order.
    ''' Year-based statistics disable them, because OrderByChart ignores the buttons for those
    ''' statistics.
    ''' </summary>
    Private Sub UpdateEnabledBtnSpecsChartSort()
        Select Case Me._StatsType
            Case GamesStatistics.ByPlatform, GamesStatistics.ByGenre, GamesStatistics.ByTag, GamesStatistics.ByStore, GamesStatistics.ByESD, GamesStatistics.ByStatus, GamesStatistics.MoneySpentPerPlatform, GamesStatistics.PricePerHourPerPlatform, GamesStatistics.ByFormat, GamesStatistics.ByFormatType, GamesStatistics.TimePlayedPerPlatform : Me.BtnSpecSortByAlphabetic.Enabled = ButtonEnabled.True : Me.BtnSpecSortByNumbers.Enabled = ButtonEnabled.True
            Case GamesStatistics.ByYearRelease, GamesStatistics.ByYearReleaseAndPlatform, GamesStatistics.ByYearReleaseAndPlatformCumulative, GamesStatistics.ByYearPurchase, GamesStatistics.ByYearPurchaseAndPlatform, GamesStatistics.ByYearPurchaseAndPlatformCumulative, GamesStatistics.MoneySpentPerYear : Me.BtnSpecSortByAlphabetic.Enabled = ButtonEnabled.False : Me.BtnSpecSortByNumbers.Enabled = ButtonEnabled.False
            ' Unlisted statistics set both buttons to Container, which hands their enabled state
            ' to the containing control.
            Case Else : Me.BtnSpecSortByAlphabetic.Enabled = ButtonEnabled.Container : Me.BtnSpecSortByNumbers.Enabled = ButtonEnabled.Container
        End Select
    End Sub


#End Region

#Region "=== Datas Chart ==="

    ''' <summary>
    ''' Each menu item is checked only when _StatsType equals its statistic, so at most one item is
    ''' checked. The lines that read StatsType use the same field through the property.
    ''' </summary>
    Private Sub UpdateMenuStatsType()
        Me.KCtxStatsTypePlatform.Checked = Me._StatsType = GamesStatistics.ByPlatform
        Me.KCtxStatsTypeRelYear.Checked = Me._StatsType = GamesStatistics.ByYearRelease
        Me.KCtxStatsTypeRelYearAndPlatform.Checked = Me.StatsType = GamesStatistics.ByYearReleaseAndPlatform
        Me.KCtxStatsTypeRelYearAndPlatformCumul.Checked = Me.StatsType = GamesStatistics.ByYearReleaseAndPlatformCumulative
        Me.KCtxStatsTypePurYear.Checked = Me._StatsType = GamesStatistics.ByYearPurchase
        Me.KCtxStatsTypePurYearAndPlatform.Checked = Me._StatsType = GamesStatistics.ByYearPurchaseAndPlatform
        Me.KCtxStatsTypePurYearAndPlatformCumul.Checked = Me._StatsType = GamesStatistics.ByYearPurchaseAndPlatformCumulative
        Me.KCtxStatsTypeStore.Checked = Me._StatsType = GamesStatistics.ByStore
        Me.KCtxStatsTypeGenre.Checked = Me._StatsType = GamesStatistics.ByGenre
        Me.KCtxStatsTypeTag.Checked = Me._StatsType = GamesStatistics.ByTag
        Me.KCtxStatsTypeStatus.Checked = Me._StatsType = GamesStatistics.ByStatus
        Me.KCtxStatsTypeESD.Checked = Me._StatsType = GamesStatistics.ByESD
        Me.KCtxStatsTypeMoneyPerYear.Checked = Me._StatsType = GamesStatistics.MoneySpentPerYear
        Me.KCtxStatsTypeMoneyPerPlatform.Checked = Me._StatsType = GamesStatistics.MoneySpentPerPlatform
        Me.KCtxStatsTypePricePerHourPerPlatform.Checked = Me._StatsType = GamesStatistics.PricePerHourPerPlatform
        Me.KCtxStatsTypeTimePlayedPerPlatform.Checked = Me._StatsType = GamesStatistics.TimePlayedPerPlatform
        Me.KCtxStatsTypeGamesByFormat.Checked = Me._StatsType = GamesStatistics.ByFormat
        Me.KCtxStatsTypeGamesByFormatType.Checked = Me._StatsType = GamesStatistics.ByFormatType
    End Sub

    ''' <summary>
    ''' Rebuilds the chart from scratch for the current statistic. The steps after the fill depend
    ''' on this order: the button update may change _ChartType, the checked state and styling must
    ''' then use the corrected type, sorting runs on the styled series, and the event fires last so
    ''' that listeners see the finished chart.
    ''' </summary>
    Public Sub LoadDataChart()
        ' Clearing the data source and all series first means the DataManager call starts from an
        ' empty chart, and the old series menu items no longer match any series.
        Me.Chart.DataSource = Nothing
        Me.Chart.Series.Clear()

        ' Only the game collection gets data. For a book collection the title is blanked and the
        ' chart stays empty, and for any other collection type the previous title is left in
        ' place.
        If DataManager.Instance.CollectionType = EnumCollectionType.Game Then
            Select Case Me._StatsType
                Case GamesStatistics.ByPlatform
                    ' Titles(0) must already exist, because the title collection is only indexed
                    ' here and never added to.
                    Me.Chart1.Titles(0).Text = LangManager.Instance.GetString("StatsTitleByPlatform")
                    ' Each DataManager method receives the chart itself and adds its own series
                    ' and points to it. The control never builds series directly.
                    DataManager.Instance.GetGamesByPlatformChart(Me.Chart1, Me.ElementsNumber)
                Case GamesStatistics.ByYearPurchase
                    Me.Chart1.Titles(0).Text = LangManager.Instance.GetString("StatsTitleByYearPurchase")
                    DataManager.Instance.GetGamesByPurchaseYearChart(Me.Chart1, Me.ElementsNumber)
                Case GamesStatistics.ByYearPurchaseAndPlatform
                    Me.Chart1.Titles(0).Text = LangManager.Instance.GetString("StatsTitleByYearPurchaseAndPlatform")
                    DataManager.Instance.GetGamesByPurchaseYearAndPlatformChart(Me.Chart1, Me.ElementsNumber)
                Case GamesStatistics.ByYearPurchaseAndPlatformCumulative
                    Me.Chart1.Titles(0).Text = LangManager.Instance.GetString("StatsTitleByYearPurchaseAndPlatformCumul")
                    DataManager.Instance.GetGamesByPurchaseYearAndPlatformCumulativeChart(Me.Chart1, Me.ElementsNumber)
                Case GamesStatistics.ByYearRelease
                    Me.Chart1.Titles(0).Text = LangManager.Instance.GetString("StatsTitleByYearRelease")
                    DataManager.Instance.GetGamesByReleaseYearChart(Me.Chart1, Me.ElementsNumber)
                Case GamesStatistics.ByYearReleaseAndPlatform
                    Me.Chart1.Titles(0).Text = LangManager.Instance.GetString("StatsTitleByYearReleaseAndPlatform")
                    DataManager.Instance.GetGamesByReleaseYearAndPlatformChart(Me.Chart1, Me.ElementsNumber)
                Case GamesStatistics.ByYearReleaseAndPlatformCumulative
                    Me.Chart1.Titles(0).Text = LangManager.Instance.GetString("StatsTitleByYearReleaseAndPlatformCumul")
                    DataManager.Instance.GetGamesByReleaseYearAndPlatformCumulativeChart(Me.Chart1, Me.ElementsNumber)

                Case GamesStatistics.ByStore
                    Me.Chart1.Titles(0).Text = LangManager.Instance.GetString("StatsTitleByStore")
                    DataManager.Instance.GetGamesByStoreChart(Me.Chart1, Me.ElementsNumber)
                Case GamesStatistics.ByGenre
                    Me.Chart1.Titles(0).Text = LangManager.Instance.GetString("StatsTitleByGenre")
                    DataManager.Instance.GetGamesByGenreChart(Me.Chart1, Me.ElementsNumber)
                Case GamesStatistics.ByTag
                    Me.Chart1.Titles(0).Text = LangManager.Instance.GetString("StatsTitleByTag")
                    DataManager.Instance.GetGamesByTagChart(Me.Chart1, Me.ElementsNumber)

                Case GamesStatistics.ByStatus
                    Me.Chart1.Titles(0).Text = LangManager.Instance.GetString("StatsTitleByStatus")
                    DataManager.Instance.GetGamesByStatusChart(Me.Chart1, Me.ElementsNumber)
                Case GamesStatistics.ByESD
                    Me.Chart1.Titles(0).Text = LangManager.Instance.GetString("StatsTitleByESD")
                    DataManager.Instance.GetGamesByESDChart(Me.Chart1, Me.ElementsNumber)

                Case GamesStatistics.MoneySpentPerYear
                    Me.Chart1.Titles(0).Text = LangManager.Instance.GetString("StatsTitleMoneySpentPerYear")
                    DataManager.Instance.GetMoneySpentPerYear(Me.Chart1, Me.ElementsNumber)
                Case GamesStatistics.MoneySpentPerPlatform
                    Me.Chart1.Titles(0).Text = LangManager.Instance.GetString("StatsTitleMoneySpentPerPlatform")
                    DataManager.Instance.GetMoneySpentPerPlatform(Me.Chart1, Me.ElementsNumber)
                Case GamesStatistics.PricePerHourPerPlatform
                    Me.Chart1.Titles(0).Text = LangManager.Instance.GetString("StatsTitlePricePerHourPerPlatform")
                    DataManager.Instance.GetPricePerHourPerPlatform(Me.Chart1, Me.ElementsNumber)
                Case GamesStatistics.TimePlayedPerPlatform
                    Me.Chart1.Titles(0).Text = LangManager.Instance.GetString("StatsTitleTimePlayedPerPlatform")
                    DataManager.Instance.GetTimePlayedPerPlatform(Me.Chart1, Me.ElementsNumber)

                Case GamesStatistics.ByFormat
                    Me.Chart1.Titles(0).Text = LangManager.Instance.GetString("StatsTitleByFormat")
                    DataManager.Instance.GetGamesByFormat(Me.Chart1, Me.ElementsNumber)
                Case GamesStatistics.ByFormatType
                    Me.Chart1.Titles(0).Text = LangManager.Instance.GetString("StatsTitleByFormatType")
                    DataManager.Instance.GetGamesByFormatType(Me.Chart1, Me.ElementsNumber)
            End Select

        ElseIf DataManager.Instance.CollectionType = EnumCollectionType.Book Then
            ' With no series added, the series menu built below is empty and OrderByChart does
            ' nothing.
            Me.Chart1.Titles(0).Text = ""
        End If


        ' Handlers are detached before the items are cleared, so that discarded menu items no
        ' longer point back to this control.
        For Each kcm As KryptonContextMenuItem In Me.KCtxStatsOptionsSeriesItems.Items
            RemoveHandler kcm.Click, AddressOf OnSerieSelectionClick
        Next
        Me.KCtxStatsOptionsSeriesItems.Items.Clear()

        ' The array is sized Series.Count - 1 as its upper bound. With zero series this declares
        ' an empty array, so AddRange below adds nothing.
        Dim KCtxStatsOptionsSeriesItemsList((Chart1.Series.Count - 1)) As KryptonContextMenuItemBase
        For i = 0 To Chart1.Series.Count - 1
            ' Each item's text is the series name, which OnSerieSelectionClick later uses to look
            ' the series up. Items start checked because newly added series are shown.
            KCtxStatsOptionsSeriesItemsList(i) = New KryptonContextMenuItem(Chart1.Series(i).Name, Nothing, AddressOf Me.OnSerieSelectionClick) With {.Checked = True}
        Next
        Me.KCtxStatsOptionsSeriesItems.Items.AddRange(KCtxStatsOptionsSeriesItemsList)

        ' Refreshes the statistic checkmarks and then lets the chart-type check pick the allowed
        ' type before the checked buttons and styling read it.
        UpdateMenuStatsType()
        UpdateEnabledBtnSpecsChartType()
        UpdateCheckedBtnSpecsChartType()
        UpdateEnabledBtnSpecsChartSort()
        ' Styling runs after the fallback so that the corrected chart type reaches every series.
        CustomizeChart()
        ' Sorting comes after styling, and it only reorders the points of the first series.
        OrderByChart()
        ' Raises OnChartDataLoaded with this control as sender, once per reload, after all menus,
        ' styling and sorting are done.
        ChartDataLoaded(Me, System.EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Event signature that passes the control itself as the sender, typed as UCGameStatistics.
    ''' </summary>
    Public Delegate Sub ChartDataLoadedEventHandler(sender As UCGameStatistics, e As EventArgs)

    ''' <summary>
    ''' Raised at the end of every LoadDataChart, including reloads triggered by the statistic and
    ''' element-count menu items.
    ''' </summary>
    Public Event OnChartDataLoaded As ChartDataLoadedEventHandler

    ''' <summary>
    ''' Public, so outside code can also raise OnChartDataLoaded on this control.
    ''' </summary>
    Public Sub ChartDataLoaded(sender As UCGameStatistics, e As EventArgs)
        RaiseEvent OnChartDataLoaded(sender, e)
    End Sub

#End Region

    ''' <summary>
    ''' Applies _ChartType and its matching look to every series, then reapplies the palette
    ''' colours, because label colours and chart-area background depend on the chart type. The
    ''' chart-area lines inside the loop write the same values for each series, so the last series'
    ''' pass decides them.
    ''' </summary>
    Private Sub CustomizeChart()
        For Each serie In Me.Chart().Series
            serie.ChartType = Me._ChartType
            ' Value labels follow the "show values" menu option at the moment of styling.
            serie.IsValueShownAsLabel = Me.KCtxStatsOptionsShowValues.Checked
            serie.SmartLabelStyle.Enabled = True

            ' A chart type that matches none of the cases below keeps only the type, label and
            ' smart-label settings set above.
            Select Case Me._ChartType
                ' Column and bar charts use interlaced bands along the Y axis only, drop any label
                ' and legend format strings, and keep a margin on the X axis.
                Case DataVisualization.Charting.SeriesChartType.Column, DataVisualization.Charting.SeriesChartType.Bar
                    Chart1.ChartAreas(0).AxisX.IsInterlaced = False
                    Chart1.ChartAreas(0).AxisY.IsInterlaced = True
                    serie.Label = ""
                    serie.LegendText = ""
                    serie.MarkerStyle = MarkerStyle.None
                    serie.MarkerSize = 3
                    serie.BorderWidth = 1
                    serie.BorderColor = Color.FromArgb(180, 26, 59, 105)
                    Me.Chart().ChartAreas(0).AxisX.IsMarginVisible = True
                ' Pie and doughnut clear both interlacings and use chart keywords for labels.
                ' #PERCENT{P0} gives the share of the total as a whole percentage, so a point of 3
                ' in a total of 12 shows as 25%.
                Case DataVisualization.Charting.SeriesChartType.Doughnut, DataVisualization.Charting.SeriesChartType.Pie
                    Chart1.ChartAreas(0).AxisX.IsInterlaced = False
                    Chart1.ChartAreas(0).AxisY.IsInterlaced = False
                    ' With values shown, the X value is added after the percentage. Without
                    ' values, only the percentage remains.
                    If Me.KCtxStatsOptionsShowValues.Checked Then serie.Label = "#PERCENT{P0} #VALX" Else serie.Label = "#PERCENT{P0}"

                    ' For the two year-only statistics the X value is formatted with the yyyy
                    ' pattern in the legend and tooltip. All other statistics print the X value as
                    ' it is.
                    If Me._StatsType = GamesStatistics.ByYearPurchase Or Me._StatsType = GamesStatistics.ByYearRelease Then
                        serie.LegendText = "#VALX{yyyy}  (#PERCENT)"
                        serie.LabelToolTip = "#VALX{yyyy}  (#PERCENT)"
                    Else
                        serie.LegendText = "#VALX  (#PERCENT)"
                        serie.LabelToolTip = "#VALX  (#PERCENT)"
                    End If


                    serie.MarkerStyle = MarkerStyle.None
                    serie.MarkerSize = 3
                    serie.BorderWidth = 1
                    serie.BorderColor = Color.FromArgb(255, 192, 192, 192)
                    ' Outside labels rely on the smart labels being allowed outside the plot area,
                    ' which OnGlobalPaletteChanged sets for every series.
                    serie("PieLabelStyle") = "Outside"
                    serie("PieDrawingStyle") = "Concave"

                    Me.Chart().ChartAreas(0).AxisX.IsMarginVisible = True

                    ' When the option is on, slices below 5 percent of the total are merged into
                    ' one grey slice. With a total of 100, a slice of 4 is collected and a slice
                    ' of 6 stays on its own.
                    If Options.Instance.ChartCollectedSlice = True Then
                        serie("CollectedThreshold") = "5"
                        serie("CollectedThresholdUsePercent") = "true"
                        serie("CollectedLabel") = LangManager.Instance.GetString("PieSliceOther") & "  (#PERCENT)"
                        serie("CollectedLegendText") = LangManager.Instance.GetString("PieSliceOther") & "  (#PERCENT)"
                        serie("CollectedColor") = "Gray"
                        serie("CollectedToolTip") = LangManager.Instance.GetString("PieSliceOther")
                    End If
                ' Radar uses the same settings as column and bar.
                Case DataVisualization.Charting.SeriesChartType.Radar
                    Chart1.ChartAreas(0).AxisX.IsInterlaced = False
                    Chart1.ChartAreas(0).AxisY.IsInterlaced = True
                    serie.Label = ""
                    serie.LegendText = ""
                    serie.MarkerStyle = MarkerStyle.None
                    serie.MarkerSize = 3
                    serie.BorderWidth = 1
                    serie.BorderColor = Color.FromArgb(180, 26, 59, 105)
                    Me.Chart().ChartAreas(0).AxisX.IsMarginVisible = True
                ' Lines draw thicker borders with large circle markers and no X-axis margin, so
                ' the first and last points touch the plot edges.
                Case DataVisualization.Charting.SeriesChartType.Line
                    Chart1.ChartAreas(0).AxisX.IsInterlaced = False
                    Chart1.ChartAreas(0).AxisY.IsInterlaced = True
                    serie.Label = ""
                    serie.LegendText = ""
                    serie.MarkerStyle = MarkerStyle.Circle
                    serie.MarkerSize = 10
                    serie.BorderWidth = 3
                    serie.BorderColor = Color.FromArgb(180, 26, 59, 105)
                    Me.Chart().ChartAreas(0).AxisX.IsMarginVisible = False
                ' Stacked area removes the X-axis margin like Line but keeps thin borders and no
                ' markers.
                Case DataVisualization.Charting.SeriesChartType.StackedArea
                    Chart1.ChartAreas(0).AxisX.IsInterlaced = False
                    Chart1.ChartAreas(0).AxisY.IsInterlaced = True
                    serie.Label = ""
                    serie.LegendText = ""

                    serie.MarkerStyle = MarkerStyle.None
                    serie.MarkerSize = 3
                    serie.BorderWidth = 1
                    serie.BorderColor = Color.FromArgb(180, 26, 59, 105)
                    Me.Chart().ChartAreas(0).AxisX.IsMarginVisible = False
            End Select
        Next

        ' Must run after the type change, because the label colour and chart-area background
        ' chosen there depend on _ChartType.
        OnGlobalPaletteChanged(Me, System.EventArgs.Empty)
    End Sub


#Region "=== Chart Type ==="
    ''' <summary>
    ''' Every chart-type button handler only sets _ChartType, updates the checked buttons and
    ''' restyles the existing series, without reloading data. The buttons that are disabled for the
    ''' current statistic are what keep the choice within the allowed types.
    ''' </summary>
    Private Sub BtnSpecChartHistogram_Click(sender As Object, e As EventArgs) Handles BtnSpecChartHistogram.Click
        Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Column
        Me.UpdateCheckedBtnSpecsChartType()
        Me.CustomizeChart()
    End Sub

    Private Sub BtnSpecChartLine_Click(sender As Object, e As EventArgs) Handles BtnSpecChartLine.Click
        Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Me.UpdateCheckedBtnSpecsChartType()
        Me.CustomizeChart()
    End Sub

    Private Sub BtnSpecChartRadar_Click(sender As Object, e As EventArgs) Handles BtnSpecChartRadar.Click
        Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar
        Me.UpdateCheckedBtnSpecsChartType()
        Me.CustomizeChart()
    End Sub


    Private Sub BtnSpecChartPie_Click(sender As Object, e As EventArgs) Handles BtnSpecChartPie.Click
        Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie
        Me.UpdateCheckedBtnSpecsChartType()
        Me.CustomizeChart()
    End Sub

    Private Sub BtnSpecChartDonut_Click(sender As Object, e As EventArgs) Handles BtnSpecChartDoughnut.Click
        Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut
        Me.UpdateCheckedBtnSpecsChartType()
        Me.CustomizeChart()
    End Sub

    Private Sub BtnSpecArea_Click(sender As Object, e As EventArgs) Handles BtnSpecChartStackedArea.Click
        Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea
        Me.UpdateCheckedBtnSpecsChartType()
        Me.CustomizeChart()
    End Sub

    Private Sub BtnSpectChartBar_Click(sender As Object, e As EventArgs) Handles BtnSpectChartBar.Click
        Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar
        Me.UpdateCheckedBtnSpecsChartType()
        Me.CustomizeChart()
    End Sub

    ''' <summary>
    ''' Exactly one button is checked when _ChartType is one of the seven types the toolbar offers.
    ''' Any other type leaves all of them unchecked.
    ''' </summary>
    Private Sub UpdateCheckedBtnSpecsChartType()
        Me.BtnSpecChartPie.Checked = If(Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Pie, ButtonCheckState.Checked, ButtonCheckState.Unchecked)
        Me.BtnSpecChartDoughnut.Checked = If(Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Doughnut, ButtonCheckState.Checked, ButtonCheckState.Unchecked)
        Me.BtnSpecChartStackedArea.Checked = If(Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.StackedArea, ButtonCheckState.Checked, ButtonCheckState.Unchecked)
        Me.BtnSpecChartHistogram.Checked = If(Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Column, ButtonCheckState.Checked, ButtonCheckState.Unchecked)
        Me.BtnSpecChartLine.Checked = If(Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Line, ButtonCheckState.Checked, ButtonCheckState.Unchecked)
        Me.BtnSpecChartRadar.Checked = If(Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Radar, ButtonCheckState.Checked, ButtonCheckState.Unchecked)
        Me.BtnSpectChartBar.Checked = If(Me._ChartType = Windows.Forms.DataVisualization.Charting.SeriesChartType.Bar, ButtonCheckState.Checked, ButtonCheckState.Unchecked)
    End Sub

#End Region

#Region "=== Options Palette ==="
    ''' <summary>
    ''' Reapplies every theme-dependent colour from the current global Krypton palette, and sets
    ''' some fixed greys and blacks that do not depend on the theme. It is called on load, at the
    ''' end of CustomizeChart and on every global palette change, so it must not reload data.
    ''' </summary>
    Private Sub OnGlobalPaletteChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' Rebuilds the custom series colours for the current global palette mode each time, so a
        ' theme change also recolours series that use the chart palette.
        Dim newManager As New ComponentFactory.Krypton.Toolkit.KryptonManager
        Dim palette As PaletteModeManager = newManager.GlobalPaletteMode
        Chart1.PaletteCustomColors = JDHSoftware.Krypton.Toolkit.KryptonChart.KryptonChartPalette.GetColors(palette)
        ' Titles and legends take their text colours from the palette's label and item styles, so
        ' they stay readable on dark and light themes.
        For Each title As Title In Chart1.Titles
            title.ForeColor = KryptonManager.CurrentGlobalPalette.GetContentShortTextColor1(PaletteContentStyle.LabelNormalPanel, PaletteState.Normal)
        Next

        For Each legend As Legend In Chart1.Legends
            legend.ForeColor = KryptonManager.CurrentGlobalPalette.GetContentShortTextColor1(PaletteContentStyle.InputControlItemText, PaletteState.Normal)
            legend.BackColor = KryptonManager.CurrentGlobalPalette.GetBackColor1(PaletteBackStyle.GridBackgroundSheet, PaletteState.Normal)
        Next

        For Each s As Series In Chart1.Series
            ' Yes lets smart labels move outside the plot area, which pie labels set to
            ' Outside need.
            s.SmartLabelStyle.AllowOutsidePlotArea = LabelOutsidePlotAreaStyle.Yes 'true en enum
            ' A single series is coloured from the palette's pressed-button background. With
            ' several series the colours come from PaletteCustomColors instead.
            If Chart1.Series.Count <= 1 Then s.Color = KryptonManager.CurrentGlobalPalette.GetBackColor1(PaletteBackStyle.ButtonButtonCheckedPressed, PaletteState.Normal)

            ' Pie, doughnut and radar use the theme text colour for labels and the theme grid
            ' background for the chart area. The other types keep black labels on a fixed light
            ' background.
            If _ChartType = DataVisualization.Charting.SeriesChartType.Pie Or _ChartType = DataVisualization.Charting.SeriesChartType.Doughnut Or _ChartType = DataVisualization.Charting.SeriesChartType.Radar Then

                s.LabelForeColor = KryptonManager.CurrentGlobalPalette.GetContentShortTextColor1(PaletteContentStyle.InputControlItemText, PaletteState.Normal)
            Else
                s.LabelForeColor = Color.Black
            End If

        Next
        ' Grid, tick and interlace colours are fixed light greys, while axis lines and axis labels
        ' follow the theme text colour.
        For Each ca As ChartArea In Chart1.ChartAreas
            ca.AxisX.MajorGrid.LineColor = Color.FromArgb(255, 223, 223, 223)
            ca.AxisY.MajorGrid.LineColor = Color.FromArgb(255, 223, 223, 223)

            ca.AxisX.LineColor = KryptonManager.CurrentGlobalPalette.GetContentShortTextColor1(PaletteContentStyle.InputControlItemText, PaletteState.Normal)
            ca.AxisY.LineColor = KryptonManager.CurrentGlobalPalette.GetContentShortTextColor1(PaletteContentStyle.InputControlItemText, PaletteState.Normal)
            ca.AxisX.MajorTickMark.LineColor = Color.FromArgb(255, 148, 148, 148)
            ca.AxisY.MajorTickMark.LineColor = Color.FromArgb(255, 148, 148, 148)
            ca.AxisX.MinorTickMark.LineColor = Color.FromArgb(255, 148, 148, 148)
            ca.AxisY.MinorTickMark.LineColor = Color.FromArgb(255, 148, 148, 148)

            ca.AxisX.LabelStyle.ForeColor = KryptonManager.CurrentGlobalPalette.GetContentShortTextColor1(PaletteContentStyle.InputControlItemText, PaletteState.Normal)
            ca.AxisY.LabelStyle.ForeColor = KryptonManager.CurrentGlobalPalette.GetContentShortTextColor1(PaletteContentStyle.InputControlItemText, PaletteState.Normal)

            ca.AxisX.TitleForeColor = Color.FromArgb(255, 50, 50, 50)
            ca.AxisY.TitleForeColor = Color.FromArgb(255, 50, 50, 50)

            ca.AxisX.InterlacedColor = Color.FromArgb(255, 243, 243, 243)
            ca.AxisY.InterlacedColor = Color.FromArgb(255, 243, 243, 243)

            If _ChartType = DataVisualization.Charting.SeriesChartType.Pie Or _ChartType = DataVisualization.Charting.SeriesChartType.Doughnut Or _ChartType = DataVisualization.Charting.SeriesChartType.Radar Then
                ca.BackColor = KryptonManager.CurrentGlobalPalette.GetBackColor1(PaletteBackStyle.GridBackgroundSheet, PaletteState.Normal)
            Else
                ca.BackColor = Color.FromArgb(247, 249, 246)
            End If
        Next
    End Sub
    ''' <summary>
    ''' The handler reads the button state after the click. If Numbers is now checked, Alphabetic is
    ''' unchecked, and if it is unchecked, Alphabetic is checked, so one of the two is always
    ''' active. The new order is then applied without reloading the data.
    ''' </summary>
    Private Sub BtnSpecSortByNumbers_Click(sender As Object, e As EventArgs) Handles BtnSpecSortByNumbers.Click
        If Me.BtnSpecSortByNumbers.Checked = ButtonCheckState.Checked Then Me.BtnSpecSortByAlphabetic.Checked = ButtonCheckState.Unchecked Else Me.BtnSpecSortByAlphabetic.Checked = ButtonCheckState.Checked
        Me.OrderByChart()
    End Sub

    ''' <summary>
    ''' Mirror of the numeric handler: the other button always takes the opposite state of this one
    ''' before the points are re-sorted.
    ''' </summary>
    Private Sub BtnSpecSortByAlphabetic_Click(sender As Object, e As EventArgs) Handles BtnSpecSortByAlphabetic.Click
        If Me.BtnSpecSortByAlphabetic.Checked = ButtonCheckState.Checked Then Me.BtnSpecSortByNumbers.Checked = ButtonCheckState.Unchecked Else Me.BtnSpecSortByNumbers.Checked = ButtonCheckState.Checked
        Me.OrderByChart()
    End Sub

    ''' <summary>
    ''' Sorts only the first series, and only when at least one series exists. The stacked
    ''' year-and-platform and money-per-year statistics, and any statistic not listed, keep the
    ''' point order that DataManager produced.
    ''' </summary>
    Private Sub OrderByChart()
        If Chart1.Series.Count > 0 Then
            Select Case Me._StatsType
                Case GamesStatistics.ByYearReleaseAndPlatformCumulative
                Case GamesStatistics.ByYearPurchaseAndPlatform
                Case GamesStatistics.ByYearPurchaseAndPlatformCumulative
                Case GamesStatistics.MoneySpentPerYear
                ' For category statistics, numeric sort orders Y values from largest to smallest,
                ' so values 3, 10, 7 become 10, 7, 3. Otherwise points are ordered by their axis
                ' label text in ascending order.
                Case GamesStatistics.ByPlatform, GamesStatistics.ByGenre, GamesStatistics.ByTag, GamesStatistics.ByStore, GamesStatistics.ByESD, GamesStatistics.MoneySpentPerPlatform, GamesStatistics.PricePerHourPerPlatform, GamesStatistics.ByFormat, GamesStatistics.ByFormatType, GamesStatistics.TimePlayedPerPlatform
                    If Me.BtnSpecSortByNumbers.Checked = ButtonCheckState.Checked Then
                        Chart1.Series(0).Sort(PointSortOrder.Descending, "Y")
                    Else
                        Chart1.Series(0).Sort(PointSortOrder.Ascending, "AxisLabel")
                    End If
                ' Year statistics always sort by X ascending, whatever the sort buttons show. This
                ' matches UpdateEnabledBtnSpecsChartSort disabling those buttons.
                Case GamesStatistics.ByYearRelease, GamesStatistics.ByYearReleaseAndPlatform, GamesStatistics.ByYearPurchase
                    Chart1.Series(0).Sort(PointSortOrder.Ascending, "X")
                ' Status uses the same numeric sort. Its non-numeric order comes from
                ' CustomStatsStatusComparer through the chart's data manipulator rather than from
                ' label text.
                Case GamesStatistics.ByStatus
                    If Me.BtnSpecSortByNumbers.Checked = ButtonCheckState.Checked Then
                        Chart1.Series(0).Sort(PointSortOrder.Descending, "Y")
                    Else
                        Chart1.DataManipulator.Sort(New CustomStatsStatusComparer, Chart1.Series(0))
                    End If
            End Select
        End If
    End Sub
#End Region
#Region "=== Options Series ==="
    ''' <summary>
    ''' Flips the clicked item's check and shows or hides the series whose name equals the item
    ''' text. The hidden state lasts only until the next LoadDataChart, which rebuilds the menu with
    ''' every item checked.
    ''' </summary>
    Private Sub OnSerieSelectionClick(sender As Object, e As EventArgs)
        Dim kcm As KryptonContextMenuItem = CType(sender, KryptonContextMenuItem)
        kcm.Checked = Not kcm.Checked
        ' Series are looked up by name, so this depends on each menu item's text still matching a
        ' series in Chart1.
        Me.Chart1.Series(kcm.Text).Enabled = kcm.Checked

    End Sub
    ''' <summary>
    ''' Toggles value labels on all series in place without reloading. The pie label format chosen
    ''' from this option in CustomizeChart is refreshed only when CustomizeChart next runs.
    ''' </summary>
    Private Sub KCtxStatsOptionsShowValues_Click(sender As Object, e As EventArgs) Handles KCtxStatsOptionsShowValues.Click
        Me.KCtxStatsOptionsShowValues.Checked = Not Me.KCtxStatsOptionsShowValues.Checked
        For Each serie As Series In Chart1.Series
            serie.IsValueShownAsLabel = Me.KCtxStatsOptionsShowValues.Checked
        Next
        ' Forces a repaint so the label change shows at once.
        Chart1.Invalidate()
    End Sub

#End Region

#Region "=== Options Number ==="
    Public Sub CheckAccordingElementsNumber(ByVal i As Integer)
    End Sub

    ''' <summary>
    ''' The element-count handlers pass the count they stand for, with -1 for "All", and then reload
    ''' the data so the DataManager calls run again with ElementsNumber.
    ''' </summary>
    Private Sub KCtxStatsOptionsNumber5_Click(sender As Object, e As EventArgs) Handles KCtxStatsOptionsNumber5.Click
        Me.CheckAccordingElementsNumber(5)
        Me.LoadDataChart()
    End Sub
    Private Sub KCtxStatsOptionsNumber10_Click(sender As Object, e As EventArgs) Handles KCtxStatsOptionsNumber10.Click
        Me.CheckAccordingElementsNumber(10)
        Me.LoadDataChart()
    End Sub
    Private Sub KCtxStatsOptionsNumber15_Click(sender As Object, e As EventArgs) Handles KCtxStatsOptionsNumber15.Click
        Me.CheckAccordingElementsNumber(15)
        Me.LoadDataChart()
    End Sub
    Private Sub KCtxStatsOptionsNumberAll_Click(sender As Object, e As EventArgs) Handles KCtxStatsOptionsNumberAll.Click
        Me.CheckAccordingElementsNumber(-1)
        Me.LoadDataChart()
    End Sub

#End Region

#Region "=== Context Menu Picture ==="
    ''' <summary>
    ''' Saves the chart as it is currently drawn, including hidden series, the sort order and the
    ''' highlight styles, to a PNG file the user picks. The success message appears only when the
    ''' dialog returns OK, and the Using block disposes the dialog in every case.
    ''' </summary>
    Private Sub KCtxItemChartSavePicture_Click(sender As Object, e As EventArgs) Handles KCtxItemChartSavePicture.Click
        Using sfd As New SaveFileDialog()
            sfd.Filter = "PNG Image|*.png"
            sfd.Title = LangManager.Instance.GetString("SaveAsPicture")
            If sfd.ShowDialog() = DialogResult.OK Then
                Me.Chart1.SaveImage(sfd.FileName, ChartImageFormat.Png)
                KryptonMessageBox.Show(LangManager.Instance.GetString("SaveAsPictureSuccessText"), LangManager.Instance.GetString("Success"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Using
    End Sub

#End Region
    ''' <summary>
    ''' A right click anywhere on the chart opens the chart context menu, anchored to the chart
    ''' control.
    ''' </summary>
    Private Sub Chart1_MouseClick(sender As Object, e As MouseEventArgs) Handles Chart1.MouseClick
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Me.KCtxMenuChart.Show(Me.Chart1)
        End If
    End Sub

    ''' <summary>
    ''' Hit-tests the pressed point on the chart. When a data point or a legend item is hit, it
    ''' clears CustomProperties on every point of the first series, which also removes any other
    ''' custom properties those points carry.
    ''' </summary>
    Private Sub Chart1_MouseDown(sender As Object, e As MouseEventArgs) Handles Chart1.MouseDown
        Dim ht As HitTestResult = Chart1.HitTest(e.X, e.Y)
        ' PointIndex is -1 when the mouse is not over a point or legend entry, so clicks on empty
        ' areas change nothing.
        If Not ht.PointIndex = -1 Then
            Dim exploded As Boolean = Chart1.Series(0).Points(ht.PointIndex).CustomProperties = "Exploded=true"
            For Each point As DataPoint In Chart1.Series(0).Points
                point.CustomProperties = ""
            Next
            If Not exploded Then
                ' Data points and legend items are handled the same way. The index refers to the
                ' first series, because only that series is checked and changed.
                If ht.ChartElementType = ChartElementType.DataPoint Then
                    Chart1.Series(0).Points(ht.PointIndex).CustomProperties = "Exploded = true"
                End If
                If ht.ChartElementType = ChartElementType.LegendItem Then
                    Chart1.Series(0).Points(ht.PointIndex).CustomProperties = "Exploded = true"
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Highlights the point under the cursor in the first series. Every point is reset to the plain
    ''' style on each move first, so at most one point carries the hatch and the thicker border.
    ''' </summary>
    Private Sub Chart1_MouseMove(sender As Object, e As MouseEventArgs) Handles Chart1.MouseMove
        Dim ht As HitTestResult = Chart1.HitTest(e.X, e.Y)
        ' The reset and the highlight both need a first series, so an empty chart is skipped.
        If Chart1.Series.Count > 0 Then
            For Each p As DataPoint In Chart1.Series(0).Points
                p.BackSecondaryColor = Color.Black
                p.BackHatchStyle = ChartHatchStyle.None
                p.BorderWidth = 1
            Next
            ' A legend item hit returns the index of the point it stands for, so hovering over the
            ' legend highlights the matching slice or bar.
            If Not ht.PointIndex = -1 Then
                If ht.ChartElementType = ChartElementType.DataPoint OrElse ht.ChartElementType = ChartElementType.LegendItem Then
                    Dim p As DataPoint = Chart1.Series(0).Points(ht.PointIndex)
                    p.BackSecondaryColor = Color.White
                    p.BackHatchStyle = ChartHatchStyle.Percent25
                    p.BorderWidth = 2
                End If
            End If
        End If
    End Sub


End Class
