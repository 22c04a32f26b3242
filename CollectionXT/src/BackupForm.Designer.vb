<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BackupForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BackupForm))
        Me.KryptonGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonGroup()
        Me.KWizard = New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizard()
        Me.KWizardPageBackupConfig = New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage()
        Me.PictureBoxWarning2 = New System.Windows.Forms.PictureBox()
        Me.KComboBoxOnlineServices = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KRadioBtnOnline = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KRadioBtnLocal = New ComponentFactory.Krypton.Toolkit.KryptonRadioButton()
        Me.KWrapLblWarning2 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KWrapLblWarning1 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KLblStandardBackup = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KCheckBoxListBackupItems = New ComponentFactory.Krypton.Toolkit.KryptonCheckedListBox()
        Me.KComboBoxBackupMode = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        Me.KryptonWrapLabel4 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KBtnBrowse = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonTextBoxPath = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonWrapLabel3 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KWizardPageWelcome = New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage()
        Me.KLblNextToContinue = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KWizardPageConfirm = New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage()
        Me.KryptonWrapLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KryptonTextBoxConfirm = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KWizardPageProgress = New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage()
        Me.KLblProgress = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.KWizardPageFinish = New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage()
        Me.BackgroundWorkerSave = New System.ComponentModel.BackgroundWorker()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        Me.KryptonGroup1.SuspendLayout()
        Me.KWizard.SuspendLayout()
        CType(Me.KWizardPageBackupConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KWizardPageBackupConfig.SuspendLayout()
        CType(Me.PictureBoxWarning2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KComboBoxOnlineServices, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KComboBoxBackupMode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KWizardPageWelcome, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KWizardPageWelcome.SuspendLayout()
        CType(Me.KWizardPageConfirm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KWizardPageConfirm.SuspendLayout()
        CType(Me.KWizardPageProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KWizardPageProgress.SuspendLayout()
        CType(Me.KWizardPageFinish, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'KryptonGroup1
        '
        resources.ApplyResources(Me.KryptonGroup1, "KryptonGroup1")
        Me.KryptonGroup1.GroupBackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.GroupBackground
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.KWizard)
        '
        'KWizard
        '
        Me.KWizard.Controls.Add(Me.KWizardPageFinish)
        Me.KWizard.Controls.Add(Me.KWizardPageProgress)
        Me.KWizard.Controls.Add(Me.KWizardPageConfirm)
        Me.KWizard.Controls.Add(Me.KWizardPageBackupConfig)
        Me.KWizard.Controls.Add(Me.KWizardPageWelcome)
        Me.KWizard.HeaderFont = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.KWizard.HeaderImage = CType(resources.GetObject("KWizard.HeaderImage"), System.Drawing.Image)
        Me.KWizard.HeaderTitleFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        resources.ApplyResources(Me.KWizard, "KWizard")
        Me.KWizard.Name = "KWizard"
        Me.KWizard.Pages.AddRange(New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage() {Me.KWizardPageWelcome, Me.KWizardPageBackupConfig, Me.KWizardPageConfirm, Me.KWizardPageProgress, Me.KWizardPageFinish})
        Me.KWizard.WelcomeFont = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.KWizard.WelcomeImage = CType(resources.GetObject("KWizard.WelcomeImage"), System.Drawing.Image)
        Me.KWizard.WelcomeTitleFont = New System.Drawing.Font("Segoe UI", 13.5!, System.Drawing.FontStyle.Bold)
        '
        'KWizardPageBackupConfig
        '
        Me.KWizardPageBackupConfig.Controls.Add(Me.PictureBoxWarning2)
        Me.KWizardPageBackupConfig.Controls.Add(Me.KComboBoxOnlineServices)
        Me.KWizardPageBackupConfig.Controls.Add(Me.KRadioBtnOnline)
        Me.KWizardPageBackupConfig.Controls.Add(Me.KRadioBtnLocal)
        Me.KWizardPageBackupConfig.Controls.Add(Me.KWrapLblWarning2)
        Me.KWizardPageBackupConfig.Controls.Add(Me.KWrapLblWarning1)
        Me.KWizardPageBackupConfig.Controls.Add(Me.KLblStandardBackup)
        Me.KWizardPageBackupConfig.Controls.Add(Me.KCheckBoxListBackupItems)
        Me.KWizardPageBackupConfig.Controls.Add(Me.KComboBoxBackupMode)
        Me.KWizardPageBackupConfig.Controls.Add(Me.KryptonWrapLabel4)
        Me.KWizardPageBackupConfig.Controls.Add(Me.KBtnBrowse)
        Me.KWizardPageBackupConfig.Controls.Add(Me.KryptonTextBoxPath)
        Me.KWizardPageBackupConfig.Controls.Add(Me.KryptonWrapLabel3)
        resources.ApplyResources(Me.KWizardPageBackupConfig, "KWizardPageBackupConfig")
        Me.KWizardPageBackupConfig.Name = "KWizardPageBackupConfig"
        '
        'PictureBoxWarning2
        '
        Me.PictureBoxWarning2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxWarning2.Image = My.Resources.Resources.sign_warning1
        resources.ApplyResources(Me.PictureBoxWarning2, "PictureBoxWarning2")
        Me.PictureBoxWarning2.Name = "PictureBoxWarning2"
        Me.PictureBoxWarning2.TabStop = False
        '
        'KComboBoxOnlineServices
        '
        Me.KComboBoxOnlineServices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KComboBoxOnlineServices.DropDownWidth = 197
        Me.KComboBoxOnlineServices.Items.AddRange(New Object() {resources.GetString("KComboBoxOnlineServices.Items")})
        resources.ApplyResources(Me.KComboBoxOnlineServices, "KComboBoxOnlineServices")
        Me.KComboBoxOnlineServices.Name = "KComboBoxOnlineServices"
        '
        'KRadioBtnOnline
        '
        Me.KRadioBtnOnline.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KRadioBtnOnline, "KRadioBtnOnline")
        Me.KRadioBtnOnline.Name = "KRadioBtnOnline"
        Me.KRadioBtnOnline.Values.Text = resources.GetString("KRadioBtnOnline.Values.Text")
        '
        'KRadioBtnLocal
        '
        Me.KRadioBtnLocal.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KRadioBtnLocal, "KRadioBtnLocal")
        Me.KRadioBtnLocal.Name = "KRadioBtnLocal"
        Me.KRadioBtnLocal.Values.Text = resources.GetString("KRadioBtnLocal.Values.Text")
        '
        'KWrapLblWarning2
        '
        resources.ApplyResources(Me.KWrapLblWarning2, "KWrapLblWarning2")
        Me.KWrapLblWarning2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KWrapLblWarning2.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KWrapLblWarning2.Name = "KWrapLblWarning2"
        Me.KWrapLblWarning2.UseCompatibleTextRendering = True
        '
        'KWrapLblWarning1
        '
        resources.ApplyResources(Me.KWrapLblWarning1, "KWrapLblWarning1")
        Me.KWrapLblWarning1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KWrapLblWarning1.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KWrapLblWarning1.Name = "KWrapLblWarning1"
        Me.KWrapLblWarning1.UseCompatibleTextRendering = True
        '
        'KLblStandardBackup
        '
        Me.KLblStandardBackup.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblStandardBackup, "KLblStandardBackup")
        Me.KLblStandardBackup.Name = "KLblStandardBackup"
        Me.KLblStandardBackup.Values.Image = CType(resources.GetObject("KLblStandardBackup.Values.Image"), System.Drawing.Image)
        Me.KLblStandardBackup.Values.Text = resources.GetString("KLblStandardBackup.Values.Text")
        '
        'KCheckBoxListBackupItems
        '
        Me.KCheckBoxListBackupItems.CheckOnClick = True
        resources.ApplyResources(Me.KCheckBoxListBackupItems, "KCheckBoxListBackupItems")
        Me.KCheckBoxListBackupItems.Name = "KCheckBoxListBackupItems"
        '
        'KComboBoxBackupMode
        '
        Me.KComboBoxBackupMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KComboBoxBackupMode.DropDownWidth = 384
        resources.ApplyResources(Me.KComboBoxBackupMode, "KComboBoxBackupMode")
        Me.KComboBoxBackupMode.Name = "KComboBoxBackupMode"
        '
        'KryptonWrapLabel4
        '
        resources.ApplyResources(Me.KryptonWrapLabel4, "KryptonWrapLabel4")
        Me.KryptonWrapLabel4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel4.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KryptonWrapLabel4.Name = "KryptonWrapLabel4"
        Me.KryptonWrapLabel4.UseCompatibleTextRendering = True
        '
        'KBtnBrowse
        '
        resources.ApplyResources(Me.KBtnBrowse, "KBtnBrowse")
        Me.KBtnBrowse.Name = "KBtnBrowse"
        Me.KBtnBrowse.Values.Text = resources.GetString("KBtnBrowse.Values.Text")
        '
        'KryptonTextBoxPath
        '
        resources.ApplyResources(Me.KryptonTextBoxPath, "KryptonTextBoxPath")
        Me.KryptonTextBoxPath.Name = "KryptonTextBoxPath"
        '
        'KryptonWrapLabel3
        '
        resources.ApplyResources(Me.KryptonWrapLabel3, "KryptonWrapLabel3")
        Me.KryptonWrapLabel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel3.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KryptonWrapLabel3.Name = "KryptonWrapLabel3"
        Me.KryptonWrapLabel3.UseCompatibleTextRendering = True
        '
        'KWizardPageWelcome
        '
        Me.KWizardPageWelcome.Controls.Add(Me.KLblNextToContinue)
        resources.ApplyResources(Me.KWizardPageWelcome, "KWizardPageWelcome")
        Me.KWizardPageWelcome.Name = "KWizardPageWelcome"
        Me.KWizardPageWelcome.Style = JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPageStyle.Welcome
        '
        'KLblNextToContinue
        '
        resources.ApplyResources(Me.KLblNextToContinue, "KLblNextToContinue")
        Me.KLblNextToContinue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KLblNextToContinue.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KLblNextToContinue.Name = "KLblNextToContinue"
        Me.KLblNextToContinue.UseCompatibleTextRendering = True
        '
        'KWizardPageConfirm
        '
        Me.KWizardPageConfirm.Controls.Add(Me.KryptonWrapLabel1)
        Me.KWizardPageConfirm.Controls.Add(Me.KryptonTextBoxConfirm)
        resources.ApplyResources(Me.KWizardPageConfirm, "KWizardPageConfirm")
        Me.KWizardPageConfirm.Name = "KWizardPageConfirm"
        '
        'KryptonWrapLabel1
        '
        resources.ApplyResources(Me.KryptonWrapLabel1, "KryptonWrapLabel1")
        Me.KryptonWrapLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel1.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KryptonWrapLabel1.Name = "KryptonWrapLabel1"
        Me.KryptonWrapLabel1.UseCompatibleTextRendering = True
        '
        'KryptonTextBoxConfirm
        '
        resources.ApplyResources(Me.KryptonTextBoxConfirm, "KryptonTextBoxConfirm")
        Me.KryptonTextBoxConfirm.Name = "KryptonTextBoxConfirm"
        Me.KryptonTextBoxConfirm.ReadOnly = True
        '
        'KWizardPageProgress
        '
        Me.KWizardPageProgress.Controls.Add(Me.KLblProgress)
        Me.KWizardPageProgress.Controls.Add(Me.ProgressBar1)
        resources.ApplyResources(Me.KWizardPageProgress, "KWizardPageProgress")
        Me.KWizardPageProgress.Name = "KWizardPageProgress"
        '
        'KLblProgress
        '
        resources.ApplyResources(Me.KLblProgress, "KLblProgress")
        Me.KLblProgress.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KLblProgress.Name = "KLblProgress"
        Me.KLblProgress.Values.Text = resources.GetString("KLblProgress.Values.Text")
        '
        'ProgressBar1
        '
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.MarqueeAnimationSpeed = 75
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        '
        'KWizardPageFinish
        '
        resources.ApplyResources(Me.KWizardPageFinish, "KWizardPageFinish")
        Me.KWizardPageFinish.Name = "KWizardPageFinish"
        Me.KWizardPageFinish.Style = JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPageStyle.Finish
        '
        'BackgroundWorkerSave
        '
        Me.BackgroundWorkerSave.WorkerReportsProgress = True
        Me.BackgroundWorkerSave.WorkerSupportsCancellation = True
        '
        'BackupForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.KryptonGroup1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "BackupForm"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.ResumeLayout(False)
        Me.KWizard.ResumeLayout(False)
        CType(Me.KWizardPageBackupConfig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KWizardPageBackupConfig.ResumeLayout(False)
        Me.KWizardPageBackupConfig.PerformLayout()
        CType(Me.PictureBoxWarning2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KComboBoxOnlineServices, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KComboBoxBackupMode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KWizardPageWelcome, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KWizardPageWelcome.ResumeLayout(False)
        Me.KWizardPageWelcome.PerformLayout()
        CType(Me.KWizardPageConfirm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KWizardPageConfirm.ResumeLayout(False)
        Me.KWizardPageConfirm.PerformLayout()
        CType(Me.KWizardPageProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KWizardPageProgress.ResumeLayout(False)
        CType(Me.KWizardPageFinish, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents KWizard As JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizard
    Friend WithEvents KWizardPageBackupConfig As JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage
    Friend WithEvents KWizardPageWelcome As JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage
    Friend WithEvents KLblNextToContinue As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KCheckBoxListBackupItems As ComponentFactory.Krypton.Toolkit.KryptonCheckedListBox
    Friend WithEvents KComboBoxBackupMode As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KryptonWrapLabel4 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KBtnBrowse As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonTextBoxPath As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonWrapLabel3 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KLblStandardBackup As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents BackgroundWorkerSave As System.ComponentModel.BackgroundWorker
    Friend WithEvents KWizardPageFinish As JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage
    Friend WithEvents KWizardPageConfirm As JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage
    Friend WithEvents KryptonTextBoxConfirm As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonWrapLabel1 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KWizardPageProgress As JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage
    Friend WithEvents KLblProgress As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents KryptonGroup1 As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents KComboBoxOnlineServices As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KRadioBtnOnline As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents KRadioBtnLocal As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents KWrapLblWarning2 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KWrapLblWarning1 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents PictureBoxWarning2 As PictureBox
End Class
