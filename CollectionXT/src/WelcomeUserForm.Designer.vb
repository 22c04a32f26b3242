<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WelcomeUserForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WelcomeUserForm))
        Me.KryptonWizard1 = New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizard()
        Me.KryptonWizardPage3 = New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.KryptonLabel10 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel9 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel8 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonWrapLabel7 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KryptonLabel4 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonWizardPage6 = New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage()
        Me.KryptonLabel12 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.KryptonLabel13 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.KryptonWrapLabel10 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KryptonLabel11 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonWizardPage4 = New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage()
        Me.KryptonWrapLabel6 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KryptonLabel7 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel6 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.KryptonWrapLabel3 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KryptonLabel5 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonWizardPage2 = New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.KBtnGiantBombAPi = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonWrapLabel5 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KryptonWrapLabel4 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.PictureBoxGamesDB = New System.Windows.Forms.PictureBox()
        Me.PictureBoxGiantBomb = New System.Windows.Forms.PictureBox()
        Me.KryptonWrapLabel2 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KryptonLabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonWizardPage1 = New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage()
        Me.KCheckBoxDoNotShowAgain = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.KryptonWrapLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KryptonLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonWizardPage5 = New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.KryptonWrapLabel9 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KryptonWrapLabel8 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KryptonLabel3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.KryptonWizard1.SuspendLayout()
        CType(Me.KryptonWizardPage3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonWizardPage3.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonWizardPage6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonWizardPage6.SuspendLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonWizardPage4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonWizardPage4.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonWizardPage2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonWizardPage2.SuspendLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxGamesDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxGiantBomb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonWizardPage1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonWizardPage1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonWizardPage5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonWizardPage5.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'KryptonWizard1
        '
        Me.KryptonWizard1.Controls.Add(Me.KryptonWizardPage5)
        Me.KryptonWizard1.Controls.Add(Me.KryptonWizardPage3)
        Me.KryptonWizard1.Controls.Add(Me.KryptonWizardPage6)
        Me.KryptonWizard1.Controls.Add(Me.KryptonWizardPage4)
        Me.KryptonWizard1.Controls.Add(Me.KryptonWizardPage2)
        Me.KryptonWizard1.Controls.Add(Me.KryptonWizardPage1)
        Me.KryptonWizard1.HeaderFont = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.KryptonWizard1.HeaderTitleFont = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        resources.ApplyResources(Me.KryptonWizard1, "KryptonWizard1")
        Me.KryptonWizard1.Name = "KryptonWizard1"
        Me.KryptonWizard1.Pages.AddRange(New JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage() {Me.KryptonWizardPage1, Me.KryptonWizardPage2, Me.KryptonWizardPage4, Me.KryptonWizardPage6, Me.KryptonWizardPage3, Me.KryptonWizardPage5})
        Me.KryptonWizard1.WelcomeFont = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.KryptonWizard1.WelcomeTitleFont = New System.Drawing.Font("Segoe UI", 13.5!, System.Drawing.FontStyle.Bold)
        '
        'KryptonWizardPage3
        '
        Me.KryptonWizardPage3.Controls.Add(Me.PictureBox7)
        Me.KryptonWizardPage3.Controls.Add(Me.PictureBox3)
        Me.KryptonWizardPage3.Controls.Add(Me.PictureBox4)
        Me.KryptonWizardPage3.Controls.Add(Me.KryptonLabel10)
        Me.KryptonWizardPage3.Controls.Add(Me.KryptonLabel9)
        Me.KryptonWizardPage3.Controls.Add(Me.KryptonLabel8)
        Me.KryptonWizardPage3.Controls.Add(Me.KryptonWrapLabel7)
        Me.KryptonWizardPage3.Controls.Add(Me.KryptonLabel4)
        resources.ApplyResources(Me.KryptonWizardPage3, "KryptonWizardPage3")
        Me.KryptonWizardPage3.Name = "KryptonWizardPage3"
        Me.KryptonWizardPage3.Style = JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPageStyle.Custom
        '
        'PictureBox7
        '
        Me.PictureBox7.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox7, "PictureBox7")
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox4, "PictureBox4")
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.TabStop = False
        '
        'KryptonLabel10
        '
        Me.KryptonLabel10.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        resources.ApplyResources(Me.KryptonLabel10, "KryptonLabel10")
        Me.KryptonLabel10.Name = "KryptonLabel10"
        Me.KryptonLabel10.Values.Text = resources.GetString("KryptonLabel10.Values.Text")
        '
        'KryptonLabel9
        '
        Me.KryptonLabel9.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        resources.ApplyResources(Me.KryptonLabel9, "KryptonLabel9")
        Me.KryptonLabel9.Name = "KryptonLabel9"
        Me.KryptonLabel9.Values.Text = resources.GetString("KryptonLabel9.Values.Text")
        '
        'KryptonLabel8
        '
        Me.KryptonLabel8.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        resources.ApplyResources(Me.KryptonLabel8, "KryptonLabel8")
        Me.KryptonLabel8.Name = "KryptonLabel8"
        Me.KryptonLabel8.Values.Text = resources.GetString("KryptonLabel8.Values.Text")
        '
        'KryptonWrapLabel7
        '
        resources.ApplyResources(Me.KryptonWrapLabel7, "KryptonWrapLabel7")
        Me.KryptonWrapLabel7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel7.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        Me.KryptonWrapLabel7.Name = "KryptonWrapLabel7"
        Me.KryptonWrapLabel7.StateCommon.Font = New System.Drawing.Font("Segoe UI Semilight", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'KryptonLabel4
        '
        Me.KryptonLabel4.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        resources.ApplyResources(Me.KryptonLabel4, "KryptonLabel4")
        Me.KryptonLabel4.Name = "KryptonLabel4"
        Me.KryptonLabel4.StateCommon.ShortText.Font = New System.Drawing.Font("Segoe UI Semilight", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KryptonLabel4.Values.Text = resources.GetString("KryptonLabel4.Values.Text")
        '
        'KryptonWizardPage6
        '
        Me.KryptonWizardPage6.Controls.Add(Me.KryptonLabel12)
        Me.KryptonWizardPage6.Controls.Add(Me.PictureBox10)
        Me.KryptonWizardPage6.Controls.Add(Me.KryptonLabel13)
        Me.KryptonWizardPage6.Controls.Add(Me.PictureBox9)
        Me.KryptonWizardPage6.Controls.Add(Me.KryptonWrapLabel10)
        Me.KryptonWizardPage6.Controls.Add(Me.KryptonLabel11)
        resources.ApplyResources(Me.KryptonWizardPage6, "KryptonWizardPage6")
        Me.KryptonWizardPage6.Name = "KryptonWizardPage6"
        Me.KryptonWizardPage6.Style = JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPageStyle.Custom
        '
        'KryptonLabel12
        '
        Me.KryptonLabel12.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        resources.ApplyResources(Me.KryptonLabel12, "KryptonLabel12")
        Me.KryptonLabel12.Name = "KryptonLabel12"
        Me.KryptonLabel12.Values.Text = resources.GetString("KryptonLabel12.Values.Text")
        '
        'PictureBox10
        '
        Me.PictureBox10.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox10, "PictureBox10")
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.TabStop = False
        '
        'KryptonLabel13
        '
        Me.KryptonLabel13.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        resources.ApplyResources(Me.KryptonLabel13, "KryptonLabel13")
        Me.KryptonLabel13.Name = "KryptonLabel13"
        Me.KryptonLabel13.Values.Text = resources.GetString("KryptonLabel13.Values.Text")
        '
        'PictureBox9
        '
        Me.PictureBox9.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox9, "PictureBox9")
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.TabStop = False
        '
        'KryptonWrapLabel10
        '
        resources.ApplyResources(Me.KryptonWrapLabel10, "KryptonWrapLabel10")
        Me.KryptonWrapLabel10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel10.Name = "KryptonWrapLabel10"
        Me.KryptonWrapLabel10.StateCommon.Font = New System.Drawing.Font("Segoe UI Semilight", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'KryptonLabel11
        '
        Me.KryptonLabel11.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        resources.ApplyResources(Me.KryptonLabel11, "KryptonLabel11")
        Me.KryptonLabel11.Name = "KryptonLabel11"
        Me.KryptonLabel11.StateCommon.ShortText.Font = New System.Drawing.Font("Segoe UI Semilight", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KryptonLabel11.Values.Text = resources.GetString("KryptonLabel11.Values.Text")
        '
        'KryptonWizardPage4
        '
        Me.KryptonWizardPage4.Controls.Add(Me.KryptonWrapLabel6)
        Me.KryptonWizardPage4.Controls.Add(Me.KryptonLabel7)
        Me.KryptonWizardPage4.Controls.Add(Me.KryptonLabel6)
        Me.KryptonWizardPage4.Controls.Add(Me.PictureBox6)
        Me.KryptonWizardPage4.Controls.Add(Me.PictureBox5)
        Me.KryptonWizardPage4.Controls.Add(Me.KryptonWrapLabel3)
        Me.KryptonWizardPage4.Controls.Add(Me.KryptonLabel5)
        resources.ApplyResources(Me.KryptonWizardPage4, "KryptonWizardPage4")
        Me.KryptonWizardPage4.Name = "KryptonWizardPage4"
        Me.KryptonWizardPage4.Style = JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPageStyle.Custom
        '
        'KryptonWrapLabel6
        '
        resources.ApplyResources(Me.KryptonWrapLabel6, "KryptonWrapLabel6")
        Me.KryptonWrapLabel6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel6.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        Me.KryptonWrapLabel6.Name = "KryptonWrapLabel6"
        Me.KryptonWrapLabel6.StateCommon.Font = New System.Drawing.Font("Segoe UI Semilight", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'KryptonLabel7
        '
        Me.KryptonLabel7.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        resources.ApplyResources(Me.KryptonLabel7, "KryptonLabel7")
        Me.KryptonLabel7.Name = "KryptonLabel7"
        Me.KryptonLabel7.Values.Text = resources.GetString("KryptonLabel7.Values.Text")
        '
        'KryptonLabel6
        '
        Me.KryptonLabel6.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        resources.ApplyResources(Me.KryptonLabel6, "KryptonLabel6")
        Me.KryptonLabel6.Name = "KryptonLabel6"
        Me.KryptonLabel6.Values.Text = resources.GetString("KryptonLabel6.Values.Text")
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox6, "PictureBox6")
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox5, "PictureBox5")
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.TabStop = False
        '
        'KryptonWrapLabel3
        '
        resources.ApplyResources(Me.KryptonWrapLabel3, "KryptonWrapLabel3")
        Me.KryptonWrapLabel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel3.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        Me.KryptonWrapLabel3.Name = "KryptonWrapLabel3"
        Me.KryptonWrapLabel3.StateCommon.Font = New System.Drawing.Font("Segoe UI Semilight", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'KryptonLabel5
        '
        Me.KryptonLabel5.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        resources.ApplyResources(Me.KryptonLabel5, "KryptonLabel5")
        Me.KryptonLabel5.Name = "KryptonLabel5"
        Me.KryptonLabel5.StateCommon.ShortText.Font = New System.Drawing.Font("Segoe UI Semilight", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KryptonLabel5.Values.Text = resources.GetString("KryptonLabel5.Values.Text")
        '
        'KryptonWizardPage2
        '
        Me.KryptonWizardPage2.Controls.Add(Me.PictureBox11)
        Me.KryptonWizardPage2.Controls.Add(Me.KBtnGiantBombAPi)
        Me.KryptonWizardPage2.Controls.Add(Me.KryptonWrapLabel5)
        Me.KryptonWizardPage2.Controls.Add(Me.KryptonWrapLabel4)
        Me.KryptonWizardPage2.Controls.Add(Me.PictureBoxGamesDB)
        Me.KryptonWizardPage2.Controls.Add(Me.PictureBoxGiantBomb)
        Me.KryptonWizardPage2.Controls.Add(Me.KryptonWrapLabel2)
        Me.KryptonWizardPage2.Controls.Add(Me.KryptonLabel2)
        resources.ApplyResources(Me.KryptonWizardPage2, "KryptonWizardPage2")
        Me.KryptonWizardPage2.Name = "KryptonWizardPage2"
        Me.KryptonWizardPage2.Style = JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPageStyle.Custom
        '
        'PictureBox11
        '
        Me.PictureBox11.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox11, "PictureBox11")
        Me.PictureBox11.Image = My.Resources.Resources.igdb_logo
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.TabStop = False
        '
        'KBtnGiantBombAPi
        '
        resources.ApplyResources(Me.KBtnGiantBombAPi, "KBtnGiantBombAPi")
        Me.KBtnGiantBombAPi.Name = "KBtnGiantBombAPi"
        Me.KBtnGiantBombAPi.Values.Text = resources.GetString("KBtnGiantBombAPi.Values.Text")
        '
        'KryptonWrapLabel5
        '
        resources.ApplyResources(Me.KryptonWrapLabel5, "KryptonWrapLabel5")
        Me.KryptonWrapLabel5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel5.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        Me.KryptonWrapLabel5.Name = "KryptonWrapLabel5"
        Me.KryptonWrapLabel5.StateCommon.Font = New System.Drawing.Font("Segoe UI Semilight", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'KryptonWrapLabel4
        '
        resources.ApplyResources(Me.KryptonWrapLabel4, "KryptonWrapLabel4")
        Me.KryptonWrapLabel4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel4.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        Me.KryptonWrapLabel4.Name = "KryptonWrapLabel4"
        Me.KryptonWrapLabel4.StateCommon.Font = New System.Drawing.Font("Segoe UI Semilight", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'PictureBoxGamesDB
        '
        Me.PictureBoxGamesDB.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxGamesDB.Image = My.Resources.Resources.TheGamesDB
        resources.ApplyResources(Me.PictureBoxGamesDB, "PictureBoxGamesDB")
        Me.PictureBoxGamesDB.Name = "PictureBoxGamesDB"
        Me.PictureBoxGamesDB.TabStop = False
        '
        'PictureBoxGiantBomb
        '
        Me.PictureBoxGiantBomb.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxGiantBomb.Image = My.Resources.Resources.GiantBomb
        resources.ApplyResources(Me.PictureBoxGiantBomb, "PictureBoxGiantBomb")
        Me.PictureBoxGiantBomb.Name = "PictureBoxGiantBomb"
        Me.PictureBoxGiantBomb.TabStop = False
        '
        'KryptonWrapLabel2
        '
        resources.ApplyResources(Me.KryptonWrapLabel2, "KryptonWrapLabel2")
        Me.KryptonWrapLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel2.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        Me.KryptonWrapLabel2.Name = "KryptonWrapLabel2"
        Me.KryptonWrapLabel2.StateCommon.Font = New System.Drawing.Font("Segoe UI Semilight", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'KryptonLabel2
        '
        Me.KryptonLabel2.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        resources.ApplyResources(Me.KryptonLabel2, "KryptonLabel2")
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.StateCommon.ShortText.Font = New System.Drawing.Font("Segoe UI Semilight", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KryptonLabel2.Values.Text = resources.GetString("KryptonLabel2.Values.Text")
        '
        'KryptonWizardPage1
        '
        Me.KryptonWizardPage1.Controls.Add(Me.KCheckBoxDoNotShowAgain)
        Me.KryptonWizardPage1.Controls.Add(Me.PictureBox1)
        Me.KryptonWizardPage1.Controls.Add(Me.KryptonWrapLabel1)
        Me.KryptonWizardPage1.Controls.Add(Me.KryptonLabel1)
        resources.ApplyResources(Me.KryptonWizardPage1, "KryptonWizardPage1")
        Me.KryptonWizardPage1.Name = "KryptonWizardPage1"
        Me.KryptonWizardPage1.Style = JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPageStyle.Custom
        '
        'KCheckBoxDoNotShowAgain
        '
        Me.KCheckBoxDoNotShowAgain.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        resources.ApplyResources(Me.KCheckBoxDoNotShowAgain, "KCheckBoxDoNotShowAgain")
        Me.KCheckBoxDoNotShowAgain.Name = "KCheckBoxDoNotShowAgain"
        Me.KCheckBoxDoNotShowAgain.Values.Text = resources.GetString("KCheckBoxDoNotShowAgain.Values.Text")
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'KryptonWrapLabel1
        '
        resources.ApplyResources(Me.KryptonWrapLabel1, "KryptonWrapLabel1")
        Me.KryptonWrapLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel1.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        Me.KryptonWrapLabel1.Name = "KryptonWrapLabel1"
        Me.KryptonWrapLabel1.StateCommon.Font = New System.Drawing.Font("Segoe UI Semilight", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        resources.ApplyResources(Me.KryptonLabel1, "KryptonLabel1")
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.StateCommon.ShortText.Font = New System.Drawing.Font("Segoe UI Semilight", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KryptonLabel1.Values.Text = resources.GetString("KryptonLabel1.Values.Text")
        '
        'KryptonWizardPage5
        '
        Me.KryptonWizardPage5.Controls.Add(Me.PictureBox8)
        Me.KryptonWizardPage5.Controls.Add(Me.KryptonWrapLabel9)
        Me.KryptonWizardPage5.Controls.Add(Me.KryptonWrapLabel8)
        Me.KryptonWizardPage5.Controls.Add(Me.KryptonLabel3)
        Me.KryptonWizardPage5.Controls.Add(Me.PictureBox2)
        resources.ApplyResources(Me.KryptonWizardPage5, "KryptonWizardPage5")
        Me.KryptonWizardPage5.Name = "KryptonWizardPage5"
        Me.KryptonWizardPage5.Style = JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPageStyle.Custom
        '
        'PictureBox8
        '
        Me.PictureBox8.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox8, "PictureBox8")
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.TabStop = False
        '
        'KryptonWrapLabel9
        '
        resources.ApplyResources(Me.KryptonWrapLabel9, "KryptonWrapLabel9")
        Me.KryptonWrapLabel9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel9.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        Me.KryptonWrapLabel9.Name = "KryptonWrapLabel9"
        Me.KryptonWrapLabel9.StateCommon.Font = New System.Drawing.Font("Segoe UI Semilight", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'KryptonWrapLabel8
        '
        resources.ApplyResources(Me.KryptonWrapLabel8, "KryptonWrapLabel8")
        Me.KryptonWrapLabel8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel8.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        Me.KryptonWrapLabel8.Name = "KryptonWrapLabel8"
        Me.KryptonWrapLabel8.StateCommon.Font = New System.Drawing.Font("Segoe UI Semilight", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'KryptonLabel3
        '
        Me.KryptonLabel3.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        resources.ApplyResources(Me.KryptonLabel3, "KryptonLabel3")
        Me.KryptonLabel3.Name = "KryptonLabel3"
        Me.KryptonLabel3.StateCommon.ShortText.Font = New System.Drawing.Font("Segoe UI Semilight", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KryptonLabel3.Values.Text = resources.GetString("KryptonLabel3.Values.Text")
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'WelcomeUserForm
        '
        Me.AllowFormChrome = False
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.KryptonWizard1)
        Me.KeyPreview = True
        Me.Name = "WelcomeUserForm"
        Me.ShowIcon = False
        Me.KryptonWizard1.ResumeLayout(False)
        CType(Me.KryptonWizardPage3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonWizardPage3.ResumeLayout(False)
        Me.KryptonWizardPage3.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonWizardPage6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonWizardPage6.ResumeLayout(False)
        Me.KryptonWizardPage6.PerformLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonWizardPage4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonWizardPage4.ResumeLayout(False)
        Me.KryptonWizardPage4.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonWizardPage2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonWizardPage2.ResumeLayout(False)
        Me.KryptonWizardPage2.PerformLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxGamesDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxGiantBomb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonWizardPage1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonWizardPage1.ResumeLayout(False)
        Me.KryptonWizardPage1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonWizardPage5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonWizardPage5.ResumeLayout(False)
        Me.KryptonWizardPage5.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KryptonWizard1 As JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizard
    Friend WithEvents KryptonWizardPage1 As JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage
    Friend WithEvents KryptonLabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonWizardPage2 As JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage
    Friend WithEvents KryptonWizardPage4 As JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage
    Friend WithEvents KryptonWizardPage5 As JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage
    Friend WithEvents PictureBox1 As Windows.Forms.PictureBox
    Friend WithEvents KryptonWrapLabel1 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KryptonLabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel7 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel6 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents PictureBox6 As Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As Windows.Forms.PictureBox
    Friend WithEvents KryptonWrapLabel3 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KryptonLabel5 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KBtnGiantBombAPi As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents PictureBoxGamesDB As Windows.Forms.PictureBox
    Friend WithEvents PictureBoxGiantBomb As Windows.Forms.PictureBox
    Friend WithEvents KryptonWrapLabel2 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KryptonLabel3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents PictureBox2 As Windows.Forms.PictureBox
    Friend WithEvents KryptonWrapLabel5 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KryptonWrapLabel4 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KryptonWrapLabel6 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KryptonWizardPage3 As JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage
    Friend WithEvents KryptonWrapLabel8 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents PictureBox7 As Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As Windows.Forms.PictureBox
    Friend WithEvents KryptonLabel10 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel9 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel8 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonWrapLabel7 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KryptonLabel4 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KCheckBoxDoNotShowAgain As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonWrapLabel9 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents PictureBox8 As Windows.Forms.PictureBox
    Friend WithEvents KryptonWizardPage6 As JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizardPage
    Friend WithEvents KryptonLabel12 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents PictureBox10 As Windows.Forms.PictureBox
    Friend WithEvents KryptonLabel13 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents PictureBox9 As Windows.Forms.PictureBox
    Friend WithEvents KryptonWrapLabel10 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KryptonLabel11 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents PictureBox11 As Windows.Forms.PictureBox
End Class
