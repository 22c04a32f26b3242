Imports ComponentFactory.Krypton.Toolkit

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCGameDisplay
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            RemoveHandler KListBoxFilterHistory.ListBox.MouseDown, AddressOf KListBoxFilterHistory_MouseDown
            RemoveHandler KListBoxFilterHistory.ListBox.MouseLeave, AddressOf KListBoxFilterHistory_MouseLeave
            RemoveHandler KListBoxFilterHistory.ListBox.MouseDoubleClick, AddressOf KListBoxFilterHistory_MouseDoubleClick
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur de composants
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur de composants
    'Elle peut être modifiée à l'aide du Concepteur de composants.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCGameDisplay))
        Me.KryptonHeaderGroup3 = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.BtnSpecHeaderGroupFilters = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.ButtonSpecHeaderGroup3 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.KListBoxFilterHistory = New ComponentFactory.Krypton.Toolkit.KryptonListBox()
        Me.KCtxMnuFiltersList = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KCtxFiltersItemsNeutral = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxFiltersNew = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxFiltersItemsOneFilter = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxFiltersHeadingCurrent = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading()
        Me.KCtxFiltersEnable = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxFiltersDisable = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonContextMenuSeparator3 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator()
        Me.KCtxFiltersMoveUp = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxFiltersMoveDown = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonContextMenuSeparator2 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator()
        Me.KCtxFiltersEdit = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxFiltersDelete = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxFiltersItemsAllFilters = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxFiltersHeadingAllFilters = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading()
        Me.KCtxFiltersEnableAll = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxFiltersDisableAll = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonContextMenuSeparator4 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator()
        Me.KCtxFiltersDeleteAll = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonPanel1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KComboBoxFiltersSet = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.BtnAddFilterSet = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.BtnDeleteFilterSet = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.KryptonLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonHeaderGroup2 = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.ButtonSpecHeaderGroup2 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.KRadioBtnRelReleased = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KRadioBtnRelPlanned = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KRadioBtnRellAll = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KryptonHeaderGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.ButtonSpecHeaderGroup1 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.KRadioBtnColCollection = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KRadioBtnColWishlist = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KRadioBtnColAll = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KryptonContextMenuItems2 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KryptonContextMenuImageSelect1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuImageSelect()
        Me.KryptonContextMenuHeading2 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading()
        Me.KryptonContextMenuHeading3 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading()
        Me.KryptonContextMenuItem1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        CType(Me.KryptonHeaderGroup3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonHeaderGroup3.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonHeaderGroup3.Panel.SuspendLayout()
        Me.KryptonHeaderGroup3.SuspendLayout()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel1.SuspendLayout()
        CType(Me.KComboBoxFiltersSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonHeaderGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonHeaderGroup2.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonHeaderGroup2.Panel.SuspendLayout()
        Me.KryptonHeaderGroup2.SuspendLayout()
        CType(Me.KryptonHeaderGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonHeaderGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonHeaderGroup1.Panel.SuspendLayout()
        Me.KryptonHeaderGroup1.SuspendLayout()
        Me.SuspendLayout()
        '
        'KryptonHeaderGroup3
        '
        Me.KryptonHeaderGroup3.AllowButtonSpecToolTips = True
        resources.ApplyResources(Me.KryptonHeaderGroup3, "KryptonHeaderGroup3")
        Me.KryptonHeaderGroup3.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.BtnSpecHeaderGroupFilters, Me.ButtonSpecHeaderGroup3})
        Me.KryptonHeaderGroup3.GroupBackStyle = CType(57, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.KryptonHeaderGroup3.HeaderStylePrimary = ComponentFactory.Krypton.Toolkit.HeaderStyle.Secondary
        Me.KryptonHeaderGroup3.HeaderVisibleSecondary = False
        Me.KryptonHeaderGroup3.Name = "KryptonHeaderGroup3"
        '
        'KryptonHeaderGroup3.Panel
        '
        Me.KryptonHeaderGroup3.Panel.Controls.Add(Me.KListBoxFilterHistory)
        Me.KryptonHeaderGroup3.Panel.Controls.Add(Me.KryptonPanel1)
        resources.ApplyResources(Me.KryptonHeaderGroup3.Panel, "KryptonHeaderGroup3.Panel")
        Me.KryptonHeaderGroup3.StateCommon.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.None
        Me.KryptonHeaderGroup3.StateCommon.HeaderPrimary.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom
        Me.KryptonHeaderGroup3.StateCommon.HeaderSecondary.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom
        Me.KryptonHeaderGroup3.ValuesPrimary.Heading = resources.GetString("KryptonHeaderGroup3.ValuesPrimary.Heading")
        Me.KryptonHeaderGroup3.ValuesPrimary.Image = CType(resources.GetObject("KryptonHeaderGroup3.ValuesPrimary.Image"), System.Drawing.Image)
        '
        'BtnSpecHeaderGroupFilters
        '
        resources.ApplyResources(Me.BtnSpecHeaderGroupFilters, "BtnSpecHeaderGroupFilters")
        Me.BtnSpecHeaderGroupFilters.ToolTipStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.SuperTip
        Me.BtnSpecHeaderGroupFilters.UniqueName = "41C095D4318E44995B880BB740EC2C8C"
        '
        'ButtonSpecHeaderGroup3
        '
        resources.ApplyResources(Me.ButtonSpecHeaderGroup3, "ButtonSpecHeaderGroup3")
        Me.ButtonSpecHeaderGroup3.UniqueName = "E8583F3C00B24FBA1BA0DC9AB7AFBC8E"
        '
        'KListBoxFilterHistory
        '
        Me.KListBoxFilterHistory.AlwaysActive = False
        resources.ApplyResources(Me.KListBoxFilterHistory, "KListBoxFilterHistory")
        Me.KListBoxFilterHistory.KryptonContextMenu = Me.KCtxMnuFiltersList
        Me.KListBoxFilterHistory.Name = "KListBoxFilterHistory"
        Me.KListBoxFilterHistory.StateCommon.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top
        '
        'KCtxMnuFiltersList
        '
        Me.KCtxMnuFiltersList.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxFiltersItemsNeutral, Me.KCtxFiltersItemsOneFilter, Me.KCtxFiltersItemsAllFilters})
        '
        'KCtxFiltersItemsNeutral
        '
        Me.KCtxFiltersItemsNeutral.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxFiltersNew})
        '
        'KCtxFiltersNew
        '
        resources.ApplyResources(Me.KCtxFiltersNew, "KCtxFiltersNew")
        '
        'KCtxFiltersItemsOneFilter
        '
        Me.KCtxFiltersItemsOneFilter.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxFiltersHeadingCurrent, Me.KCtxFiltersEnable, Me.KCtxFiltersDisable, Me.KryptonContextMenuSeparator3, Me.KCtxFiltersMoveUp, Me.KCtxFiltersMoveDown, Me.KryptonContextMenuSeparator2, Me.KCtxFiltersEdit, Me.KCtxFiltersDelete})
        '
        'KCtxFiltersHeadingCurrent
        '
        resources.ApplyResources(Me.KCtxFiltersHeadingCurrent, "KCtxFiltersHeadingCurrent")
        '
        'KCtxFiltersEnable
        '
        resources.ApplyResources(Me.KCtxFiltersEnable, "KCtxFiltersEnable")
        '
        'KCtxFiltersDisable
        '
        resources.ApplyResources(Me.KCtxFiltersDisable, "KCtxFiltersDisable")
        '
        'KryptonContextMenuSeparator3
        '
        '
        'KCtxFiltersMoveUp
        '
        resources.ApplyResources(Me.KCtxFiltersMoveUp, "KCtxFiltersMoveUp")
        '
        'KCtxFiltersMoveDown
        '
        resources.ApplyResources(Me.KCtxFiltersMoveDown, "KCtxFiltersMoveDown")
        '
        'KryptonContextMenuSeparator2
        '
        '
        'KCtxFiltersEdit
        '
        resources.ApplyResources(Me.KCtxFiltersEdit, "KCtxFiltersEdit")
        '
        'KCtxFiltersDelete
        '
        resources.ApplyResources(Me.KCtxFiltersDelete, "KCtxFiltersDelete")
        '
        'KCtxFiltersItemsAllFilters
        '
        Me.KCtxFiltersItemsAllFilters.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxFiltersHeadingAllFilters, Me.KCtxFiltersEnableAll, Me.KCtxFiltersDisableAll, Me.KryptonContextMenuSeparator4, Me.KCtxFiltersDeleteAll})
        '
        'KCtxFiltersHeadingAllFilters
        '
        resources.ApplyResources(Me.KCtxFiltersHeadingAllFilters, "KCtxFiltersHeadingAllFilters")
        '
        'KCtxFiltersEnableAll
        '
        resources.ApplyResources(Me.KCtxFiltersEnableAll, "KCtxFiltersEnableAll")
        '
        'KCtxFiltersDisableAll
        '
        resources.ApplyResources(Me.KCtxFiltersDisableAll, "KCtxFiltersDisableAll")
        '
        'KryptonContextMenuSeparator4
        '
        '
        'KCtxFiltersDeleteAll
        '
        resources.ApplyResources(Me.KCtxFiltersDeleteAll, "KCtxFiltersDeleteAll")
        '
        'KryptonPanel1
        '
        Me.KryptonPanel1.Controls.Add(Me.KComboBoxFiltersSet)
        Me.KryptonPanel1.Controls.Add(Me.KryptonLabel1)
        resources.ApplyResources(Me.KryptonPanel1, "KryptonPanel1")
        Me.KryptonPanel1.Name = "KryptonPanel1"
        '
        'KComboBoxFiltersSet
        '
        resources.ApplyResources(Me.KComboBoxFiltersSet, "KComboBoxFiltersSet")
        Me.KComboBoxFiltersSet.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.BtnAddFilterSet, Me.BtnDeleteFilterSet})
        Me.KComboBoxFiltersSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KComboBoxFiltersSet.DropDownWidth = 195
        Me.KComboBoxFiltersSet.Name = "KComboBoxFiltersSet"
        '
        'BtnAddFilterSet
        '
        resources.ApplyResources(Me.BtnAddFilterSet, "BtnAddFilterSet")
        Me.BtnAddFilterSet.UniqueName = "ABAF2405348E410074B4A95835852B47"
        '
        'BtnDeleteFilterSet
        '
        resources.ApplyResources(Me.BtnDeleteFilterSet, "BtnDeleteFilterSet")
        Me.BtnDeleteFilterSet.UniqueName = "E0187EE020DA415949A8CF13347A5D1E"
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.ItalicControl
        resources.ApplyResources(Me.KryptonLabel1, "KryptonLabel1")
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Values.Text = resources.GetString("KryptonLabel1.Values.Text")
        '
        'KryptonHeaderGroup2
        '
        Me.KryptonHeaderGroup2.AllowButtonSpecToolTips = True
        resources.ApplyResources(Me.KryptonHeaderGroup2, "KryptonHeaderGroup2")
        Me.KryptonHeaderGroup2.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup2})
        Me.KryptonHeaderGroup2.GroupBackStyle = CType(57, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.KryptonHeaderGroup2.HeaderStylePrimary = ComponentFactory.Krypton.Toolkit.HeaderStyle.Secondary
        Me.KryptonHeaderGroup2.HeaderVisibleSecondary = False
        Me.KryptonHeaderGroup2.Name = "KryptonHeaderGroup2"
        '
        'KryptonHeaderGroup2.Panel
        '
        Me.KryptonHeaderGroup2.Panel.Controls.Add(Me.KRadioBtnRelReleased)
        Me.KryptonHeaderGroup2.Panel.Controls.Add(Me.KRadioBtnRelPlanned)
        Me.KryptonHeaderGroup2.Panel.Controls.Add(Me.KRadioBtnRellAll)
        resources.ApplyResources(Me.KryptonHeaderGroup2.Panel, "KryptonHeaderGroup2.Panel")
        Me.KryptonHeaderGroup2.StateCommon.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom
        Me.KryptonHeaderGroup2.StateCommon.HeaderPrimary.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom
        Me.KryptonHeaderGroup2.StateCommon.HeaderSecondary.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom
        Me.KryptonHeaderGroup2.ValuesPrimary.Heading = resources.GetString("KryptonHeaderGroup2.ValuesPrimary.Heading")
        Me.KryptonHeaderGroup2.ValuesPrimary.Image = CType(resources.GetObject("KryptonHeaderGroup2.ValuesPrimary.Image"), System.Drawing.Image)
        '
        'ButtonSpecHeaderGroup2
        '
        resources.ApplyResources(Me.ButtonSpecHeaderGroup2, "ButtonSpecHeaderGroup2")
        Me.ButtonSpecHeaderGroup2.UniqueName = "E8583F3C00B24FBA1BA0DC9AB7AFBC8E"
        '
        'KRadioBtnRelReleased
        '
        Me.KRadioBtnRelReleased.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.ItalicControl
        resources.ApplyResources(Me.KRadioBtnRelReleased, "KRadioBtnRelReleased")
        Me.KRadioBtnRelReleased.Name = "KRadioBtnRelReleased"
        Me.KRadioBtnRelReleased.Values.Text = resources.GetString("KRadioBtnRelReleased.Values.Text")
        '
        'KRadioBtnRelPlanned
        '
        Me.KRadioBtnRelPlanned.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.ItalicControl
        resources.ApplyResources(Me.KRadioBtnRelPlanned, "KRadioBtnRelPlanned")
        Me.KRadioBtnRelPlanned.Name = "KRadioBtnRelPlanned"
        Me.KRadioBtnRelPlanned.Values.Text = resources.GetString("KRadioBtnRelPlanned.Values.Text")
        '
        'KRadioBtnRellAll
        '
        Me.KRadioBtnRellAll.Checked = True
        Me.KRadioBtnRellAll.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.ItalicControl
        resources.ApplyResources(Me.KRadioBtnRellAll, "KRadioBtnRellAll")
        Me.KRadioBtnRellAll.Name = "KRadioBtnRellAll"
        Me.KRadioBtnRellAll.Values.Text = resources.GetString("KRadioBtnRellAll.Values.Text")
        '
        'KryptonHeaderGroup1
        '
        Me.KryptonHeaderGroup1.AllowButtonSpecToolTips = True
        resources.ApplyResources(Me.KryptonHeaderGroup1, "KryptonHeaderGroup1")
        Me.KryptonHeaderGroup1.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup1})
        Me.KryptonHeaderGroup1.GroupBackStyle = CType(57, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.KryptonHeaderGroup1.HeaderStylePrimary = ComponentFactory.Krypton.Toolkit.HeaderStyle.Secondary
        Me.KryptonHeaderGroup1.HeaderVisibleSecondary = False
        Me.KryptonHeaderGroup1.Name = "KryptonHeaderGroup1"
        '
        'KryptonHeaderGroup1.Panel
        '
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.KRadioBtnColCollection)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.KRadioBtnColWishlist)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.KRadioBtnColAll)
        resources.ApplyResources(Me.KryptonHeaderGroup1.Panel, "KryptonHeaderGroup1.Panel")
        Me.KryptonHeaderGroup1.StateCommon.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom
        Me.KryptonHeaderGroup1.StateCommon.HeaderPrimary.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom
        Me.KryptonHeaderGroup1.StateCommon.HeaderSecondary.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom
        Me.KryptonHeaderGroup1.ValuesPrimary.Heading = resources.GetString("KryptonHeaderGroup1.ValuesPrimary.Heading")
        Me.KryptonHeaderGroup1.ValuesPrimary.Image = CType(resources.GetObject("KryptonHeaderGroup1.ValuesPrimary.Image"), System.Drawing.Image)
        '
        'ButtonSpecHeaderGroup1
        '
        resources.ApplyResources(Me.ButtonSpecHeaderGroup1, "ButtonSpecHeaderGroup1")
        Me.ButtonSpecHeaderGroup1.UniqueName = "E8583F3C00B24FBA1BA0DC9AB7AFBC8E"
        '
        'KRadioBtnColCollection
        '
        Me.KRadioBtnColCollection.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.ItalicControl
        resources.ApplyResources(Me.KRadioBtnColCollection, "KRadioBtnColCollection")
        Me.KRadioBtnColCollection.Name = "KRadioBtnColCollection"
        Me.KRadioBtnColCollection.Values.Text = resources.GetString("KRadioBtnColCollection.Values.Text")
        '
        'KRadioBtnColWishlist
        '
        Me.KRadioBtnColWishlist.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.ItalicControl
        resources.ApplyResources(Me.KRadioBtnColWishlist, "KRadioBtnColWishlist")
        Me.KRadioBtnColWishlist.Name = "KRadioBtnColWishlist"
        Me.KRadioBtnColWishlist.Values.Text = resources.GetString("KRadioBtnColWishlist.Values.Text")
        '
        'KRadioBtnColAll
        '
        Me.KRadioBtnColAll.Checked = True
        Me.KRadioBtnColAll.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.ItalicControl
        resources.ApplyResources(Me.KRadioBtnColAll, "KRadioBtnColAll")
        Me.KRadioBtnColAll.Name = "KRadioBtnColAll"
        Me.KRadioBtnColAll.Values.Text = resources.GetString("KRadioBtnColAll.Values.Text")
        '
        'KryptonContextMenuItems2
        '
        '
        'KryptonContextMenuImageSelect1
        '
        '
        'KryptonContextMenuHeading2
        '
        resources.ApplyResources(Me.KryptonContextMenuHeading2, "KryptonContextMenuHeading2")
        '
        'KryptonContextMenuHeading3
        '
        resources.ApplyResources(Me.KryptonContextMenuHeading3, "KryptonContextMenuHeading3")
        '
        'KryptonContextMenuItem1
        '
        resources.ApplyResources(Me.KryptonContextMenuItem1, "KryptonContextMenuItem1")
        '
        'UCGameDisplay
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.KryptonHeaderGroup3)
        Me.Controls.Add(Me.KryptonHeaderGroup2)
        Me.Controls.Add(Me.KryptonHeaderGroup1)
        Me.Name = "UCGameDisplay"
        CType(Me.KryptonHeaderGroup3.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonHeaderGroup3.Panel.ResumeLayout(False)
        CType(Me.KryptonHeaderGroup3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonHeaderGroup3.ResumeLayout(False)
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel1.ResumeLayout(False)
        Me.KryptonPanel1.PerformLayout()
        CType(Me.KComboBoxFiltersSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonHeaderGroup2.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonHeaderGroup2.Panel.ResumeLayout(False)
        Me.KryptonHeaderGroup2.Panel.PerformLayout()
        CType(Me.KryptonHeaderGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonHeaderGroup2.ResumeLayout(False)
        CType(Me.KryptonHeaderGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonHeaderGroup1.Panel.ResumeLayout(False)
        Me.KryptonHeaderGroup1.Panel.PerformLayout()
        CType(Me.KryptonHeaderGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonHeaderGroup1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

   Friend WithEvents KryptonHeaderGroup1 As KryptonHeaderGroup
   Friend WithEvents ButtonSpecHeaderGroup1 As ButtonSpecHeaderGroup
   Friend WithEvents KryptonHeaderGroup2 As KryptonHeaderGroup
   Friend WithEvents ButtonSpecHeaderGroup2 As ButtonSpecHeaderGroup
   Friend WithEvents KryptonHeaderGroup3 As KryptonHeaderGroup
   Friend WithEvents ButtonSpecHeaderGroup3 As ButtonSpecHeaderGroup
   Friend WithEvents KRadioBtnColCollection As KryptonRadioButton
   Friend WithEvents KRadioBtnColWishlist As KryptonRadioButton
   Friend WithEvents KRadioBtnColAll As KryptonRadioButton
   Friend WithEvents KRadioBtnRelReleased As KryptonRadioButton
   Friend WithEvents KRadioBtnRelPlanned As KryptonRadioButton
   Friend WithEvents KRadioBtnRellAll As KryptonRadioButton
   Friend WithEvents KryptonLabel1 As KryptonLabel
   Friend WithEvents KListBoxFilterHistory As KryptonListBox
   Friend WithEvents KryptonContextMenuItems2 As KryptonContextMenuItems
   Friend WithEvents KryptonContextMenuImageSelect1 As KryptonContextMenuImageSelect
   Friend WithEvents KCtxMnuFiltersList As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
   Friend WithEvents KCtxFiltersItemsOneFilter As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
   Friend WithEvents KCtxFiltersEnable As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
   Friend WithEvents KCtxFiltersDisable As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
   Friend WithEvents KCtxFiltersEdit As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
   Friend WithEvents BtnSpecHeaderGroupFilters As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
   Friend WithEvents KryptonPanel1 As ComponentFactory.Krypton.Toolkit.KryptonPanel
   Friend WithEvents KCtxFiltersEnableAll As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
   Friend WithEvents KCtxFiltersDisableAll As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
   Friend WithEvents KCtxFiltersMoveUp As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
   Friend WithEvents KCtxFiltersMoveDown As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
   Friend WithEvents KCtxFiltersDelete As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
   Friend WithEvents KCtxFiltersDeleteAll As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
   Friend WithEvents KryptonContextMenuSeparator2 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator
   Friend WithEvents KryptonContextMenuSeparator3 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator
   Friend WithEvents KCtxFiltersHeadingAllFilters As ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading
   Friend WithEvents KryptonContextMenuSeparator4 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator
   Friend WithEvents KCtxFiltersHeadingCurrent As ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading
   Friend WithEvents KryptonContextMenuHeading2 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading
   Friend WithEvents KryptonContextMenuHeading3 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading
   Friend WithEvents KCtxFiltersItemsNeutral As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
   Friend WithEvents KCtxFiltersItemsAllFilters As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
   Friend WithEvents KCtxFiltersNew As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
   Friend WithEvents KryptonContextMenuItem1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
   Friend WithEvents KComboBoxFiltersSet As ComponentFactory.Krypton.Toolkit.KryptonComboBox
   Friend WithEvents BtnAddFilterSet As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
   Friend WithEvents BtnDeleteFilterSet As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
End Class
