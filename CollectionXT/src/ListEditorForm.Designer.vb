<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ListEditorForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ListEditorForm))
        Me.KryptonGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonGroup()
        Me.KryptonDataGridView1 = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.ColumnPicture = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ColumnName = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewTextBoxColumn()
        Me.Column2 = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewTextBoxColumn()
        Me.ColumnColor = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewTextBoxColumn()
        Me.ColumnKeywords = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewTextBoxColumn()
        Me.ColumnCustom = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewTextBoxColumn()
        Me.KryptonHeader1 = New ComponentFactory.Krypton.Toolkit.KryptonHeader()
        Me.BtnSpecListGames = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.BtnSpecMerge = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.BtnSpecDelete = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.BtnSpecEdit = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.BtnSpecAdd = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.KryptonNavigator1 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KPagePlatforms = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KPageDev = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KPageStores = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KPagePublishers = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KPageGenres = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KPageTags = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KPageFormats = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KBtnClose = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonGroup2 = New ComponentFactory.Krypton.Toolkit.KryptonGroup()
        Me.KryptonPanel1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonPanel3 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonBorderEdge1 = New ComponentFactory.Krypton.Toolkit.KryptonBorderEdge()
        Me.KryptonHeaderForm1 = New JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        Me.KryptonGroup1.SuspendLayout()
        CType(Me.KryptonDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonNavigator1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonNavigator1.SuspendLayout()
        CType(Me.KPagePlatforms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KPageDev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KPageStores, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KPagePublishers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KPageGenres, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KPageTags, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KPageFormats, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup2.Panel.SuspendLayout()
        Me.KryptonGroup2.SuspendLayout()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel1.SuspendLayout()
        CType(Me.KryptonPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'KryptonGroup1
        '
        resources.ApplyResources(Me.KryptonGroup1, "KryptonGroup1")
        Me.KryptonGroup1.GroupBackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.GroupForm
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonDataGridView1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonHeader1)
        '
        'KryptonDataGridView1
        '
        Me.KryptonDataGridView1.AllowUserToAddRows = False
        Me.KryptonDataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.KryptonDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnPicture, Me.ColumnName, Me.Column2, Me.ColumnColor, Me.ColumnKeywords, Me.ColumnCustom})
        resources.ApplyResources(Me.KryptonDataGridView1, "KryptonDataGridView1")
        Me.KryptonDataGridView1.HideOuterBorders = True
        Me.KryptonDataGridView1.Name = "KryptonDataGridView1"
        Me.KryptonDataGridView1.ReadOnly = True
        Me.KryptonDataGridView1.RowHeadersVisible = False
        Me.KryptonDataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'ColumnPicture
        '
        Me.ColumnPicture.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ColumnPicture.FillWeight = 16.0!
        resources.ApplyResources(Me.ColumnPicture, "ColumnPicture")
        Me.ColumnPicture.Name = "ColumnPicture"
        Me.ColumnPicture.ReadOnly = True
        '
        'ColumnName
        '
        Me.ColumnName.FillWeight = 138.0748!
        resources.ApplyResources(Me.ColumnName, "ColumnName")
        Me.ColumnName.Name = "ColumnName"
        Me.ColumnName.ReadOnly = True
        Me.ColumnName.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Column2.FillWeight = 137.8173!
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'ColumnColor
        '
        Me.ColumnColor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        resources.ApplyResources(Me.ColumnColor, "ColumnColor")
        Me.ColumnColor.Name = "ColumnColor"
        Me.ColumnColor.ReadOnly = True
        '
        'ColumnKeywords
        '
        Me.ColumnKeywords.FillWeight = 99.74245!
        resources.ApplyResources(Me.ColumnKeywords, "ColumnKeywords")
        Me.ColumnKeywords.Name = "ColumnKeywords"
        Me.ColumnKeywords.ReadOnly = True
        '
        'ColumnCustom
        '
        resources.ApplyResources(Me.ColumnCustom, "ColumnCustom")
        Me.ColumnCustom.Name = "ColumnCustom"
        Me.ColumnCustom.ReadOnly = True
        Me.ColumnCustom.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'KryptonHeader1
        '
        Me.KryptonHeader1.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.BtnSpecListGames, Me.BtnSpecMerge, Me.BtnSpecDelete, Me.BtnSpecEdit, Me.BtnSpecAdd})
        resources.ApplyResources(Me.KryptonHeader1, "KryptonHeader1")
        Me.KryptonHeader1.Name = "KryptonHeader1"
        Me.KryptonHeader1.StateCommon.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom
        Me.KryptonHeader1.Values.Description = resources.GetString("KryptonHeader1.Values.Description")
        Me.KryptonHeader1.Values.Heading = resources.GetString("KryptonHeader1.Values.Heading")
        Me.KryptonHeader1.Values.Image = CType(resources.GetObject("KryptonHeader1.Values.Image"), System.Drawing.Image)
        '
        'BtnSpecListGames
        '
        resources.ApplyResources(Me.BtnSpecListGames, "BtnSpecListGames")
        Me.BtnSpecListGames.UniqueName = "78253621CF1C408DACA20DA9184E578E"
        '
        'BtnSpecMerge
        '
        resources.ApplyResources(Me.BtnSpecMerge, "BtnSpecMerge")
        Me.BtnSpecMerge.UniqueName = "4B254D3723914A25F9B9BE98AF7BF412"
        '
        'BtnSpecDelete
        '
        resources.ApplyResources(Me.BtnSpecDelete, "BtnSpecDelete")
        Me.BtnSpecDelete.UniqueName = "CE90E25B41A3448F28A7476144ECE70E"
        '
        'BtnSpecEdit
        '
        resources.ApplyResources(Me.BtnSpecEdit, "BtnSpecEdit")
        Me.BtnSpecEdit.UniqueName = "8C669B51693245FDD4B65CC8BCB890EB"
        '
        'BtnSpecAdd
        '
        resources.ApplyResources(Me.BtnSpecAdd, "BtnSpecAdd")
        Me.BtnSpecAdd.UniqueName = "A34E19825A0040DACEAEA09A5493F66E"
        '
        'KryptonNavigator1
        '
        Me.KryptonNavigator1.AllowTabFocus = False
        Me.KryptonNavigator1.Bar.BarMapImage = CType(resources.GetObject("KryptonNavigator1.Bar.BarMapImage"), ComponentFactory.Krypton.Navigator.MapKryptonPageImage)
        Me.KryptonNavigator1.Bar.ItemAlignment = ComponentFactory.Krypton.Toolkit.RelativePositionAlign.Near
        Me.KryptonNavigator1.Bar.ItemSizing = ComponentFactory.Krypton.Navigator.BarItemSizing.SameWidthAndHeight
        Me.KryptonNavigator1.Bar.TabBorderStyle = ComponentFactory.Krypton.Toolkit.TabBorderStyle.SquareEqualMedium
        Me.KryptonNavigator1.Button.CloseButtonDisplay = ComponentFactory.Krypton.Navigator.ButtonDisplay.Hide
        resources.ApplyResources(Me.KryptonNavigator1, "KryptonNavigator1")
        Me.KryptonNavigator1.Name = "KryptonNavigator1"
        Me.KryptonNavigator1.NavigatorMode = ComponentFactory.Krypton.Navigator.NavigatorMode.BarTabOnly
        Me.KryptonNavigator1.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KPagePlatforms, Me.KPageDev, Me.KPageStores, Me.KPagePublishers, Me.KPageGenres, Me.KPageTags, Me.KPageFormats})
        Me.KryptonNavigator1.SelectedIndex = 0
        '
        'KPagePlatforms
        '
        Me.KPagePlatforms.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.KPagePlatforms.Flags = 65534
        resources.ApplyResources(Me.KPagePlatforms, "KPagePlatforms")
        Me.KPagePlatforms.LastVisibleSet = True
        Me.KPagePlatforms.Name = "KPagePlatforms"
        Me.KPagePlatforms.UniqueName = "C827FBDF3EC3431888B78488F850DB98"
        '
        'KPageDev
        '
        Me.KPageDev.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.KPageDev.Flags = 65534
        resources.ApplyResources(Me.KPageDev, "KPageDev")
        Me.KPageDev.LastVisibleSet = True
        Me.KPageDev.Name = "KPageDev"
        Me.KPageDev.UniqueName = "C9FBEDD011024D0040809BBE6EA81CF8"
        '
        'KPageStores
        '
        Me.KPageStores.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.KPageStores.Flags = 65534
        resources.ApplyResources(Me.KPageStores, "KPageStores")
        Me.KPageStores.LastVisibleSet = True
        Me.KPageStores.Name = "KPageStores"
        Me.KPageStores.UniqueName = "5238A593642648DDAB9B1F74F7CFFCB9"
        '
        'KPagePublishers
        '
        Me.KPagePublishers.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.KPagePublishers.Flags = 65534
        resources.ApplyResources(Me.KPagePublishers, "KPagePublishers")
        Me.KPagePublishers.LastVisibleSet = True
        Me.KPagePublishers.Name = "KPagePublishers"
        Me.KPagePublishers.UniqueName = "C6E1C18FE7FD456A8DA2D5F4D2A32C5B"
        '
        'KPageGenres
        '
        Me.KPageGenres.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.KPageGenres.Flags = 65534
        resources.ApplyResources(Me.KPageGenres, "KPageGenres")
        Me.KPageGenres.LastVisibleSet = True
        Me.KPageGenres.Name = "KPageGenres"
        Me.KPageGenres.UniqueName = "8586EE176049430023A28656E8A1984F"
        '
        'KPageTags
        '
        Me.KPageTags.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.KPageTags.Flags = 65534
        resources.ApplyResources(Me.KPageTags, "KPageTags")
        Me.KPageTags.LastVisibleSet = True
        Me.KPageTags.Name = "KPageTags"
        Me.KPageTags.UniqueName = "E8F31B2BA47E41D7A6BB04147DE52680"
        '
        'KPageFormats
        '
        Me.KPageFormats.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.KPageFormats.Flags = 65534
        resources.ApplyResources(Me.KPageFormats, "KPageFormats")
        Me.KPageFormats.LastVisibleSet = True
        Me.KPageFormats.Name = "KPageFormats"
        Me.KPageFormats.UniqueName = "63715BBAAC4C40B2F4A05E854540B52C"
        '
        'KBtnClose
        '
        resources.ApplyResources(Me.KBtnClose, "KBtnClose")
        Me.KBtnClose.Name = "KBtnClose"
        Me.KBtnClose.Values.Text = resources.GetString("KBtnClose.Values.Text")
        '
        'KryptonGroup2
        '
        resources.ApplyResources(Me.KryptonGroup2, "KryptonGroup2")
        Me.KryptonGroup2.GroupBackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.GroupForm
        Me.KryptonGroup2.Name = "KryptonGroup2"
        '
        'KryptonGroup2.Panel
        '
        Me.KryptonGroup2.Panel.Controls.Add(Me.KryptonPanel1)
        Me.KryptonGroup2.Panel.Controls.Add(Me.KryptonPanel3)
        Me.KryptonGroup2.Panel.Controls.Add(Me.KryptonHeaderForm1)
        '
        'KryptonPanel1
        '
        Me.KryptonPanel1.Controls.Add(Me.KryptonGroup1)
        Me.KryptonPanel1.Controls.Add(Me.KryptonNavigator1)
        resources.ApplyResources(Me.KryptonPanel1, "KryptonPanel1")
        Me.KryptonPanel1.Name = "KryptonPanel1"
        '
        'KryptonPanel3
        '
        Me.KryptonPanel3.Controls.Add(Me.KBtnClose)
        Me.KryptonPanel3.Controls.Add(Me.KryptonBorderEdge1)
        resources.ApplyResources(Me.KryptonPanel3, "KryptonPanel3")
        Me.KryptonPanel3.Name = "KryptonPanel3"
        '
        'KryptonBorderEdge1
        '
        resources.ApplyResources(Me.KryptonBorderEdge1, "KryptonBorderEdge1")
        Me.KryptonBorderEdge1.Name = "KryptonBorderEdge1"
        '
        'KryptonHeaderForm1
        '
        Me.KryptonHeaderForm1.ColorEnd = System.Drawing.Color.FromArgb(CType(CType(187, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.KryptonHeaderForm1.ColorStart = System.Drawing.Color.White
        resources.ApplyResources(Me.KryptonHeaderForm1, "KryptonHeaderForm1")
        Me.KryptonHeaderForm1.GradientBackground = True
        Me.KryptonHeaderForm1.GradientOrientation = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.KryptonHeaderForm1.Image = CType(resources.GetObject("KryptonHeaderForm1.Image"), System.Drawing.Image)
        Me.KryptonHeaderForm1.InverseGradient = False
        Me.KryptonHeaderForm1.LineSeparator = JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm.LineSeparatorType.Bottom
        Me.KryptonHeaderForm1.Name = "KryptonHeaderForm1"
        '
        'ListEditorForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.KryptonGroup2)
        Me.KeyPreview = True
        Me.Name = "ListEditorForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        Me.KryptonGroup1.Panel.PerformLayout()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.ResumeLayout(False)
        CType(Me.KryptonDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonNavigator1.ResumeLayout(False)
        CType(Me.KPagePlatforms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KPageDev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KPageStores, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KPagePublishers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KPageGenres, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KPageTags, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KPageFormats, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup2.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup2.Panel.ResumeLayout(False)
        CType(Me.KryptonGroup2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup2.ResumeLayout(False)
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel1.ResumeLayout(False)
        CType(Me.KryptonPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel3.ResumeLayout(False)
        Me.KryptonPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KryptonHeader1 As ComponentFactory.Krypton.Toolkit.KryptonHeader
    Friend WithEvents BtnSpecDelete As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents BtnSpecEdit As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents BtnSpecAdd As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents BtnSpecMerge As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents KryptonNavigator1 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KPageDev As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KPageStores As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KPagePlatforms As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KPagePublishers As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonGroup1 As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents KryptonDataGridView1 As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KBtnClose As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonHeaderForm1 As JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm
    Friend WithEvents KryptonGroup2 As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents KPageGenres As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KPageTags As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPanel3 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonBorderEdge1 As ComponentFactory.Krypton.Toolkit.KryptonBorderEdge
    Friend WithEvents KryptonPanel1 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KPageFormats As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents ColumnPicture As DataGridViewImageColumn
    Friend WithEvents ColumnName As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewTextBoxColumn
    Friend WithEvents Column2 As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewTextBoxColumn
    Friend WithEvents ColumnColor As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewTextBoxColumn
    Friend WithEvents ColumnKeywords As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewTextBoxColumn
    Friend WithEvents ColumnCustom As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewTextBoxColumn
    Friend WithEvents BtnSpecListGames As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
End Class
