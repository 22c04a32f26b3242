<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCGameStatistics
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCGameStatistics))
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Title1 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Me.KryptonPanel1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.KryptonHeader1 = New ComponentFactory.Krypton.Toolkit.KryptonHeader()
        Me.BtnSpecSortByAlphabetic = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.BtnSpecSortByNumbers = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.BtnOptions = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.KCtxMenuStatsOptions = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KryptonContextMenuItems2 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxStatsOptionsShowValues = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsOptionsSeries = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsOptionsSeriesItems = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxStatsOptionsNumber = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsOptionsNumberItems = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxStatsOptionsNumber5 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsOptionsNumber10 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsOptionsNumber15 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsOptionsNumberAll = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.BtnSpecType = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.KCtxMenuStatsType = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KryptonContextMenuItems1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxStatsTypePlatform = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsTypeRelYear = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsTypeRelYearAndPlatform = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsTypeRelYearAndPlatformCumul = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsTypePurYear = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsTypePurYearAndPlatform = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsTypePurYearAndPlatformCumul = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsTypeStore = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsTypeStatus = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsTypeGenre = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsTypeTag = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsTypeESD = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsTypeMoneyPerYear = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsTypeMoneyPerPlatform = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsTypePricePerHourPerPlatform = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsTypeTimePlayedPerPlatform = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsTypeGamesByFormat = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxStatsTypeGamesByFormatType = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.BtnSpecChartPie = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.BtnSpecChartDoughnut = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.BtnSpecChartStackedArea = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.BtnSpecChartHistogram = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.BtnSpectChartBar = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.BtnSpecChartLine = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.BtnSpecChartRadar = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.KryptonContextMenuItem5 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxItemChartSavePicture = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxMenuChart = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KryptonContextMenuItems3 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel1.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'KryptonPanel1
        '
        Me.KryptonPanel1.Controls.Add(Me.Chart1)
        Me.KryptonPanel1.Controls.Add(Me.KryptonHeader1)
        resources.ApplyResources(Me.KryptonPanel1, "KryptonPanel1")
        Me.KryptonPanel1.Name = "KryptonPanel1"
        '
        'Chart1
        '
        Me.Chart1.BackColor = System.Drawing.Color.Transparent
        Me.Chart1.BorderlineColor = System.Drawing.Color.Transparent
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        resources.ApplyResources(Me.Chart1, "Chart1")
        Legend1.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend1.IsEquallySpacedItems = True
        Legend1.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.None
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.Chart1.Series.Add(Series1)
        Title1.Font = New System.Drawing.Font("Segoe UI Semilight", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Title1.Name = "Title1"
        Title1.Text = "Title"
        Me.Chart1.Titles.Add(Title1)
        '
        'KryptonHeader1
        '
        Me.KryptonHeader1.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.BtnSpecSortByAlphabetic, Me.BtnSpecSortByNumbers, Me.BtnOptions, Me.BtnSpecType, Me.BtnSpecChartPie, Me.BtnSpecChartDoughnut, Me.BtnSpecChartStackedArea, Me.BtnSpecChartHistogram, Me.BtnSpectChartBar, Me.BtnSpecChartLine, Me.BtnSpecChartRadar})
        resources.ApplyResources(Me.KryptonHeader1, "KryptonHeader1")
        Me.KryptonHeader1.HeaderStyle = ComponentFactory.Krypton.Toolkit.HeaderStyle.Primary
        Me.KryptonHeader1.Name = "KryptonHeader1"
        Me.KryptonHeader1.StateCommon.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom
        Me.KryptonHeader1.StateCommon.Border.ImageStyle = ComponentFactory.Krypton.Toolkit.PaletteImageStyle.Inherit
        Me.KryptonHeader1.ToolTipValues.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.Alert
        Me.KryptonHeader1.Values.Description = resources.GetString("KryptonHeader1.Values.Description")
        Me.KryptonHeader1.Values.Heading = resources.GetString("KryptonHeader1.Values.Heading")
        Me.KryptonHeader1.Values.Image = CType(resources.GetObject("KryptonHeader1.Values.Image"), System.Drawing.Image)
        '
        'BtnSpecSortByAlphabetic
        '
        resources.ApplyResources(Me.BtnSpecSortByAlphabetic, "BtnSpecSortByAlphabetic")
        Me.BtnSpecSortByAlphabetic.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.BtnSpecSortByAlphabetic.UniqueName = "84FCF4EADAFD428A4FA6FEABE47B6DDE"
        '
        'BtnSpecSortByNumbers
        '
        resources.ApplyResources(Me.BtnSpecSortByNumbers, "BtnSpecSortByNumbers")
        Me.BtnSpecSortByNumbers.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.BtnSpecSortByNumbers.UniqueName = "1002EAD7423B41CC18AACE54476A558A"
        '
        'BtnOptions
        '
        resources.ApplyResources(Me.BtnOptions, "BtnOptions")
        Me.BtnOptions.KryptonContextMenu = Me.KCtxMenuStatsOptions
        Me.BtnOptions.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.BtnOptions.UniqueName = "6F29FCF4C5524FC45A84467BA28554F6"
        '
        'KCtxMenuStatsOptions
        '
        Me.KCtxMenuStatsOptions.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItems2})
        '
        'KryptonContextMenuItems2
        '
        Me.KryptonContextMenuItems2.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxStatsOptionsShowValues, Me.KCtxStatsOptionsSeries, Me.KCtxStatsOptionsNumber})
        '
        'KCtxStatsOptionsShowValues
        '
        resources.ApplyResources(Me.KCtxStatsOptionsShowValues, "KCtxStatsOptionsShowValues")
        '
        'KCtxStatsOptionsSeries
        '
        resources.ApplyResources(Me.KCtxStatsOptionsSeries, "KCtxStatsOptionsSeries")
        Me.KCtxStatsOptionsSeries.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxStatsOptionsSeriesItems})
        '
        'KCtxStatsOptionsNumber
        '
        resources.ApplyResources(Me.KCtxStatsOptionsNumber, "KCtxStatsOptionsNumber")
        Me.KCtxStatsOptionsNumber.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxStatsOptionsNumberItems})
        Me.KCtxStatsOptionsNumber.Visible = False
        '
        'KCtxStatsOptionsNumberItems
        '
        Me.KCtxStatsOptionsNumberItems.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxStatsOptionsNumber5, Me.KCtxStatsOptionsNumber10, Me.KCtxStatsOptionsNumber15, Me.KCtxStatsOptionsNumberAll})
        '
        'KCtxStatsOptionsNumber5
        '
        Me.KCtxStatsOptionsNumber5.CheckOnClick = True
        resources.ApplyResources(Me.KCtxStatsOptionsNumber5, "KCtxStatsOptionsNumber5")
        '
        'KCtxStatsOptionsNumber10
        '
        Me.KCtxStatsOptionsNumber10.CheckOnClick = True
        resources.ApplyResources(Me.KCtxStatsOptionsNumber10, "KCtxStatsOptionsNumber10")
        '
        'KCtxStatsOptionsNumber15
        '
        Me.KCtxStatsOptionsNumber15.CheckOnClick = True
        resources.ApplyResources(Me.KCtxStatsOptionsNumber15, "KCtxStatsOptionsNumber15")
        '
        'KCtxStatsOptionsNumberAll
        '
        Me.KCtxStatsOptionsNumberAll.CheckOnClick = True
        resources.ApplyResources(Me.KCtxStatsOptionsNumberAll, "KCtxStatsOptionsNumberAll")
        '
        'BtnSpecType
        '
        resources.ApplyResources(Me.BtnSpecType, "BtnSpecType")
        Me.BtnSpecType.KryptonContextMenu = Me.KCtxMenuStatsType
        Me.BtnSpecType.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.BtnSpecType.UniqueName = "904994C8EBF5410F50A7833C6665CCE2"
        '
        'KCtxMenuStatsType
        '
        Me.KCtxMenuStatsType.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItems1})
        '
        'KryptonContextMenuItems1
        '
        Me.KryptonContextMenuItems1.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxStatsTypePlatform, Me.KCtxStatsTypeRelYear, Me.KCtxStatsTypeRelYearAndPlatform, Me.KCtxStatsTypeRelYearAndPlatformCumul, Me.KCtxStatsTypePurYear, Me.KCtxStatsTypePurYearAndPlatform, Me.KCtxStatsTypePurYearAndPlatformCumul, Me.KCtxStatsTypeStore, Me.KCtxStatsTypeStatus, Me.KCtxStatsTypeGenre, Me.KCtxStatsTypeTag, Me.KCtxStatsTypeESD, Me.KCtxStatsTypeMoneyPerYear, Me.KCtxStatsTypeMoneyPerPlatform, Me.KCtxStatsTypePricePerHourPerPlatform, Me.KCtxStatsTypeTimePlayedPerPlatform, Me.KCtxStatsTypeGamesByFormat, Me.KCtxStatsTypeGamesByFormatType})
        '
        'KCtxStatsTypePlatform
        '
        Me.KCtxStatsTypePlatform.Tag = "EnumStatistics.ByPlatform"
        resources.ApplyResources(Me.KCtxStatsTypePlatform, "KCtxStatsTypePlatform")
        '
        'KCtxStatsTypeRelYear
        '
        resources.ApplyResources(Me.KCtxStatsTypeRelYear, "KCtxStatsTypeRelYear")
        '
        'KCtxStatsTypeRelYearAndPlatform
        '
        resources.ApplyResources(Me.KCtxStatsTypeRelYearAndPlatform, "KCtxStatsTypeRelYearAndPlatform")
        '
        'KCtxStatsTypeRelYearAndPlatformCumul
        '
        resources.ApplyResources(Me.KCtxStatsTypeRelYearAndPlatformCumul, "KCtxStatsTypeRelYearAndPlatformCumul")
        '
        'KCtxStatsTypePurYear
        '
        resources.ApplyResources(Me.KCtxStatsTypePurYear, "KCtxStatsTypePurYear")
        '
        'KCtxStatsTypePurYearAndPlatform
        '
        resources.ApplyResources(Me.KCtxStatsTypePurYearAndPlatform, "KCtxStatsTypePurYearAndPlatform")
        '
        'KCtxStatsTypePurYearAndPlatformCumul
        '
        resources.ApplyResources(Me.KCtxStatsTypePurYearAndPlatformCumul, "KCtxStatsTypePurYearAndPlatformCumul")
        '
        'KCtxStatsTypeStore
        '
        resources.ApplyResources(Me.KCtxStatsTypeStore, "KCtxStatsTypeStore")
        '
        'KCtxStatsTypeStatus
        '
        resources.ApplyResources(Me.KCtxStatsTypeStatus, "KCtxStatsTypeStatus")
        '
        'KCtxStatsTypeGenre
        '
        resources.ApplyResources(Me.KCtxStatsTypeGenre, "KCtxStatsTypeGenre")
        '
        'KCtxStatsTypeTag
        '
        resources.ApplyResources(Me.KCtxStatsTypeTag, "KCtxStatsTypeTag")
        '
        'KCtxStatsTypeESD
        '
        resources.ApplyResources(Me.KCtxStatsTypeESD, "KCtxStatsTypeESD")
        '
        'KCtxStatsTypeMoneyPerYear
        '
        resources.ApplyResources(Me.KCtxStatsTypeMoneyPerYear, "KCtxStatsTypeMoneyPerYear")
        '
        'KCtxStatsTypeMoneyPerPlatform
        '
        resources.ApplyResources(Me.KCtxStatsTypeMoneyPerPlatform, "KCtxStatsTypeMoneyPerPlatform")
        '
        'KCtxStatsTypePricePerHourPerPlatform
        '
        resources.ApplyResources(Me.KCtxStatsTypePricePerHourPerPlatform, "KCtxStatsTypePricePerHourPerPlatform")
        '
        'KCtxStatsTypeTimePlayedPerPlatform
        '
        resources.ApplyResources(Me.KCtxStatsTypeTimePlayedPerPlatform, "KCtxStatsTypeTimePlayedPerPlatform")
        '
        'KCtxStatsTypeGamesByFormat
        '
        resources.ApplyResources(Me.KCtxStatsTypeGamesByFormat, "KCtxStatsTypeGamesByFormat")
        '
        'KCtxStatsTypeGamesByFormatType
        '
        resources.ApplyResources(Me.KCtxStatsTypeGamesByFormatType, "KCtxStatsTypeGamesByFormatType")
        '
        'BtnSpecChartPie
        '
        resources.ApplyResources(Me.BtnSpecChartPie, "BtnSpecChartPie")
        Me.BtnSpecChartPie.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.BtnSpecChartPie.UniqueName = "1E81F5CC7580421075A0CCC8C999E2BA"
        '
        'BtnSpecChartDoughnut
        '
        resources.ApplyResources(Me.BtnSpecChartDoughnut, "BtnSpecChartDoughnut")
        Me.BtnSpecChartDoughnut.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.BtnSpecChartDoughnut.UniqueName = "DA7D22CE4B844306E69B2D1A94BCAA91"
        '
        'BtnSpecChartStackedArea
        '
        resources.ApplyResources(Me.BtnSpecChartStackedArea, "BtnSpecChartStackedArea")
        Me.BtnSpecChartStackedArea.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.BtnSpecChartStackedArea.UniqueName = "0B20069470FE48CA319A2B02397B66F5"
        '
        'BtnSpecChartHistogram
        '
        resources.ApplyResources(Me.BtnSpecChartHistogram, "BtnSpecChartHistogram")
        Me.BtnSpecChartHistogram.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.BtnSpecChartHistogram.UniqueName = "BDFDF0DA896E43B18CB3D12D3325DCA3"
        '
        'BtnSpectChartBar
        '
        resources.ApplyResources(Me.BtnSpectChartBar, "BtnSpectChartBar")
        Me.BtnSpectChartBar.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.BtnSpectChartBar.UniqueName = "8F5248D10A974AA59CB4E01D3E7D5DF9"
        '
        'BtnSpecChartLine
        '
        resources.ApplyResources(Me.BtnSpecChartLine, "BtnSpecChartLine")
        Me.BtnSpecChartLine.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.BtnSpecChartLine.UniqueName = "1BF33EACB6BC4C42609EE1E4E00BC3F2"
        '
        'BtnSpecChartRadar
        '
        resources.ApplyResources(Me.BtnSpecChartRadar, "BtnSpecChartRadar")
        Me.BtnSpecChartRadar.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.BtnSpecChartRadar.UniqueName = "10583D22D9CA45121B8C15DF432EA7C1"
        '
        'KryptonContextMenuItem5
        '
        resources.ApplyResources(Me.KryptonContextMenuItem5, "KryptonContextMenuItem5")
        '
        'KCtxItemChartSavePicture
        '
        resources.ApplyResources(Me.KCtxItemChartSavePicture, "KCtxItemChartSavePicture")
        '
        'KCtxMenuChart
        '
        Me.KCtxMenuChart.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItems3})
        '
        'KryptonContextMenuItems3
        '
        Me.KryptonContextMenuItems3.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxItemChartSavePicture})
        '
        'UCGameStatistics
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.KryptonPanel1)
        Me.Name = "UCGameStatistics"
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel1.ResumeLayout(False)
        Me.KryptonPanel1.PerformLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents KryptonPanel1 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents KryptonHeader1 As ComponentFactory.Krypton.Toolkit.KryptonHeader
    Friend WithEvents BtnSpecType As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents BtnSpecChartHistogram As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents BtnSpecChartLine As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents BtnSpecChartPie As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents BtnSpecChartRadar As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents KCtxMenuStatsType As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents KryptonContextMenuItems1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KCtxStatsTypePlatform As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsTypeRelYear As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsTypePurYear As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsTypeStore As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents BtnSpecSortByAlphabetic As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents BtnSpecSortByNumbers As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents BtnSpecChartDoughnut As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents KCtxStatsTypeRelYearAndPlatform As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents BtnSpecChartStackedArea As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents BtnOptions As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents KCtxMenuStatsOptions As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents KryptonContextMenuItems2 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KCtxStatsTypeRelYearAndPlatformCumul As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsTypePurYearAndPlatform As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsTypePurYearAndPlatformCumul As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsOptionsShowValues As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsOptionsSeries As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsOptionsSeriesItems As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KCtxStatsTypeGenre As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsTypeTag As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsOptionsNumber As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsOptionsNumberItems As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KCtxStatsOptionsNumber5 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsOptionsNumber10 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsOptionsNumber15 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsOptionsNumberAll As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonContextMenuItem5 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsTypeStatus As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsTypeESD As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxMenuChart As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents KryptonContextMenuItems3 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KCtxItemChartSavePicture As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsTypeMoneyPerYear As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsTypeMoneyPerPlatform As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsTypePricePerHourPerPlatform As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsTypeTimePlayedPerPlatform As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsTypeGamesByFormat As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxStatsTypeGamesByFormatType As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents BtnSpectChartBar As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
End Class
