<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CloudLogInForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CloudLogInForm))
        Me.KBtnCancel = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonWrapLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KLblPass = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.KBtnRegister = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KBtnLogin = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KTextBoxPassword = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KTextBoxEmail = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonGroup()
        Me.KryptonPanel2 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonBorderEdge1 = New ComponentFactory.Krypton.Toolkit.KryptonBorderEdge()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        Me.KryptonGroup1.SuspendLayout()
        CType(Me.KryptonPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'KBtnCancel
        '
        Me.KBtnCancel.Location = New System.Drawing.Point(188, 10)
        Me.KBtnCancel.Name = "KBtnCancel"
        Me.KBtnCancel.Size = New System.Drawing.Size(106, 25)
        Me.KBtnCancel.TabIndex = 4
        Me.KBtnCancel.Values.Text = "Cancel"
        '
        'KryptonLabel2
        '
        Me.KryptonLabel2.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KryptonLabel2.Location = New System.Drawing.Point(100, 69)
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Size = New System.Drawing.Size(40, 20)
        Me.KryptonLabel2.TabIndex = 9
        Me.KryptonLabel2.Values.Text = "Email"
        '
        'KryptonWrapLabel1
        '
        Me.KryptonWrapLabel1.AutoSize = False
        Me.KryptonWrapLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.KryptonWrapLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel1.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KryptonWrapLabel1.Location = New System.Drawing.Point(100, 9)
        Me.KryptonWrapLabel1.Name = "KryptonWrapLabel1"
        Me.KryptonWrapLabel1.Size = New System.Drawing.Size(422, 55)
        Me.KryptonWrapLabel1.Text = "To login to GameXT cloud, please enter your email address and password you receive" & "d during your registration. If login is successfull your private API Key will be " & "automatically stored in GameXT."
        Me.KryptonWrapLabel1.UseCompatibleTextRendering = True
        '
        'KLblPass
        '
        Me.KLblPass.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KLblPass.Location = New System.Drawing.Point(100, 95)
        Me.KLblPass.Name = "KLblPass"
        Me.KLblPass.Size = New System.Drawing.Size(62, 20)
        Me.KLblPass.TabIndex = 7
        Me.KLblPass.Values.Text = "Password"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'KBtnRegister
        '
        Me.KBtnRegister.Location = New System.Drawing.Point(300, 10)
        Me.KBtnRegister.Name = "KBtnRegister"
        Me.KBtnRegister.Size = New System.Drawing.Size(106, 25)
        Me.KBtnRegister.TabIndex = 3
        Me.KBtnRegister.Values.Text = "Create Account"
        '
        'KBtnLogin
        '
        Me.KBtnLogin.Location = New System.Drawing.Point(412, 10)
        Me.KBtnLogin.Name = "KBtnLogin"
        Me.KBtnLogin.Size = New System.Drawing.Size(106, 25)
        Me.KBtnLogin.TabIndex = 2
        Me.KBtnLogin.Values.Image = CType(resources.GetObject("KBtnLogin.Values.Image"), System.Drawing.Image)
        Me.KBtnLogin.Values.Text = "Log In"
        '
        'KTextBoxPassword
        '
        Me.KTextBoxPassword.Location = New System.Drawing.Point(174, 95)
        Me.KTextBoxPassword.Name = "KTextBoxPassword"
        Me.KTextBoxPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.KTextBoxPassword.Size = New System.Drawing.Size(348, 23)
        Me.KTextBoxPassword.TabIndex = 1
        '
        'KTextBoxEmail
        '
        Me.KTextBoxEmail.Location = New System.Drawing.Point(174, 69)
        Me.KTextBoxEmail.Name = "KTextBoxEmail"
        Me.KTextBoxEmail.Size = New System.Drawing.Size(348, 23)
        Me.KTextBoxEmail.TabIndex = 0
        '
        'KryptonGroup1
        '
        Me.KryptonGroup1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KryptonGroup1.GroupBackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.PanelAlternate
        Me.KryptonGroup1.Location = New System.Drawing.Point(0, 0)
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonWrapLabel1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel2)
        Me.KryptonGroup1.Panel.Controls.Add(Me.PictureBox1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KTextBoxPassword)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KTextBoxEmail)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KLblPass)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonPanel2)
        Me.KryptonGroup1.Size = New System.Drawing.Size(531, 163)
        Me.KryptonGroup1.TabIndex = 11
        '
        'KryptonPanel2
        '
        Me.KryptonPanel2.Controls.Add(Me.KBtnCancel)
        Me.KryptonPanel2.Controls.Add(Me.KBtnLogin)
        Me.KryptonPanel2.Controls.Add(Me.KBtnRegister)
        Me.KryptonPanel2.Controls.Add(Me.KryptonBorderEdge1)
        Me.KryptonPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.KryptonPanel2.Location = New System.Drawing.Point(0, 116)
        Me.KryptonPanel2.Name = "KryptonPanel2"
        Me.KryptonPanel2.Size = New System.Drawing.Size(529, 45)
        Me.KryptonPanel2.TabIndex = 18
        '
        'KryptonBorderEdge1
        '
        Me.KryptonBorderEdge1.Dock = System.Windows.Forms.DockStyle.Top
        Me.KryptonBorderEdge1.Location = New System.Drawing.Point(0, 0)
        Me.KryptonBorderEdge1.Name = "KryptonBorderEdge1"
        Me.KryptonBorderEdge1.Size = New System.Drawing.Size(529, 1)
        Me.KryptonBorderEdge1.Text = "KryptonBorderEdge1"
        '
        'CloudLogInForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(531, 163)
        Me.Controls.Add(Me.KryptonGroup1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "CloudLogInForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GameXT Cloud Credentials"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        Me.KryptonGroup1.Panel.PerformLayout()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.ResumeLayout(False)
        CType(Me.KryptonPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel2.ResumeLayout(False)
        Me.KryptonPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents KBtnLogin As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KTextBoxPassword As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KTextBoxEmail As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KBtnRegister As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents KLblPass As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonWrapLabel1 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KryptonLabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KBtnCancel As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonGroup1 As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents KryptonPanel2 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonBorderEdge1 As ComponentFactory.Krypton.Toolkit.KryptonBorderEdge
End Class
