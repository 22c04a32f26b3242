<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UCGameThumbnailsView
    Inherits System.Windows.Forms.UserControl

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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

    'REMARQUE : la procdure suivante est requise par le Concepteur Windows Form
    'Elle peut tre modifie  l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas  l'aide de l'diteur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCGameThumbnailsView))
        Me.KLblDGVNoGames = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ImageListView1 = New Manina.Windows.Forms.ImageListView()
        Me.KryptonPanel1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.KCheckBtnGroupAsc = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton()
        Me.KCheckBtnGroupDesc = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton()
        Me.KCheckBtnSortASC = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton()
        Me.KCheckBtnSortDesc = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton()
        Me.KDropBtnSort = New ComponentFactory.Krypton.Toolkit.KryptonDropButton()
        Me.KryptonContextMenuSort = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KryptonContextMenuHeading1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading()
        Me.KCtxMenuItemsSort = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KDropBtnGroup = New ComponentFactory.Krypton.Toolkit.KryptonDropButton()
        Me.KryptonContextMenuGroup = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KryptonContextMenuHeading2 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading()
        Me.KCtxMenuItemsGroup = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KryptonDropButton1 = New ComponentFactory.Krypton.Toolkit.KryptonDropButton()
        Me.KCtxMnuOptions = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KryptonContextMenuHeading3 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading()
        Me.KryptonContextMenuItems3 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxMnuCustomization = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonContextMenuItems4 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KctxMnuItemMainCover = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxMnuItemAlternativeCover = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonContextMenuItem5 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonContextMenuItems5 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KctxMnuItmPlayTime = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KctxMnuItmPriorityAndPrice = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonButton3 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton2 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonBorderEdge1 = New ComponentFactory.Krypton.Toolkit.KryptonBorderEdge()
        Me.KryptonTrackBar1 = New ComponentFactory.Krypton.Toolkit.KryptonTrackBar()
        Me.KryptonCheckSetSort = New ComponentFactory.Krypton.Toolkit.KryptonCheckSet(Me.components)
        Me.KryptonCheckSetGroup = New ComponentFactory.Krypton.Toolkit.KryptonCheckSet(Me.components)
        Me.KryptonContextMenuItem1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonContextMenuItems1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KryptonContextMenuItem2 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonContextMenuItems2 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KryptonContextMenuItem3 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonContextMenuItem4 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.KryptonCheckSetSort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonCheckSetGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'KLblDGVNoGames
        '
        Me.KLblDGVNoGames.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblDGVNoGames, "KLblDGVNoGames")
        Me.KLblDGVNoGames.Name = "KLblDGVNoGames"
        Me.KLblDGVNoGames.ToolTipValues.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.KLblDGVNoGames.Values.Text = resources.GetString("KLblDGVNoGames.Values.Text")
        '
        'ImageListView1
        '
        Me.ImageListView1.AllowCheckBoxClick = False
        Me.ImageListView1.AllowColumnClick = False
        Me.ImageListView1.AllowColumnResize = False
        Me.ImageListView1.AllowDuplicateFileNames = True
        Me.ImageListView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ImageListView1.CacheLimit = "20"
        Me.ImageListView1.DefaultImage = CType(resources.GetObject("ImageListView1.DefaultImage"), System.Drawing.Image)
        resources.ApplyResources(Me.ImageListView1, "ImageListView1")
        Me.ImageListView1.ErrorImage = CType(resources.GetObject("ImageListView1.ErrorImage"), System.Drawing.Image)
        Me.ImageListView1.GroupColumn = 1
        Me.ImageListView1.IntegralScroll = True
        Me.ImageListView1.Name = "ImageListView1"
        Me.ImageListView1.PersistentCacheDirectory = ""
        Me.ImageListView1.PersistentCacheSize = CType(100, Long)
        Me.ImageListView1.ThumbnailSize = New System.Drawing.Size(171, 241)
        Me.ImageListView1.UseWIC = True
        '
        'KryptonPanel1
        '
        Me.KryptonPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.KryptonPanel1.Controls.Add(Me.KryptonButton3)
        Me.KryptonPanel1.Controls.Add(Me.KryptonButton2)
        Me.KryptonPanel1.Controls.Add(Me.KryptonBorderEdge1)
        Me.KryptonPanel1.Controls.Add(Me.KryptonTrackBar1)
        resources.ApplyResources(Me.KryptonPanel1, "KryptonPanel1")
        Me.KryptonPanel1.Name = "KryptonPanel1"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.Controls.Add(Me.KCheckBtnGroupAsc, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.KCheckBtnGroupDesc, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.KCheckBtnSortASC, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.KCheckBtnSortDesc, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.KDropBtnSort, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.KDropBtnGroup, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.KryptonDropButton1, 6, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'KCheckBtnGroupAsc
        '
        resources.ApplyResources(Me.KCheckBtnGroupAsc, "KCheckBtnGroupAsc")
        Me.KCheckBtnGroupAsc.Checked = True
        Me.KCheckBtnGroupAsc.Name = "KCheckBtnGroupAsc"
        Me.KCheckBtnGroupAsc.ToolTipValues.Description = resources.GetString("KCheckBtnGroupAsc.ToolTipValues.Description")
        Me.KCheckBtnGroupAsc.ToolTipValues.EnableToolTips = True
        Me.KCheckBtnGroupAsc.ToolTipValues.Heading = resources.GetString("KCheckBtnGroupAsc.ToolTipValues.Heading")
        Me.KCheckBtnGroupAsc.ToolTipValues.Image = CType(resources.GetObject("KCheckBtnGroupAsc.ToolTipValues.Image"), System.Drawing.Image)
        Me.KCheckBtnGroupAsc.ToolTipValues.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.KCheckBtnGroupAsc.Values.Image = CType(resources.GetObject("KCheckBtnGroupAsc.Values.Image"), System.Drawing.Image)
        Me.KCheckBtnGroupAsc.Values.Text = resources.GetString("KCheckBtnGroupAsc.Values.Text")
        '
        'KCheckBtnGroupDesc
        '
        resources.ApplyResources(Me.KCheckBtnGroupDesc, "KCheckBtnGroupDesc")
        Me.KCheckBtnGroupDesc.Name = "KCheckBtnGroupDesc"
        Me.KCheckBtnGroupDesc.ToolTipValues.Description = resources.GetString("KCheckBtnGroupDesc.ToolTipValues.Description")
        Me.KCheckBtnGroupDesc.ToolTipValues.EnableToolTips = True
        Me.KCheckBtnGroupDesc.ToolTipValues.Heading = resources.GetString("KCheckBtnGroupDesc.ToolTipValues.Heading")
        Me.KCheckBtnGroupDesc.ToolTipValues.Image = CType(resources.GetObject("KCheckBtnGroupDesc.ToolTipValues.Image"), System.Drawing.Image)
        Me.KCheckBtnGroupDesc.ToolTipValues.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.KCheckBtnGroupDesc.Values.Image = CType(resources.GetObject("KCheckBtnGroupDesc.Values.Image"), System.Drawing.Image)
        Me.KCheckBtnGroupDesc.Values.Text = resources.GetString("KCheckBtnGroupDesc.Values.Text")
        '
        'KCheckBtnSortASC
        '
        resources.ApplyResources(Me.KCheckBtnSortASC, "KCheckBtnSortASC")
        Me.KCheckBtnSortASC.Checked = True
        Me.KCheckBtnSortASC.Name = "KCheckBtnSortASC"
        Me.KCheckBtnSortASC.ToolTipValues.Description = resources.GetString("KCheckBtnSortASC.ToolTipValues.Description")
        Me.KCheckBtnSortASC.ToolTipValues.EnableToolTips = True
        Me.KCheckBtnSortASC.ToolTipValues.Heading = resources.GetString("KCheckBtnSortASC.ToolTipValues.Heading")
        Me.KCheckBtnSortASC.ToolTipValues.Image = CType(resources.GetObject("KCheckBtnSortASC.ToolTipValues.Image"), System.Drawing.Image)
        Me.KCheckBtnSortASC.ToolTipValues.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.KCheckBtnSortASC.Values.Image = CType(resources.GetObject("KCheckBtnSortASC.Values.Image"), System.Drawing.Image)
        Me.KCheckBtnSortASC.Values.Text = resources.GetString("KCheckBtnSortASC.Values.Text")
        '
        'KCheckBtnSortDesc
        '
        resources.ApplyResources(Me.KCheckBtnSortDesc, "KCheckBtnSortDesc")
        Me.KCheckBtnSortDesc.Name = "KCheckBtnSortDesc"
        Me.KCheckBtnSortDesc.ToolTipValues.Description = resources.GetString("KCheckBtnSortDesc.ToolTipValues.Description")
        Me.KCheckBtnSortDesc.ToolTipValues.EnableToolTips = True
        Me.KCheckBtnSortDesc.ToolTipValues.Heading = resources.GetString("KCheckBtnSortDesc.ToolTipValues.Heading")
        Me.KCheckBtnSortDesc.ToolTipValues.Image = CType(resources.GetObject("KCheckBtnSortDesc.ToolTipValues.Image"), System.Drawing.Image)
        Me.KCheckBtnSortDesc.ToolTipValues.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.KCheckBtnSortDesc.Values.Image = CType(resources.GetObject("KCheckBtnSortDesc.Values.Image"), System.Drawing.Image)
        Me.KCheckBtnSortDesc.Values.Text = resources.GetString("KCheckBtnSortDesc.Values.Text")
        '
        'KDropBtnSort
        '
        resources.ApplyResources(Me.KDropBtnSort, "KDropBtnSort")
        Me.KDropBtnSort.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.KDropBtnSort.ButtonStyle = ComponentFactory.Krypton.Toolkit.ButtonStyle.ListItem
        Me.KDropBtnSort.KryptonContextMenu = Me.KryptonContextMenuSort
        Me.KDropBtnSort.Name = "KDropBtnSort"
        Me.KDropBtnSort.Splitter = False
        Me.KDropBtnSort.StateCommon.Content.ShortText.ImageStyle = ComponentFactory.Krypton.Toolkit.PaletteImageStyle.Inherit
        Me.KDropBtnSort.StateCommon.Content.ShortText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.KDropBtnSort.StateCommon.Content.ShortText.Trim = ComponentFactory.Krypton.Toolkit.PaletteTextTrim.Inherit
        Me.KDropBtnSort.ToolTipValues.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.KDropBtnSort.Values.Text = resources.GetString("KDropBtnSort.Values.Text")
        '
        'KryptonContextMenuSort
        '
        Me.KryptonContextMenuSort.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuHeading1, Me.KCtxMenuItemsSort})
        '
        'KryptonContextMenuHeading1
        '
        resources.ApplyResources(Me.KryptonContextMenuHeading1, "KryptonContextMenuHeading1")
        '
        'KCtxMenuItemsSort
        '
        '
        'KDropBtnGroup
        '
        resources.ApplyResources(Me.KDropBtnGroup, "KDropBtnGroup")
        Me.KDropBtnGroup.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.KDropBtnGroup.ButtonStyle = ComponentFactory.Krypton.Toolkit.ButtonStyle.ListItem
        Me.KDropBtnGroup.KryptonContextMenu = Me.KryptonContextMenuGroup
        Me.KDropBtnGroup.Name = "KDropBtnGroup"
        Me.KDropBtnGroup.Splitter = False
        Me.KDropBtnGroup.StateCommon.Content.ShortText.ImageStyle = ComponentFactory.Krypton.Toolkit.PaletteImageStyle.Inherit
        Me.KDropBtnGroup.StateCommon.Content.ShortText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Near
        Me.KDropBtnGroup.StateCommon.Content.ShortText.Trim = ComponentFactory.Krypton.Toolkit.PaletteTextTrim.Inherit
        Me.KDropBtnGroup.ToolTipValues.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.KDropBtnGroup.Values.ExtraText = resources.GetString("KDropBtnGroup.Values.ExtraText")
        Me.KDropBtnGroup.Values.Text = resources.GetString("KDropBtnGroup.Values.Text")
        '
        'KryptonContextMenuGroup
        '
        Me.KryptonContextMenuGroup.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuHeading2, Me.KCtxMenuItemsGroup})
        '
        'KryptonContextMenuHeading2
        '
        resources.ApplyResources(Me.KryptonContextMenuHeading2, "KryptonContextMenuHeading2")
        '
        'KCtxMenuItemsGroup
        '
        '
        'KryptonDropButton1
        '
        resources.ApplyResources(Me.KryptonDropButton1, "KryptonDropButton1")
        Me.KryptonDropButton1.KryptonContextMenu = Me.KCtxMnuOptions
        Me.KryptonDropButton1.Name = "KryptonDropButton1"
        Me.KryptonDropButton1.Splitter = False
        Me.KryptonDropButton1.ToolTipValues.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.KryptonDropButton1.Values.Image = CType(resources.GetObject("KryptonDropButton1.Values.Image"), System.Drawing.Image)
        Me.KryptonDropButton1.Values.Text = resources.GetString("KryptonDropButton1.Values.Text")
        '
        'KCtxMnuOptions
        '
        Me.KCtxMnuOptions.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuHeading3, Me.KryptonContextMenuItems3})
        '
        'KryptonContextMenuHeading3
        '
        resources.ApplyResources(Me.KryptonContextMenuHeading3, "KryptonContextMenuHeading3")
        '
        'KryptonContextMenuItems3
        '
        Me.KryptonContextMenuItems3.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxMnuCustomization, Me.KryptonContextMenuItem5})
        '
        'KCtxMnuCustomization
        '
        Me.KCtxMnuCustomization.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItems4})
        resources.ApplyResources(Me.KCtxMnuCustomization, "KCtxMnuCustomization")
        '
        'KryptonContextMenuItems4
        '
        Me.KryptonContextMenuItems4.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KctxMnuItemMainCover, Me.KCtxMnuItemAlternativeCover})
        '
        'KctxMnuItemMainCover
        '
        Me.KctxMnuItemMainCover.CheckOnClick = True
        resources.ApplyResources(Me.KctxMnuItemMainCover, "KctxMnuItemMainCover")
        '
        'KCtxMnuItemAlternativeCover
        '
        Me.KCtxMnuItemAlternativeCover.CheckOnClick = True
        resources.ApplyResources(Me.KCtxMnuItemAlternativeCover, "KCtxMnuItemAlternativeCover")
        '
        'KryptonContextMenuItem5
        '
        Me.KryptonContextMenuItem5.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItems5})
        resources.ApplyResources(Me.KryptonContextMenuItem5, "KryptonContextMenuItem5")
        '
        'KryptonContextMenuItems5
        '
        Me.KryptonContextMenuItems5.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KctxMnuItmPlayTime, Me.KctxMnuItmPriorityAndPrice})
        '
        'KctxMnuItmPlayTime
        '
        resources.ApplyResources(Me.KctxMnuItmPlayTime, "KctxMnuItmPlayTime")
        '
        'KctxMnuItmPriorityAndPrice
        '
        resources.ApplyResources(Me.KctxMnuItmPriorityAndPrice, "KctxMnuItmPriorityAndPrice")
        '
        'KryptonButton3
        '
        resources.ApplyResources(Me.KryptonButton3, "KryptonButton3")
        Me.KryptonButton3.Name = "KryptonButton3"
        Me.KryptonButton3.ToolTipValues.Description = resources.GetString("KryptonButton3.ToolTipValues.Description")
        Me.KryptonButton3.ToolTipValues.EnableToolTips = True
        Me.KryptonButton3.ToolTipValues.Heading = resources.GetString("KryptonButton3.ToolTipValues.Heading")
        Me.KryptonButton3.ToolTipValues.Image = CType(resources.GetObject("KryptonButton3.ToolTipValues.Image"), System.Drawing.Image)
        Me.KryptonButton3.ToolTipValues.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.KryptonButton3.Values.Image = CType(resources.GetObject("KryptonButton3.Values.Image"), System.Drawing.Image)
        Me.KryptonButton3.Values.Text = resources.GetString("KryptonButton3.Values.Text")
        '
        'KryptonButton2
        '
        resources.ApplyResources(Me.KryptonButton2, "KryptonButton2")
        Me.KryptonButton2.Name = "KryptonButton2"
        Me.KryptonButton2.ToolTipValues.Description = resources.GetString("KryptonButton2.ToolTipValues.Description")
        Me.KryptonButton2.ToolTipValues.EnableToolTips = True
        Me.KryptonButton2.ToolTipValues.Heading = resources.GetString("KryptonButton2.ToolTipValues.Heading")
        Me.KryptonButton2.ToolTipValues.Image = CType(resources.GetObject("KryptonButton2.ToolTipValues.Image"), System.Drawing.Image)
        Me.KryptonButton2.ToolTipValues.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.KryptonButton2.Values.Image = CType(resources.GetObject("KryptonButton2.Values.Image"), System.Drawing.Image)
        Me.KryptonButton2.Values.Text = resources.GetString("KryptonButton2.Values.Text")
        '
        'KryptonBorderEdge1
        '
        resources.ApplyResources(Me.KryptonBorderEdge1, "KryptonBorderEdge1")
        Me.KryptonBorderEdge1.Name = "KryptonBorderEdge1"
        Me.KryptonBorderEdge1.ToolTipValues.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        '
        'KryptonTrackBar1
        '
        Me.KryptonTrackBar1.DrawBackground = True
        Me.KryptonTrackBar1.LargeChange = 10
        resources.ApplyResources(Me.KryptonTrackBar1, "KryptonTrackBar1")
        Me.KryptonTrackBar1.Maximum = 500
        Me.KryptonTrackBar1.Minimum = 32
        Me.KryptonTrackBar1.Name = "KryptonTrackBar1"
        Me.KryptonTrackBar1.TickStyle = System.Windows.Forms.TickStyle.None
        Me.KryptonTrackBar1.ToolTipValues.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.KryptonTrackBar1.Value = 96
        '
        'KryptonCheckSetSort
        '
        Me.KryptonCheckSetSort.CheckButtons.Add(Me.KCheckBtnSortASC)
        Me.KryptonCheckSetSort.CheckButtons.Add(Me.KCheckBtnSortDesc)
        Me.KryptonCheckSetSort.CheckedButton = Me.KCheckBtnSortASC
        '
        'KryptonCheckSetGroup
        '
        Me.KryptonCheckSetGroup.CheckButtons.Add(Me.KCheckBtnGroupAsc)
        Me.KryptonCheckSetGroup.CheckButtons.Add(Me.KCheckBtnGroupDesc)
        Me.KryptonCheckSetGroup.CheckedButton = Me.KCheckBtnGroupAsc
        '
        'KryptonContextMenuItem1
        '
        resources.ApplyResources(Me.KryptonContextMenuItem1, "KryptonContextMenuItem1")
        '
        'KryptonContextMenuItems1
        '
        Me.KryptonContextMenuItems1.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItem2})
        '
        'KryptonContextMenuItem2
        '
        Me.KryptonContextMenuItem2.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItems2})
        resources.ApplyResources(Me.KryptonContextMenuItem2, "KryptonContextMenuItem2")
        '
        'KryptonContextMenuItems2
        '
        Me.KryptonContextMenuItems2.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItem3, Me.KryptonContextMenuItem4})
        '
        'KryptonContextMenuItem3
        '
        resources.ApplyResources(Me.KryptonContextMenuItem3, "KryptonContextMenuItem3")
        '
        'KryptonContextMenuItem4
        '
        resources.ApplyResources(Me.KryptonContextMenuItem4, "KryptonContextMenuItem4")
        '
        'UCGameThumbnailsView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.KLblDGVNoGames)
        Me.Controls.Add(Me.ImageListView1)
        Me.Controls.Add(Me.KryptonPanel1)
        Me.Name = "UCGameThumbnailsView"
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel1.ResumeLayout(False)
        Me.KryptonPanel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.KryptonCheckSetSort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonCheckSetGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ImageListView1 As Manina.Windows.Forms.ImageListView
    Friend WithEvents KryptonPanel1 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonTrackBar1 As ComponentFactory.Krypton.Toolkit.KryptonTrackBar
    Friend WithEvents KLblDGVNoGames As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonBorderEdge1 As ComponentFactory.Krypton.Toolkit.KryptonBorderEdge
    Friend WithEvents KryptonButton3 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton2 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KCheckBtnSortDesc As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents KCheckBtnSortASC As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents KDropBtnSort As ComponentFactory.Krypton.Toolkit.KryptonDropButton
    Friend WithEvents KryptonContextMenuSort As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents KCtxMenuItemsSort As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KryptonCheckSetSort As ComponentFactory.Krypton.Toolkit.KryptonCheckSet
    Friend WithEvents KDropBtnGroup As ComponentFactory.Krypton.Toolkit.KryptonDropButton
    Friend WithEvents KryptonContextMenuHeading1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading
    Friend WithEvents KryptonContextMenuGroup As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents KCtxMenuItemsGroup As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KryptonContextMenuHeading2 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents KCheckBtnGroupAsc As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents KCheckBtnGroupDesc As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents KryptonCheckSetGroup As ComponentFactory.Krypton.Toolkit.KryptonCheckSet
    Friend WithEvents KryptonContextMenuItem1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonDropButton1 As ComponentFactory.Krypton.Toolkit.KryptonDropButton
    Friend WithEvents KCtxMnuOptions As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents KryptonContextMenuHeading3 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading
    Friend WithEvents KryptonContextMenuItems3 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KCtxMnuCustomization As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonContextMenuItems4 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KctxMnuItemMainCover As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxMnuItemAlternativeCover As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonContextMenuItems1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KryptonContextMenuItem2 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonContextMenuItems2 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KryptonContextMenuItem3 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonContextMenuItem4 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonContextMenuItem5 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonContextMenuItems5 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KctxMnuItmPlayTime As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KctxMnuItmPriorityAndPrice As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
End Class
