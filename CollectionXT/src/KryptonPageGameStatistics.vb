' A navigator page wrapping a UCGameStatistics chart of a chosen chart type and statistic. Both
' constructors run Init. Init names the page from its index, places the control as the only child,
' and subscribes to OnChartDataLoaded. Once data arrives, the captions gain the chart's first
' title.
Imports System.Windows.Forms.DataVisualization.Charting

Public Class KryptonPageGameStatistics
    Inherits ComponentFactory.Krypton.Navigator.KryptonPage

    Public PageIndice As Integer

    ''' <summary>
    ''' Defaults to a pie chart by platform; countStatsPages is only read here.
    ''' </summary>
    Sub New(ByRef countStatsPages As Integer)
        Init(SeriesChartType.Pie, GamesStatistics.ByPlatform, countStatsPages)
    End Sub

    Sub New(type As SeriesChartType, statstype As GamesStatistics, countStatsPages As Integer)
        Init(type, statstype, countStatsPages)
    End Sub

    Private Sub Init(type As SeriesChartType, statstype As GamesStatistics, countStatsPages As Integer)
        PageIndice = countStatsPages

        ImageSmall = My.Resources.chart_pie2
        Text = LangManager.Instance.GetString("KPStatsText")
        TextTitle = LangManager.Instance.GetString("KPStatsText")
        TextDescription = "Gather statistics about your game library"
        ToolTipTitle = LangManager.Instance.GetString("KPStatsText")
        ' The index suffix keeps several statistics pages distinct. For example, index 2 gives
        ' PAGESTATISTICS followed by "_2".
        UniqueName = StaticInfos.PAGESTATISTICS & "_" & PageIndice.ToString
        AutoHiddenSlideSize = New Size(350, 200)

        Dim UCGameStatistics As New UCGameStatistics(type, statstype)
        UCGameStatistics.Dock = DockStyle.Fill
        Controls.Clear()
        Controls.Add(UCGameStatistics)

        AddHandler UCGameStatistics.OnChartDataLoaded, AddressOf ChartDataLoaded
    End Sub

    Public Function Chart() As Chart
        ' Relies on the control added in Init staying at index 0.
        Return CType(Controls.Item(0), UCGameStatistics).Chart()
    End Function

    Public Function UCGameStatistics() As UCGameStatistics
        Return CType(Controls.Item(0), UCGameStatistics)
    End Function

    Public Sub ChartDataLoaded(ByVal sender As UCGameStatistics, ByVal e As EventArgs)
        ' Requires the chart to have at least one title.
        Text = LangManager.Instance.GetString("KPStatsText") & " - " & sender.Chart1.Titles.Item(0).Text
        TextTitle = LangManager.Instance.GetString("KPStatsText") & " - " & sender.Chart1.Titles.Item(0).Text
        TextDescription = "Gather statistics about your game library"
        ToolTipTitle = LangManager.Instance.GetString("KPStatsText")
    End Sub

End Class
