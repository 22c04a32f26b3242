<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportXboxWizard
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportXboxWizard))
        Me.KWizardSteam = New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizard()
        Me.KSteamWizardPProfile = New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage()
        Me.KryptonLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonWrapLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KryptonLinkLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.KryptonWrapLabel2 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KryptonLabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KTextBoxXuid = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KTextBoxXboxApi = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KSteamWizardPOptions = New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage()
        Me.KCheckBoxPlatform = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KLblRetrievedData = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KComboBoxPlatforms = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KComboGamesProvider = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KCheckBoxSeekData = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KSteamWizardPWelcome = New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage()
        Me.KLblNextToContinue = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KSteamWizardPFinish = New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage()
        Me.KryptonGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonGroup()
        Me.KWizardSteam.SuspendLayout()
        CType(Me.KSteamWizardPProfile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KSteamWizardPProfile.SuspendLayout()
        CType(Me.KSteamWizardPOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KSteamWizardPOptions.SuspendLayout()
        CType(Me.KComboBoxPlatforms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KComboGamesProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KSteamWizardPWelcome, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KSteamWizardPWelcome.SuspendLayout()
        CType(Me.KSteamWizardPFinish, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        Me.KryptonGroup1.SuspendLayout()
        Me.SuspendLayout()
        '
        'KWizardSteam
        '
        Me.KWizardSteam.Controls.Add(Me.KSteamWizardPFinish)
        Me.KWizardSteam.Controls.Add(Me.KSteamWizardPOptions)
        Me.KWizardSteam.Controls.Add(Me.KSteamWizardPProfile)
        Me.KWizardSteam.Controls.Add(Me.KSteamWizardPWelcome)
        Me.KWizardSteam.HeaderFont = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.KWizardSteam.HeaderImage = CType(resources.GetObject("KWizardSteam.HeaderImage"), System.Drawing.Image)
        Me.KWizardSteam.HeaderTitleFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        resources.ApplyResources(Me.KWizardSteam, "KWizardSteam")
        Me.KWizardSteam.Name = "KWizardSteam"
        Me.KWizardSteam.Pages.AddRange(New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage() {Me.KSteamWizardPWelcome, Me.KSteamWizardPProfile, Me.KSteamWizardPOptions, Me.KSteamWizardPFinish})
        Me.KWizardSteam.WelcomeFont = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.KWizardSteam.WelcomeImage = CType(resources.GetObject("KWizardSteam.WelcomeImage"), System.Drawing.Image)
        Me.KWizardSteam.WelcomeTitleFont = New System.Drawing.Font("Segoe UI", 13.5!, System.Drawing.FontStyle.Bold)
        '
        'KSteamWizardPProfile
        '
        Me.KSteamWizardPProfile.Controls.Add(Me.KryptonLabel1)
        Me.KSteamWizardPProfile.Controls.Add(Me.KryptonWrapLabel1)
        Me.KSteamWizardPProfile.Controls.Add(Me.KryptonLinkLabel1)
        Me.KSteamWizardPProfile.Controls.Add(Me.KryptonWrapLabel2)
        Me.KSteamWizardPProfile.Controls.Add(Me.KryptonLabel2)
        Me.KSteamWizardPProfile.Controls.Add(Me.KTextBoxXuid)
        Me.KSteamWizardPProfile.Controls.Add(Me.KTextBoxXboxApi)
        resources.ApplyResources(Me.KSteamWizardPProfile, "KSteamWizardPProfile")
        Me.KSteamWizardPProfile.Name = "KSteamWizardPProfile"
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KryptonLabel1, "KryptonLabel1")
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Values.Text = resources.GetString("KryptonLabel1.Values.Text")
        '
        'KryptonWrapLabel1
        '
        resources.ApplyResources(Me.KryptonWrapLabel1, "KryptonWrapLabel1")
        Me.KryptonWrapLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel1.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KryptonWrapLabel1.Name = "KryptonWrapLabel1"
        '
        'KryptonLinkLabel1
        '
        Me.KryptonLinkLabel1.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KryptonLinkLabel1, "KryptonLinkLabel1")
        Me.KryptonLinkLabel1.Name = "KryptonLinkLabel1"
        Me.KryptonLinkLabel1.Values.Text = resources.GetString("KryptonLinkLabel1.Values.Text")
        '
        'KryptonWrapLabel2
        '
        resources.ApplyResources(Me.KryptonWrapLabel2, "KryptonWrapLabel2")
        Me.KryptonWrapLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel2.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KryptonWrapLabel2.Name = "KryptonWrapLabel2"
        '
        'KryptonLabel2
        '
        Me.KryptonLabel2.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KryptonLabel2, "KryptonLabel2")
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Values.Text = resources.GetString("KryptonLabel2.Values.Text")
        '
        'KTextBoxXuid
        '
        resources.ApplyResources(Me.KTextBoxXuid, "KTextBoxXuid")
        Me.KTextBoxXuid.Name = "KTextBoxXuid"
        '
        'KTextBoxXboxApi
        '
        resources.ApplyResources(Me.KTextBoxXboxApi, "KTextBoxXboxApi")
        Me.KTextBoxXboxApi.Name = "KTextBoxXboxApi"
        '
        'KSteamWizardPOptions
        '
        Me.KSteamWizardPOptions.Controls.Add(Me.KCheckBoxPlatform)
        Me.KSteamWizardPOptions.Controls.Add(Me.KLblRetrievedData)
        Me.KSteamWizardPOptions.Controls.Add(Me.KComboBoxPlatforms)
        Me.KSteamWizardPOptions.Controls.Add(Me.KComboGamesProvider)
        Me.KSteamWizardPOptions.Controls.Add(Me.KCheckBoxSeekData)
        resources.ApplyResources(Me.KSteamWizardPOptions, "KSteamWizardPOptions")
        Me.KSteamWizardPOptions.Name = "KSteamWizardPOptions"
        '
        'KCheckBoxPlatform
        '
        Me.KCheckBoxPlatform.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KCheckBoxPlatform, "KCheckBoxPlatform")
        Me.KCheckBoxPlatform.Name = "KCheckBoxPlatform"
        Me.KCheckBoxPlatform.Values.Text = resources.GetString("KCheckBoxPlatform.Values.Text")
        '
        'KLblRetrievedData
        '
        resources.ApplyResources(Me.KLblRetrievedData, "KLblRetrievedData")
        Me.KLblRetrievedData.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KLblRetrievedData.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KLblRetrievedData.Name = "KLblRetrievedData"
        Me.KLblRetrievedData.UseCompatibleTextRendering = True
        '
        'KComboBoxPlatforms
        '
        Me.KComboBoxPlatforms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KComboBoxPlatforms.DropDownWidth = 173
        resources.ApplyResources(Me.KComboBoxPlatforms, "KComboBoxPlatforms")
        Me.KComboBoxPlatforms.Name = "KComboBoxPlatforms"
        '
        'KComboGamesProvider
        '
        Me.KComboGamesProvider.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KComboGamesProvider.DropDownWidth = 173
        resources.ApplyResources(Me.KComboGamesProvider, "KComboGamesProvider")
        Me.KComboGamesProvider.Name = "KComboGamesProvider"
        '
        'KCheckBoxSeekData
        '
        Me.KCheckBoxSeekData.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KCheckBoxSeekData, "KCheckBoxSeekData")
        Me.KCheckBoxSeekData.Name = "KCheckBoxSeekData"
        Me.KCheckBoxSeekData.Values.Text = resources.GetString("KCheckBoxSeekData.Values.Text")
        '
        'KSteamWizardPWelcome
        '
        Me.KSteamWizardPWelcome.Controls.Add(Me.KLblNextToContinue)
        resources.ApplyResources(Me.KSteamWizardPWelcome, "KSteamWizardPWelcome")
        Me.KSteamWizardPWelcome.Name = "KSteamWizardPWelcome"
        Me.KSteamWizardPWelcome.Style = JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPageStyle.Welcome
        '
        'KLblNextToContinue
        '
        resources.ApplyResources(Me.KLblNextToContinue, "KLblNextToContinue")
        Me.KLblNextToContinue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KLblNextToContinue.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KLblNextToContinue.Name = "KLblNextToContinue"
        Me.KLblNextToContinue.UseCompatibleTextRendering = True
        '
        'KSteamWizardPFinish
        '
        resources.ApplyResources(Me.KSteamWizardPFinish, "KSteamWizardPFinish")
        Me.KSteamWizardPFinish.Name = "KSteamWizardPFinish"
        Me.KSteamWizardPFinish.Style = JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPageStyle.Finish
        '
        'KryptonGroup1
        '
        resources.ApplyResources(Me.KryptonGroup1, "KryptonGroup1")
        Me.KryptonGroup1.GroupBackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.PanelClient
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.KWizardSteam)
        '
        'ImportXboxWizard
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.KryptonGroup1)
        Me.KeyPreview = True
        Me.Name = "ImportXboxWizard"
        Me.KWizardSteam.ResumeLayout(False)
        CType(Me.KSteamWizardPProfile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KSteamWizardPProfile.ResumeLayout(False)
        Me.KSteamWizardPProfile.PerformLayout()
        CType(Me.KSteamWizardPOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KSteamWizardPOptions.ResumeLayout(False)
        Me.KSteamWizardPOptions.PerformLayout()
        CType(Me.KComboBoxPlatforms, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KComboGamesProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KSteamWizardPWelcome, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KSteamWizardPWelcome.ResumeLayout(False)
        Me.KSteamWizardPWelcome.PerformLayout()
        CType(Me.KSteamWizardPFinish, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents KWizardSteam As JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizard
    Friend WithEvents KSteamWizardPWelcome As JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage
    Friend WithEvents KSteamWizardPProfile As JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage
    Friend WithEvents KLblNextToContinue As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KSteamWizardPOptions As JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage
    Friend WithEvents KCheckBoxSeekData As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KComboGamesProvider As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KSteamWizardPFinish As JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage
    Friend WithEvents KryptonGroup1 As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents KComboBoxPlatforms As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KCheckBoxPlatform As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KLblRetrievedData As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KryptonLabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonWrapLabel1 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KryptonLinkLabel1 As ComponentFactory.Krypton.Toolkit.KryptonLinkLabel
    Friend WithEvents KryptonWrapLabel2 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KryptonLabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KTextBoxXuid As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KTextBoxXboxApi As ComponentFactory.Krypton.Toolkit.KryptonTextBox
End Class
