<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GenericItemEditorForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GenericItemEditorForm))
        Me.KBtnCancel = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KBtnSave = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonGroup()
        Me.KryptonPanel1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonNavigator1 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KPageMain = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.PanelCustom = New System.Windows.Forms.Panel()
        Me.KCustomComboBox = New JDHSoftware.Krypton.Toolkit.KryptonUltraComboBox.KryptonUltraComboBox()
        Me.KLblCustomCombo = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.PanelColor = New System.Windows.Forms.Panel()
        Me.KryptonLabel3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonColorButton1 = New ComponentFactory.Krypton.Toolkit.KryptonColorButton()
        Me.PanelImage = New System.Windows.Forms.Panel()
        Me.KryptonLabel6 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KPictureBox = New JDHSoftware.Krypton.Toolkit.KryptonPictureBox.KryptonPictureBox(Me.components)
        Me.PanelWebsite = New System.Windows.Forms.Panel()
        Me.KryptonLabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KTextBoxURL = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.PanelNameTitle = New System.Windows.Forms.Panel()
        Me.KryptonLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KTextBoxName = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KPageKeywords = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonWrapLabelExplications = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KTextBoxNewKeyword = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.BtnSpecKeywordsAdd = New ComponentFactory.Krypton.Toolkit.ButtonSpecAny()
        Me.KListBoxKeywords = New ComponentFactory.Krypton.Toolkit.KryptonListBox()
        Me.KryptonPanel3 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonBorderEdge1 = New ComponentFactory.Krypton.Toolkit.KryptonBorderEdge()
        Me.KryptonHeaderForm1 = New JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm()
        Me.KCtxMenuKeywords = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KryptonContextMenuItems2 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxMenuKeywordsDelete = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxMenuImage = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KryptonContextMenuItems1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxMenuImageItemCustom = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KCtxMenuImageItemLibrary = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        Me.KryptonGroup1.SuspendLayout()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel1.SuspendLayout()
        CType(Me.KryptonNavigator1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonNavigator1.SuspendLayout()
        CType(Me.KPageMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KPageMain.SuspendLayout()
        Me.PanelCustom.SuspendLayout()
        CType(Me.KCustomComboBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelColor.SuspendLayout()
        Me.PanelImage.SuspendLayout()
        CType(Me.KPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelWebsite.SuspendLayout()
        Me.PanelNameTitle.SuspendLayout()
        CType(Me.KPageKeywords, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KPageKeywords.SuspendLayout()
        CType(Me.KryptonPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'KBtnCancel
        '
        resources.ApplyResources(Me.KBtnCancel, "KBtnCancel")
        Me.KBtnCancel.Name = "KBtnCancel"
        Me.KBtnCancel.Values.Image = CType(resources.GetObject("KBtnCancel.Values.Image"), System.Drawing.Image)
        Me.KBtnCancel.Values.Text = resources.GetString("KBtnCancel.Values.Text")
        '
        'KBtnSave
        '
        resources.ApplyResources(Me.KBtnSave, "KBtnSave")
        Me.KBtnSave.Name = "KBtnSave"
        Me.KBtnSave.Values.Image = CType(resources.GetObject("KBtnSave.Values.Image"), System.Drawing.Image)
        Me.KBtnSave.Values.Text = resources.GetString("KBtnSave.Values.Text")
        '
        'KryptonGroup1
        '
        resources.ApplyResources(Me.KryptonGroup1, "KryptonGroup1")
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonPanel1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonPanel3)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonHeaderForm1)
        '
        'KryptonPanel1
        '
        Me.KryptonPanel1.Controls.Add(Me.KryptonNavigator1)
        resources.ApplyResources(Me.KryptonPanel1, "KryptonPanel1")
        Me.KryptonPanel1.Name = "KryptonPanel1"
        '
        'KryptonNavigator1
        '
        Me.KryptonNavigator1.Button.ButtonDisplayLogic = ComponentFactory.Krypton.Navigator.ButtonDisplayLogic.None
        Me.KryptonNavigator1.Button.CloseButtonDisplay = ComponentFactory.Krypton.Navigator.ButtonDisplay.Hide
        resources.ApplyResources(Me.KryptonNavigator1, "KryptonNavigator1")
        Me.KryptonNavigator1.Name = "KryptonNavigator1"
        Me.KryptonNavigator1.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KPageMain, Me.KPageKeywords})
        Me.KryptonNavigator1.SelectedIndex = 0
        '
        'KPageMain
        '
        Me.KPageMain.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.KPageMain.Controls.Add(Me.PanelCustom)
        Me.KPageMain.Controls.Add(Me.PanelColor)
        Me.KPageMain.Controls.Add(Me.PanelImage)
        Me.KPageMain.Controls.Add(Me.PanelWebsite)
        Me.KPageMain.Controls.Add(Me.PanelNameTitle)
        Me.KPageMain.Flags = 65534
        resources.ApplyResources(Me.KPageMain, "KPageMain")
        Me.KPageMain.LastVisibleSet = True
        Me.KPageMain.Name = "KPageMain"
        Me.KPageMain.UniqueName = "93C31702E5544D5BF3A2FCC519971B41"
        '
        'PanelCustom
        '
        Me.PanelCustom.BackColor = System.Drawing.Color.Transparent
        Me.PanelCustom.Controls.Add(Me.KCustomComboBox)
        Me.PanelCustom.Controls.Add(Me.KLblCustomCombo)
        resources.ApplyResources(Me.PanelCustom, "PanelCustom")
        Me.PanelCustom.Name = "PanelCustom"
        '
        'KCustomComboBox
        '
        Me.KCustomComboBox.DropDownWidth = 307
        resources.ApplyResources(Me.KCustomComboBox, "KCustomComboBox")
        Me.KCustomComboBox.Name = "KCustomComboBox"
        '
        'KLblCustomCombo
        '
        resources.ApplyResources(Me.KLblCustomCombo, "KLblCustomCombo")
        Me.KLblCustomCombo.Name = "KLblCustomCombo"
        Me.KLblCustomCombo.Values.Text = resources.GetString("KLblCustomCombo.Values.Text")
        '
        'PanelColor
        '
        Me.PanelColor.BackColor = System.Drawing.Color.Transparent
        Me.PanelColor.Controls.Add(Me.KryptonLabel3)
        Me.PanelColor.Controls.Add(Me.KryptonColorButton1)
        resources.ApplyResources(Me.PanelColor, "PanelColor")
        Me.PanelColor.Name = "PanelColor"
        '
        'KryptonLabel3
        '
        resources.ApplyResources(Me.KryptonLabel3, "KryptonLabel3")
        Me.KryptonLabel3.Name = "KryptonLabel3"
        Me.KryptonLabel3.Values.Text = resources.GetString("KryptonLabel3.Values.Text")
        '
        'KryptonColorButton1
        '
        Me.KryptonColorButton1.DropDownOrientation = ComponentFactory.Krypton.Toolkit.VisualOrientation.Right
        resources.ApplyResources(Me.KryptonColorButton1, "KryptonColorButton1")
        Me.KryptonColorButton1.Name = "KryptonColorButton1"
        Me.KryptonColorButton1.SelectedRect = New System.Drawing.Rectangle(0, 0, 16, 16)
        Me.KryptonColorButton1.Splitter = False
        Me.KryptonColorButton1.Values.Image = CType(resources.GetObject("KryptonColorButton1.Values.Image"), System.Drawing.Image)
        Me.KryptonColorButton1.Values.ImageTransparentColor = CType(resources.GetObject("KryptonColorButton1.Values.ImageTransparentColor"), System.Drawing.Color)
        Me.KryptonColorButton1.Values.Text = resources.GetString("KryptonColorButton1.Values.Text")
        Me.KryptonColorButton1.VisibleRecent = False
        '
        'PanelImage
        '
        Me.PanelImage.BackColor = System.Drawing.Color.Transparent
        Me.PanelImage.Controls.Add(Me.KryptonLabel6)
        Me.PanelImage.Controls.Add(Me.KPictureBox)
        resources.ApplyResources(Me.PanelImage, "PanelImage")
        Me.PanelImage.Name = "PanelImage"
        '
        'KryptonLabel6
        '
        resources.ApplyResources(Me.KryptonLabel6, "KryptonLabel6")
        Me.KryptonLabel6.Name = "KryptonLabel6"
        Me.KryptonLabel6.Values.Text = resources.GetString("KryptonLabel6.Values.Text")
        '
        'KPictureBox
        '
        Me.KPictureBox.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.KPictureBox, "KPictureBox")
        Me.KPictureBox.Name = "KPictureBox"
        Me.KPictureBox.TabStop = False
        '
        'PanelWebsite
        '
        Me.PanelWebsite.BackColor = System.Drawing.Color.Transparent
        Me.PanelWebsite.Controls.Add(Me.KryptonLabel2)
        Me.PanelWebsite.Controls.Add(Me.KTextBoxURL)
        resources.ApplyResources(Me.PanelWebsite, "PanelWebsite")
        Me.PanelWebsite.Name = "PanelWebsite"
        '
        'KryptonLabel2
        '
        resources.ApplyResources(Me.KryptonLabel2, "KryptonLabel2")
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Values.Text = resources.GetString("KryptonLabel2.Values.Text")
        '
        'KTextBoxURL
        '
        resources.ApplyResources(Me.KTextBoxURL, "KTextBoxURL")
        Me.KTextBoxURL.Name = "KTextBoxURL"
        '
        'PanelNameTitle
        '
        Me.PanelNameTitle.BackColor = System.Drawing.Color.Transparent
        Me.PanelNameTitle.Controls.Add(Me.KryptonLabel1)
        Me.PanelNameTitle.Controls.Add(Me.KTextBoxName)
        resources.ApplyResources(Me.PanelNameTitle, "PanelNameTitle")
        Me.PanelNameTitle.Name = "PanelNameTitle"
        '
        'KryptonLabel1
        '
        resources.ApplyResources(Me.KryptonLabel1, "KryptonLabel1")
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Values.Text = resources.GetString("KryptonLabel1.Values.Text")
        '
        'KTextBoxName
        '
        resources.ApplyResources(Me.KTextBoxName, "KTextBoxName")
        Me.KTextBoxName.Name = "KTextBoxName"
        '
        'KPageKeywords
        '
        Me.KPageKeywords.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.KPageKeywords.Controls.Add(Me.KryptonWrapLabelExplications)
        Me.KPageKeywords.Controls.Add(Me.KTextBoxNewKeyword)
        Me.KPageKeywords.Controls.Add(Me.KListBoxKeywords)
        Me.KPageKeywords.Flags = 65534
        resources.ApplyResources(Me.KPageKeywords, "KPageKeywords")
        Me.KPageKeywords.LastVisibleSet = True
        Me.KPageKeywords.Name = "KPageKeywords"
        Me.KPageKeywords.UniqueName = "5C1F0F6382924E4F31809C1EF7F778F7"
        '
        'KryptonWrapLabelExplications
        '
        resources.ApplyResources(Me.KryptonWrapLabelExplications, "KryptonWrapLabelExplications")
        Me.KryptonWrapLabelExplications.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabelExplications.Name = "KryptonWrapLabelExplications"
        '
        'KTextBoxNewKeyword
        '
        Me.KTextBoxNewKeyword.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecAny() {Me.BtnSpecKeywordsAdd})
        resources.ApplyResources(Me.KTextBoxNewKeyword, "KTextBoxNewKeyword")
        Me.KTextBoxNewKeyword.Name = "KTextBoxNewKeyword"
        '
        'BtnSpecKeywordsAdd
        '
        resources.ApplyResources(Me.BtnSpecKeywordsAdd, "BtnSpecKeywordsAdd")
        Me.BtnSpecKeywordsAdd.UniqueName = "5FC5A4D166DA4BB447823BE483AD0090"
        '
        'KListBoxKeywords
        '
        resources.ApplyResources(Me.KListBoxKeywords, "KListBoxKeywords")
        Me.KListBoxKeywords.Name = "KListBoxKeywords"
        '
        'KryptonPanel3
        '
        Me.KryptonPanel3.Controls.Add(Me.KryptonBorderEdge1)
        Me.KryptonPanel3.Controls.Add(Me.KBtnCancel)
        Me.KryptonPanel3.Controls.Add(Me.KBtnSave)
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
        Me.KryptonHeaderForm1.Image = Nothing
        Me.KryptonHeaderForm1.InverseGradient = False
        Me.KryptonHeaderForm1.LineSeparator = JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm.LineSeparatorType.HEADER
        Me.KryptonHeaderForm1.Name = "KryptonHeaderForm1"
        '
        'KCtxMenuKeywords
        '
        Me.KCtxMenuKeywords.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItems2})
        '
        'KryptonContextMenuItems2
        '
        Me.KryptonContextMenuItems2.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxMenuKeywordsDelete})
        '
        'KCtxMenuKeywordsDelete
        '
        resources.ApplyResources(Me.KCtxMenuKeywordsDelete, "KCtxMenuKeywordsDelete")
        '
        'KCtxMenuImage
        '
        Me.KCtxMenuImage.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItems1})
        '
        'KryptonContextMenuItems1
        '
        Me.KryptonContextMenuItems1.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxMenuImageItemCustom, Me.KCtxMenuImageItemLibrary})
        '
        'KCtxMenuImageItemCustom
        '
        resources.ApplyResources(Me.KCtxMenuImageItemCustom, "KCtxMenuImageItemCustom")
        '
        'KCtxMenuImageItemLibrary
        '
        resources.ApplyResources(Me.KCtxMenuImageItemLibrary, "KCtxMenuImageItemLibrary")
        '
        'GenericItemEditorForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.KryptonGroup1)
        Me.KeyPreview = True
        Me.Name = "GenericItemEditorForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.ResumeLayout(False)
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel1.ResumeLayout(False)
        CType(Me.KryptonNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonNavigator1.ResumeLayout(False)
        CType(Me.KPageMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KPageMain.ResumeLayout(False)
        Me.PanelCustom.ResumeLayout(False)
        Me.PanelCustom.PerformLayout()
        CType(Me.KCustomComboBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelColor.ResumeLayout(False)
        Me.PanelColor.PerformLayout()
        Me.PanelImage.ResumeLayout(False)
        Me.PanelImage.PerformLayout()
        CType(Me.KPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelWebsite.ResumeLayout(False)
        Me.PanelWebsite.PerformLayout()
        Me.PanelNameTitle.ResumeLayout(False)
        Me.PanelNameTitle.PerformLayout()
        CType(Me.KPageKeywords, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KPageKeywords.ResumeLayout(False)
        Me.KPageKeywords.PerformLayout()
        CType(Me.KryptonPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel3.ResumeLayout(False)
        Me.KryptonPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KryptonNavigator1 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KPageMain As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonLabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KTextBoxURL As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KTextBoxName As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KBtnCancel As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KBtnSave As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonHeaderForm1 As JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm
    Friend WithEvents KryptonGroup1 As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents KryptonPanel1 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KPageKeywords As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonLabel6 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KPictureBox As JDHSoftware.Krypton.Toolkit.KryptonPictureBox.KryptonPictureBox
    Friend WithEvents KryptonLabel3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonColorButton1 As ComponentFactory.Krypton.Toolkit.KryptonColorButton
    Friend WithEvents PanelColor As System.Windows.Forms.Panel
    Friend WithEvents PanelImage As System.Windows.Forms.Panel
    Friend WithEvents PanelWebsite As System.Windows.Forms.Panel
    Friend WithEvents PanelNameTitle As System.Windows.Forms.Panel
    Friend WithEvents KryptonWrapLabelExplications As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KTextBoxNewKeyword As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents BtnSpecKeywordsAdd As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents KListBoxKeywords As ComponentFactory.Krypton.Toolkit.KryptonListBox
    Friend WithEvents KCtxMenuKeywords As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents KryptonContextMenuItems2 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KCtxMenuKeywordsDelete As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxMenuImage As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents KryptonContextMenuItems1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KCtxMenuImageItemCustom As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxMenuImageItemLibrary As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonPanel3 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonBorderEdge1 As ComponentFactory.Krypton.Toolkit.KryptonBorderEdge
    Friend WithEvents PanelCustom As System.Windows.Forms.Panel
    Friend WithEvents KLblCustomCombo As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KCustomComboBox As JDHSoftware.Krypton.Toolkit.KryptonUltraComboBox.KryptonUltraComboBox
End Class
